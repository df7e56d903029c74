<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGovNachricht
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGovNachricht))
        Me.lblHead1 = New System.Windows.Forms.Label()
        Me.lblDat1 = New System.Windows.Forms.Label()
        Me.lblHead2 = New System.Windows.Forms.Label()
        Me.lblDat2 = New System.Windows.Forms.Label()
        Me.lblQm = New System.Windows.Forms.Label()
        Me.cmdYes = New System.Windows.Forms.Button()
        Me.cmdNo = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblHead1
        '
        Me.lblHead1.AutoSize = True
        Me.lblHead1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblHead1.Location = New System.Drawing.Point(12, 12)
        Me.lblHead1.Name = "lblHead1"
        Me.lblHead1.Size = New System.Drawing.Size(250, 13)
        Me.lblHead1.TabIndex = 0
        Me.lblHead1.Text = "Pos Bezeichnung in GRSL  Lati GRLS  Long GRLS"
        '
        'lblDat1
        '
        Me.lblDat1.AutoSize = True
        Me.lblDat1.Location = New System.Drawing.Point(12, 30)
        Me.lblDat1.Name = "lblDat1"
        Me.lblDat1.Size = New System.Drawing.Size(145, 13)
        Me.lblDat1.TabIndex = 0
        Me.lblDat1.Text = "Alt-Bielitz   49.8250   19.0138"
        '
        'lblHead2
        '
        Me.lblHead2.AutoSize = True
        Me.lblHead2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblHead2.Location = New System.Drawing.Point(12, 52)
        Me.lblHead2.Name = "lblHead2"
        Me.lblHead2.Size = New System.Drawing.Size(328, 13)
        Me.lblHead2.TabIndex = 0
        Me.lblHead2.Text = "GOV Kennung   Bezeichnung GOV   Latitude GOV   Longitude GOV"
        '
        'lblDat2
        '
        Me.lblDat2.AutoSize = True
        Me.lblDat2.Location = New System.Drawing.Point(12, 70)
        Me.lblDat2.Name = "lblDat2"
        Me.lblDat2.Size = New System.Drawing.Size(228, 13)
        Me.lblDat2.TabIndex = 0
        Me.lblDat2.Text = "BAUTELJN99MS | Baumg (deu) | 49.78 | 19.02"
        '
        'lblQm
        '
        Me.lblQm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQm.AutoSize = True
        Me.lblQm.Location = New System.Drawing.Point(115, 94)
        Me.lblQm.Name = "lblQm"
        Me.lblQm.Size = New System.Drawing.Size(116, 13)
        Me.lblQm.TabIndex = 0
        Me.lblQm.Text = "In log-Datei schreiben?"
        '
        'cmdYes
        '
        Me.cmdYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdYes.Location = New System.Drawing.Point(325, 89)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.Size = New System.Drawing.Size(46, 23)
        Me.cmdYes.TabIndex = 0
        Me.cmdYes.Text = "Ja"
        Me.cmdYes.UseVisualStyleBackColor = True
        '
        'cmdNo
        '
        Me.cmdNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNo.Location = New System.Drawing.Point(273, 89)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(46, 23)
        Me.cmdNo.TabIndex = 1
        Me.cmdNo.Text = "Nein"
        Me.cmdNo.UseVisualStyleBackColor = True
        '
        'frmGovNachricht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 121)
        Me.Controls.Add(Me.cmdNo)
        Me.Controls.Add(Me.cmdYes)
        Me.Controls.Add(Me.lblQm)
        Me.Controls.Add(Me.lblDat2)
        Me.Controls.Add(Me.lblHead2)
        Me.Controls.Add(Me.lblDat1)
        Me.Controls.Add(Me.lblHead1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 160)
        Me.Name = "frmGovNachricht"
        Me.Text = "GovNachricht - Nicht in Liste gefunden"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHead1 As System.Windows.Forms.Label
    Friend WithEvents lblDat1 As System.Windows.Forms.Label
    Friend WithEvents lblHead2 As System.Windows.Forms.Label
    Friend WithEvents lblDat2 As System.Windows.Forms.Label
    Friend WithEvents lblQm As System.Windows.Forms.Label
    Friend WithEvents cmdYes As Button
    Friend WithEvents cmdNo As Button
End Class
