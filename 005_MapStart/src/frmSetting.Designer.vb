<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetting))
        Me.cmdGedTextEditNeu = New System.Windows.Forms.Button()
        Me.cmdGedTextEdit = New System.Windows.Forms.Button()
        Me.lblGedTextEdit = New System.Windows.Forms.Label()
        Me.txtGedTextEdit = New System.Windows.Forms.TextBox()
        Me.cmdSaveSetting = New System.Windows.Forms.Button()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.fileLade = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.stsPanel = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdBaseFolderNeu = New System.Windows.Forms.Button()
        Me.cmdBaseFolder = New System.Windows.Forms.Button()
        Me.lblBaseFolder = New System.Windows.Forms.Label()
        Me.txtBaseFolder = New System.Windows.Forms.TextBox()
        Me.fbdBaseFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdLogTextEditNeu = New System.Windows.Forms.Button()
        Me.cmdLogTextEdit = New System.Windows.Forms.Button()
        Me.lblLogTextEdit = New System.Windows.Forms.Label()
        Me.txtLogTextEdit = New System.Windows.Forms.TextBox()
        Me.lblDefFiles = New System.Windows.Forms.Label()
        Me.nudDefFiles = New System.Windows.Forms.NumericUpDown()
        Me.pnlGedTextEdit = New System.Windows.Forms.Panel()
        Me.pnlLogTextEdit = New System.Windows.Forms.Panel()
        Me.pnlBaseFolder = New System.Windows.Forms.Panel()
        Me.pnlUname = New System.Windows.Forms.Panel()
        Me.lblUname = New System.Windows.Forms.Label()
        Me.txtUname = New System.Windows.Forms.TextBox()
        Me.stsPanel.SuspendLayout()
        CType(Me.nudDefFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGedTextEdit.SuspendLayout()
        Me.pnlLogTextEdit.SuspendLayout()
        Me.pnlBaseFolder.SuspendLayout()
        Me.pnlUname.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdGedTextEditNeu
        '
        Me.cmdGedTextEditNeu.Image = CType(resources.GetObject("cmdGedTextEditNeu.Image"), System.Drawing.Image)
        Me.cmdGedTextEditNeu.Location = New System.Drawing.Point(324, 17)
        Me.cmdGedTextEditNeu.Name = "cmdGedTextEditNeu"
        Me.cmdGedTextEditNeu.Size = New System.Drawing.Size(16, 20)
        Me.cmdGedTextEditNeu.TabIndex = 18
        '
        'cmdGedTextEdit
        '
        Me.cmdGedTextEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGedTextEdit.Image = CType(resources.GetObject("cmdGedTextEdit.Image"), System.Drawing.Image)
        Me.cmdGedTextEdit.Location = New System.Drawing.Point(346, 14)
        Me.cmdGedTextEdit.Name = "cmdGedTextEdit"
        Me.cmdGedTextEdit.Size = New System.Drawing.Size(23, 24)
        Me.cmdGedTextEdit.TabIndex = 19
        '
        'lblGedTextEdit
        '
        Me.lblGedTextEdit.AutoSize = True
        Me.lblGedTextEdit.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblGedTextEdit.Location = New System.Drawing.Point(3, 2)
        Me.lblGedTextEdit.Name = "lblGedTextEdit"
        Me.lblGedTextEdit.Size = New System.Drawing.Size(57, 13)
        Me.lblGedTextEdit.TabIndex = 20
        Me.lblGedTextEdit.Text = "Texteditor:"
        Me.lblGedTextEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGedTextEdit
        '
        Me.txtGedTextEdit.Location = New System.Drawing.Point(7, 17)
        Me.txtGedTextEdit.Name = "txtGedTextEdit"
        Me.txtGedTextEdit.ReadOnly = True
        Me.txtGedTextEdit.Size = New System.Drawing.Size(310, 20)
        Me.txtGedTextEdit.TabIndex = 17
        Me.txtGedTextEdit.TabStop = False
        Me.txtGedTextEdit.WordWrap = False
        '
        'cmdSaveSetting
        '
        Me.cmdSaveSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveSetting.Location = New System.Drawing.Point(12, 226)
        Me.cmdSaveSetting.Name = "cmdSaveSetting"
        Me.cmdSaveSetting.Size = New System.Drawing.Size(226, 24)
        Me.cmdSaveSetting.TabIndex = 21
        Me.cmdSaveSetting.Text = "Speichern als Grundeinstellungen"
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSchliessen.Location = New System.Drawing.Point(292, 226)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(80, 24)
        Me.cmdSchliessen.TabIndex = 22
        Me.cmdSchliessen.Text = "S&chließen"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'stsPanel
        '
        Me.stsPanel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel})
        Me.stsPanel.Location = New System.Drawing.Point(0, 259)
        Me.stsPanel.Name = "stsPanel"
        Me.stsPanel.Size = New System.Drawing.Size(384, 22)
        Me.stsPanel.TabIndex = 23
        Me.stsPanel.Text = "StatusStrip1"
        '
        'tssLabel
        '
        Me.tssLabel.Name = "tssLabel"
        Me.tssLabel.Size = New System.Drawing.Size(43, 17)
        Me.tssLabel.Text = "aaaaaa"
        '
        'cmdBaseFolderNeu
        '
        Me.cmdBaseFolderNeu.Image = CType(resources.GetObject("cmdBaseFolderNeu.Image"), System.Drawing.Image)
        Me.cmdBaseFolderNeu.Location = New System.Drawing.Point(324, 18)
        Me.cmdBaseFolderNeu.Name = "cmdBaseFolderNeu"
        Me.cmdBaseFolderNeu.Size = New System.Drawing.Size(16, 20)
        Me.cmdBaseFolderNeu.TabIndex = 32
        '
        'cmdBaseFolder
        '
        Me.cmdBaseFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBaseFolder.Image = CType(resources.GetObject("cmdBaseFolder.Image"), System.Drawing.Image)
        Me.cmdBaseFolder.Location = New System.Drawing.Point(346, 14)
        Me.cmdBaseFolder.Name = "cmdBaseFolder"
        Me.cmdBaseFolder.Size = New System.Drawing.Size(23, 24)
        Me.cmdBaseFolder.TabIndex = 31
        '
        'lblBaseFolder
        '
        Me.lblBaseFolder.AutoSize = True
        Me.lblBaseFolder.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblBaseFolder.Location = New System.Drawing.Point(3, 2)
        Me.lblBaseFolder.Name = "lblBaseFolder"
        Me.lblBaseFolder.Size = New System.Drawing.Size(169, 13)
        Me.lblBaseFolder.TabIndex = 30
        Me.lblBaseFolder.Text = "Basisverzeichnis für Steuerdateien"
        Me.lblBaseFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBaseFolder
        '
        Me.txtBaseFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBaseFolder.Location = New System.Drawing.Point(7, 18)
        Me.txtBaseFolder.Name = "txtBaseFolder"
        Me.txtBaseFolder.ReadOnly = True
        Me.txtBaseFolder.Size = New System.Drawing.Size(310, 20)
        Me.txtBaseFolder.TabIndex = 29
        Me.txtBaseFolder.TabStop = False
        Me.txtBaseFolder.WordWrap = False
        '
        'cmdLogTextEditNeu
        '
        Me.cmdLogTextEditNeu.Image = CType(resources.GetObject("cmdLogTextEditNeu.Image"), System.Drawing.Image)
        Me.cmdLogTextEditNeu.Location = New System.Drawing.Point(324, 17)
        Me.cmdLogTextEditNeu.Name = "cmdLogTextEditNeu"
        Me.cmdLogTextEditNeu.Size = New System.Drawing.Size(16, 20)
        Me.cmdLogTextEditNeu.TabIndex = 34
        '
        'cmdLogTextEdit
        '
        Me.cmdLogTextEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLogTextEdit.Image = CType(resources.GetObject("cmdLogTextEdit.Image"), System.Drawing.Image)
        Me.cmdLogTextEdit.Location = New System.Drawing.Point(346, 14)
        Me.cmdLogTextEdit.Name = "cmdLogTextEdit"
        Me.cmdLogTextEdit.Size = New System.Drawing.Size(23, 24)
        Me.cmdLogTextEdit.TabIndex = 35
        '
        'lblLogTextEdit
        '
        Me.lblLogTextEdit.AutoSize = True
        Me.lblLogTextEdit.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblLogTextEdit.Location = New System.Drawing.Point(3, 2)
        Me.lblLogTextEdit.Name = "lblLogTextEdit"
        Me.lblLogTextEdit.Size = New System.Drawing.Size(57, 13)
        Me.lblLogTextEdit.TabIndex = 36
        Me.lblLogTextEdit.Text = "Texteditor:"
        Me.lblLogTextEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLogTextEdit
        '
        Me.txtLogTextEdit.Location = New System.Drawing.Point(7, 17)
        Me.txtLogTextEdit.Name = "txtLogTextEdit"
        Me.txtLogTextEdit.ReadOnly = True
        Me.txtLogTextEdit.Size = New System.Drawing.Size(310, 20)
        Me.txtLogTextEdit.TabIndex = 33
        Me.txtLogTextEdit.TabStop = False
        Me.txtLogTextEdit.WordWrap = False
        '
        'lblDefFiles
        '
        Me.lblDefFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDefFiles.AutoSize = True
        Me.lblDefFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefFiles.Location = New System.Drawing.Point(52, 195)
        Me.lblDefFiles.Name = "lblDefFiles"
        Me.lblDefFiles.Size = New System.Drawing.Size(181, 13)
        Me.lblDefFiles.TabIndex = 101
        Me.lblDefFiles.Text = "Definitionsdateien in DropDown Liste"
        '
        'nudDefFiles
        '
        Me.nudDefFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudDefFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nudDefFiles.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDefFiles.Location = New System.Drawing.Point(12, 192)
        Me.nudDefFiles.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudDefFiles.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDefFiles.Name = "nudDefFiles"
        Me.nudDefFiles.Size = New System.Drawing.Size(36, 20)
        Me.nudDefFiles.TabIndex = 100
        Me.nudDefFiles.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDefFiles.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'pnlGedTextEdit
        '
        Me.pnlGedTextEdit.Controls.Add(Me.lblGedTextEdit)
        Me.pnlGedTextEdit.Controls.Add(Me.txtGedTextEdit)
        Me.pnlGedTextEdit.Controls.Add(Me.cmdGedTextEdit)
        Me.pnlGedTextEdit.Controls.Add(Me.cmdGedTextEditNeu)
        Me.pnlGedTextEdit.Location = New System.Drawing.Point(5, 14)
        Me.pnlGedTextEdit.Name = "pnlGedTextEdit"
        Me.pnlGedTextEdit.Size = New System.Drawing.Size(376, 42)
        Me.pnlGedTextEdit.TabIndex = 102
        '
        'pnlLogTextEdit
        '
        Me.pnlLogTextEdit.Controls.Add(Me.lblLogTextEdit)
        Me.pnlLogTextEdit.Controls.Add(Me.txtLogTextEdit)
        Me.pnlLogTextEdit.Controls.Add(Me.cmdLogTextEdit)
        Me.pnlLogTextEdit.Controls.Add(Me.cmdLogTextEditNeu)
        Me.pnlLogTextEdit.Location = New System.Drawing.Point(5, 58)
        Me.pnlLogTextEdit.Name = "pnlLogTextEdit"
        Me.pnlLogTextEdit.Size = New System.Drawing.Size(376, 42)
        Me.pnlLogTextEdit.TabIndex = 102
        '
        'pnlBaseFolder
        '
        Me.pnlBaseFolder.Controls.Add(Me.lblBaseFolder)
        Me.pnlBaseFolder.Controls.Add(Me.txtBaseFolder)
        Me.pnlBaseFolder.Controls.Add(Me.cmdBaseFolder)
        Me.pnlBaseFolder.Controls.Add(Me.cmdBaseFolderNeu)
        Me.pnlBaseFolder.Location = New System.Drawing.Point(5, 102)
        Me.pnlBaseFolder.Name = "pnlBaseFolder"
        Me.pnlBaseFolder.Size = New System.Drawing.Size(376, 42)
        Me.pnlBaseFolder.TabIndex = 103
        '
        'pnlUname
        '
        Me.pnlUname.Controls.Add(Me.lblUname)
        Me.pnlUname.Controls.Add(Me.txtUname)
        Me.pnlUname.Location = New System.Drawing.Point(5, 146)
        Me.pnlUname.Name = "pnlUname"
        Me.pnlUname.Size = New System.Drawing.Size(376, 42)
        Me.pnlUname.TabIndex = 103
        '
        'lblUname
        '
        Me.lblUname.AutoSize = True
        Me.lblUname.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblUname.Location = New System.Drawing.Point(3, 2)
        Me.lblUname.Name = "lblUname"
        Me.lblUname.Size = New System.Drawing.Size(202, 13)
        Me.lblUname.TabIndex = 30
        Me.lblUname.Text = "Anwender (z.B. Vorname Nachname, Ort)"
        Me.lblUname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUname
        '
        Me.txtUname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUname.Location = New System.Drawing.Point(7, 18)
        Me.txtUname.Name = "txtUname"
        Me.txtUname.Size = New System.Drawing.Size(362, 20)
        Me.txtUname.TabIndex = 29
        Me.txtUname.TabStop = False
        Me.txtUname.WordWrap = False
        '
        'frmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 281)
        Me.Controls.Add(Me.pnlUname)
        Me.Controls.Add(Me.pnlBaseFolder)
        Me.Controls.Add(Me.pnlLogTextEdit)
        Me.Controls.Add(Me.pnlGedTextEdit)
        Me.Controls.Add(Me.lblDefFiles)
        Me.Controls.Add(Me.nudDefFiles)
        Me.Controls.Add(Me.stsPanel)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.cmdSaveSetting)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 280)
        Me.Name = "frmSetting"
        Me.Text = "Gedcom Map Programme - Einstellungen"
        Me.stsPanel.ResumeLayout(False)
        Me.stsPanel.PerformLayout()
        CType(Me.nudDefFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGedTextEdit.ResumeLayout(False)
        Me.pnlGedTextEdit.PerformLayout()
        Me.pnlLogTextEdit.ResumeLayout(False)
        Me.pnlLogTextEdit.PerformLayout()
        Me.pnlBaseFolder.ResumeLayout(False)
        Me.pnlBaseFolder.PerformLayout()
        Me.pnlUname.ResumeLayout(False)
        Me.pnlUname.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdGedTextEditNeu As System.Windows.Forms.Button
    Friend WithEvents cmdGedTextEdit As System.Windows.Forms.Button
    Friend WithEvents lblGedTextEdit As System.Windows.Forms.Label
    Friend WithEvents txtGedTextEdit As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveSetting As System.Windows.Forms.Button
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents fileLade As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents stsPanel As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdBaseFolderNeu As System.Windows.Forms.Button
    Friend WithEvents cmdBaseFolder As System.Windows.Forms.Button
    Friend WithEvents lblBaseFolder As System.Windows.Forms.Label
    Friend WithEvents txtBaseFolder As System.Windows.Forms.TextBox
    Friend WithEvents fbdBaseFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdLogTextEditNeu As System.Windows.Forms.Button
    Friend WithEvents cmdLogTextEdit As System.Windows.Forms.Button
    Friend WithEvents lblLogTextEdit As System.Windows.Forms.Label
    Friend WithEvents txtLogTextEdit As System.Windows.Forms.TextBox
    Friend WithEvents lblDefFiles As System.Windows.Forms.Label
    Friend WithEvents nudDefFiles As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlGedTextEdit As System.Windows.Forms.Panel
    Friend WithEvents pnlLogTextEdit As System.Windows.Forms.Panel
    Friend WithEvents pnlBaseFolder As System.Windows.Forms.Panel
    Friend WithEvents pnlUname As System.Windows.Forms.Panel
    Friend WithEvents lblUname As System.Windows.Forms.Label
    Friend WithEvents txtUname As System.Windows.Forms.TextBox
End Class
