<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGoToId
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
        Me.cmdSuch = New System.Windows.Forms.Button()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblGoToId = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cmdSuch
        '
        Me.cmdSuch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuch.Location = New System.Drawing.Point(204, 21)
        Me.cmdSuch.Name = "cmdSuch"
        Me.cmdSuch.Size = New System.Drawing.Size(64, 22)
        Me.cmdSuch.TabIndex = 2
        Me.cmdSuch.Text = "&Suchen"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(12, 22)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(180, 20)
        Me.txtId.TabIndex = 1
        '
        'lblGoToId
        '
        Me.lblGoToId.AutoSize = True
        Me.lblGoToId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGoToId.Location = New System.Drawing.Point(12, 6)
        Me.lblGoToId.Name = "lblGoToId"
        Me.lblGoToId.Size = New System.Drawing.Size(131, 13)
        Me.lblGoToId.TabIndex = 0
        Me.lblGoToId.Text = "Datensatz Nummer (exakt)"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 6000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'frmGoToId
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 52)
        Me.Controls.Add(Me.cmdSuch)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.lblGoToId)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGoToId"
        Me.ShowInTaskbar = False
        Me.Text = "Gehe zu Id-Nr."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSuch As System.Windows.Forms.Button
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblGoToId As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
