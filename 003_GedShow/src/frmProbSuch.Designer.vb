<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProbSuch
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProbSuch))
        Me.cmdSuch = New System.Windows.Forms.Button()
        Me.txtNachName = New System.Windows.Forms.TextBox()
        Me.lblNachName = New System.Windows.Forms.Label()
        Me.lblVorName = New System.Windows.Forms.Label()
        Me.txtVorName = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtVorName2 = New System.Windows.Forms.TextBox()
        Me.txtNachName2 = New System.Windows.Forms.TextBox()
        Me.lblHusb = New System.Windows.Forms.Label()
        Me.lblWife = New System.Windows.Forms.Label()
        Me.txtSuch = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdSuch
        '
        Me.cmdSuch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSuch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuch.Location = New System.Drawing.Point(354, 51)
        Me.cmdSuch.Name = "cmdSuch"
        Me.cmdSuch.Size = New System.Drawing.Size(64, 22)
        Me.cmdSuch.TabIndex = 4
        Me.cmdSuch.Text = "&Suchen"
        '
        'txtNachName
        '
        Me.txtNachName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNachName.Location = New System.Drawing.Point(47, 22)
        Me.txtNachName.Name = "txtNachName"
        Me.txtNachName.Size = New System.Drawing.Size(140, 20)
        Me.txtNachName.TabIndex = 2
        '
        'lblNachName
        '
        Me.lblNachName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNachName.AutoSize = True
        Me.lblNachName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNachName.Location = New System.Drawing.Point(47, 6)
        Me.lblNachName.Name = "lblNachName"
        Me.lblNachName.Size = New System.Drawing.Size(59, 13)
        Me.lblNachName.TabIndex = 5
        Me.lblNachName.Text = "Nachname"
        Me.lblNachName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVorName
        '
        Me.lblVorName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVorName.AutoSize = True
        Me.lblVorName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVorName.Location = New System.Drawing.Point(197, 6)
        Me.lblVorName.Name = "lblVorName"
        Me.lblVorName.Size = New System.Drawing.Size(49, 13)
        Me.lblVorName.TabIndex = 3
        Me.lblVorName.Text = "Vorname"
        Me.lblVorName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVorName
        '
        Me.txtVorName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVorName.Location = New System.Drawing.Point(197, 22)
        Me.txtVorName.Name = "txtVorName"
        Me.txtVorName.Size = New System.Drawing.Size(140, 20)
        Me.txtVorName.TabIndex = 3
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 6000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'txtVorName2
        '
        Me.txtVorName2.Location = New System.Drawing.Point(197, 52)
        Me.txtVorName2.Name = "txtVorName2"
        Me.txtVorName2.Size = New System.Drawing.Size(140, 20)
        Me.txtVorName2.TabIndex = 5
        '
        'txtNachName2
        '
        Me.txtNachName2.Location = New System.Drawing.Point(47, 52)
        Me.txtNachName2.Name = "txtNachName2"
        Me.txtNachName2.Size = New System.Drawing.Size(140, 20)
        Me.txtNachName2.TabIndex = 4
        '
        'lblHusb
        '
        Me.lblHusb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHusb.Location = New System.Drawing.Point(1, 25)
        Me.lblHusb.Name = "lblHusb"
        Me.lblHusb.Size = New System.Drawing.Size(47, 13)
        Me.lblHusb.TabIndex = 3
        Me.lblHusb.Text = "HUSB:"
        Me.lblHusb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWife
        '
        Me.lblWife.AutoSize = True
        Me.lblWife.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWife.Location = New System.Drawing.Point(11, 55)
        Me.lblWife.Name = "lblWife"
        Me.lblWife.Size = New System.Drawing.Size(37, 13)
        Me.lblWife.TabIndex = 3
        Me.lblWife.Text = "WIFE:"
        Me.lblWife.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSuch
        '
        Me.txtSuch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSuch.Location = New System.Drawing.Point(47, 22)
        Me.txtSuch.Name = "txtSuch"
        Me.txtSuch.Size = New System.Drawing.Size(290, 20)
        Me.txtSuch.TabIndex = 1
        '
        'frmProbSuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 81)
        Me.Controls.Add(Me.cmdSuch)
        Me.Controls.Add(Me.txtNachName2)
        Me.Controls.Add(Me.txtNachName)
        Me.Controls.Add(Me.lblNachName)
        Me.Controls.Add(Me.txtVorName2)
        Me.Controls.Add(Me.txtVorName)
        Me.Controls.Add(Me.lblWife)
        Me.Controls.Add(Me.lblVorName)
        Me.Controls.Add(Me.txtSuch)
        Me.Controls.Add(Me.lblHusb)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(410, 90)
        Me.Name = "frmProbSuch"
        Me.ShowInTaskbar = False
        Me.Text = "Personensuche"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSuch As System.Windows.Forms.Button
    Friend WithEvents txtNachName As System.Windows.Forms.TextBox
    Friend WithEvents lblNachName As System.Windows.Forms.Label
    Friend WithEvents lblVorName As System.Windows.Forms.Label
    Friend WithEvents txtVorName As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtVorName2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNachName2 As System.Windows.Forms.TextBox
    Friend WithEvents lblHusb As System.Windows.Forms.Label
    Friend WithEvents lblWife As System.Windows.Forms.Label
    Friend WithEvents txtSuch As System.Windows.Forms.TextBox

End Class
