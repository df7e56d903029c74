Partial Class FrmAddIndiTags
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAddIndiTags))
        Me.grpGedDatei = New System.Windows.Forms.GroupBox()
        Me.cmdEditTxtN = New System.Windows.Forms.Button()
        Me.cmdEditGed = New System.Windows.Forms.Button()
        Me.lblGedFileNew = New System.Windows.Forms.Label()
        Me.lblGedNeu = New System.Windows.Forms.Label()
        Me.txtGedDatei = New System.Windows.Forms.TextBox()
        Me.cmdGedLade = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssLabelB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lblCopyR = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.fileLade = New System.Windows.Forms.OpenFileDialog()
        Me.cmdEditLog = New System.Windows.Forms.Button()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpGroup = New System.Windows.Forms.GroupBox()
        Me.chkRefStammN = New System.Windows.Forms.CheckBox()
        Me.chkRefObje = New System.Windows.Forms.CheckBox()
        Me.chkRefStdTag = New System.Windows.Forms.CheckBox()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.chkCsv = New System.Windows.Forms.CheckBox()
        Me.cmdEditCsv = New System.Windows.Forms.Button()
        Me.chkOut = New System.Windows.Forms.CheckBox()
        Me.tabRef1 = New System.Windows.Forms.TabPage()
        Me.grpOptStammN = New System.Windows.Forms.GroupBox()
        Me.lblSupStN = New System.Windows.Forms.Label()
        Me.txtSupStN = New System.Windows.Forms.TextBox()
        Me.chkSupStN = New System.Windows.Forms.CheckBox()
        Me.chkErrRefStN = New System.Windows.Forms.CheckBox()
        Me.chkListAdd = New System.Windows.Forms.CheckBox()
        Me.txtRefStammN = New System.Windows.Forms.TextBox()
        Me.chkUnusedStammN = New System.Windows.Forms.CheckBox()
        Me.cmdLadeStammN = New System.Windows.Forms.Button()
        Me.cmdEditStammN = New System.Windows.Forms.Button()
        Me.chkNotFndIndiStN = New System.Windows.Forms.CheckBox()
        Me.grpOptionStdTag = New System.Windows.Forms.GroupBox()
        Me.lblSupN = New System.Windows.Forms.Label()
        Me.txtRefDateiS = New System.Windows.Forms.TextBox()
        Me.txtSupN = New System.Windows.Forms.TextBox()
        Me.chkNoNOS = New System.Windows.Forms.CheckBox()
        Me.chkSupN = New System.Windows.Forms.CheckBox()
        Me.chkErrRefS = New System.Windows.Forms.CheckBox()
        Me.cmdRefLadeS = New System.Windows.Forms.Button()
        Me.cmdEditRefS = New System.Windows.Forms.Button()
        Me.chkNoRefS = New System.Windows.Forms.CheckBox()
        Me.tabRef2 = New System.Windows.Forms.TabPage()
        Me.grpObje = New System.Windows.Forms.GroupBox()
        Me.chkNoObje = New System.Windows.Forms.CheckBox()
        Me.txtMedienVerz = New System.Windows.Forms.TextBox()
        Me.lblMedienVerz = New System.Windows.Forms.Label()
        Me.txtRefObje = New System.Windows.Forms.TextBox()
        Me.cmdMedienVerz = New System.Windows.Forms.Button()
        Me.cmdLoeMedVerz = New System.Windows.Forms.Button()
        Me.chkNotFndObje = New System.Windows.Forms.CheckBox()
        Me.chkNoRefO = New System.Windows.Forms.CheckBox()
        Me.chkErrRefObje = New System.Windows.Forms.CheckBox()
        Me.cmdLadeObje = New System.Windows.Forms.Button()
        Me.cmdEditObje = New System.Windows.Forms.Button()
        Me.chkIncompObje = New System.Windows.Forms.CheckBox()
        Me.tabExplGen = New System.Windows.Forms.TabPage()
        Me.lblGenExpl24 = New System.Windows.Forms.Label()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDiffMerge = New System.Windows.Forms.Button()
        Me.cmdWinMerge = New System.Windows.Forms.Button()
        Me.fileSave = New System.Windows.Forms.SaveFileDialog()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.fbdFolderDel = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.fbdMedienVerz = New System.Windows.Forms.FolderBrowserDialog()
        Me.grpGedDatei.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpGroup.SuspendLayout()
        Me.grpOption.SuspendLayout()
        Me.tabRef1.SuspendLayout()
        Me.grpOptStammN.SuspendLayout()
        Me.grpOptionStdTag.SuspendLayout()
        Me.tabRef2.SuspendLayout()
        Me.grpObje.SuspendLayout()
        Me.tabExplGen.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpGedDatei
        '
        Me.grpGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGedDatei.Controls.Add(Me.cmdEditTxtN)
        Me.grpGedDatei.Controls.Add(Me.cmdEditGed)
        Me.grpGedDatei.Controls.Add(Me.lblGedFileNew)
        Me.grpGedDatei.Controls.Add(Me.lblGedNeu)
        Me.grpGedDatei.Controls.Add(Me.txtGedDatei)
        Me.grpGedDatei.Controls.Add(Me.cmdGedLade)
        Me.grpGedDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGedDatei.Location = New System.Drawing.Point(12, 44)
        Me.grpGedDatei.Name = "grpGedDatei"
        Me.grpGedDatei.Size = New System.Drawing.Size(560, 80)
        Me.grpGedDatei.TabIndex = 11
        Me.grpGedDatei.TabStop = False
        Me.grpGedDatei.Text = "Verarbeite ged Datei"
        '
        'cmdEditTxtN
        '
        Me.cmdEditTxtN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTxtN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTxtN.Location = New System.Drawing.Point(516, 48)
        Me.cmdEditTxtN.Name = "cmdEditTxtN"
        Me.cmdEditTxtN.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditTxtN.TabIndex = 9
        Me.cmdEditTxtN.Text = "Edit"
        Me.cmdEditTxtN.UseVisualStyleBackColor = True
        '
        'cmdEditGed
        '
        Me.cmdEditGed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditGed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditGed.Location = New System.Drawing.Point(516, 14)
        Me.cmdEditGed.Name = "cmdEditGed"
        Me.cmdEditGed.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditGed.TabIndex = 8
        Me.cmdEditGed.Text = "Edit"
        Me.cmdEditGed.UseVisualStyleBackColor = True
        '
        'lblGedFileNew
        '
        Me.lblGedFileNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGedFileNew.Location = New System.Drawing.Point(24, 57)
        Me.lblGedFileNew.Name = "lblGedFileNew"
        Me.lblGedFileNew.Size = New System.Drawing.Size(540, 16)
        Me.lblGedFileNew.TabIndex = 7
        Me.lblGedFileNew.Text = "..."
        '
        'lblGedNeu
        '
        Me.lblGedNeu.AutoSize = True
        Me.lblGedNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGedNeu.Location = New System.Drawing.Point(16, 40)
        Me.lblGedNeu.Name = "lblGedNeu"
        Me.lblGedNeu.Size = New System.Drawing.Size(170, 13)
        Me.lblGedNeu.TabIndex = 6
        Me.lblGedNeu.Text = "Ergebnis-Datei - gespeichert unter:"
        '
        'txtGedDatei
        '
        Me.txtGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGedDatei.Location = New System.Drawing.Point(12, 15)
        Me.txtGedDatei.Name = "txtGedDatei"
        Me.txtGedDatei.ReadOnly = True
        Me.txtGedDatei.Size = New System.Drawing.Size(462, 20)
        Me.txtGedDatei.TabIndex = 3
        Me.txtGedDatei.TabStop = False
        Me.txtGedDatei.WordWrap = False
        '
        'cmdGedLade
        '
        Me.cmdGedLade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGedLade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGedLade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGedLade.Image = CType(resources.GetObject("cmdGedLade.Image"), System.Drawing.Image)
        Me.cmdGedLade.Location = New System.Drawing.Point(484, 14)
        Me.cmdGedLade.Name = "cmdGedLade"
        Me.cmdGedLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdGedLade.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 351)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(614, 22)
        Me.StatusStrip1.TabIndex = 60
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tssLabel
        '
        Me.tssLabel.Name = "tssLabel"
        Me.tssLabel.Size = New System.Drawing.Size(0, 17)
        '
        'tssLabelB
        '
        Me.tssLabelB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tssLabelB.Name = "tssLabelB"
        Me.tssLabelB.Size = New System.Drawing.Size(62, 17)
        Me.tssLabelB.Text = "Message1"
        Me.tssLabelB.Visible = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Location = New System.Drawing.Point(201, 311)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(103, 24)
        Me.cmdStart.TabIndex = 55
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 336)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 59
        Me.lblCopyR.Text = "©  Max Mustermann,  2018-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(509, 311)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 57
        Me.cmdClose.Text = "S&chließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(475, 336)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(136, 16)
        Me.lblVersion.TabIndex = 58
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(12, 12)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(563, 26)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(410, 311)
        Me.cmdEditLog.Name = "cmdEditLog"
        Me.cmdEditLog.Size = New System.Drawing.Size(63, 24)
        Me.cmdEditLog.TabIndex = 63
        Me.cmdEditLog.Text = "&Edit Log"
        Me.cmdEditLog.UseVisualStyleBackColor = True
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.tabBase)
        Me.TabMain.Controls.Add(Me.tabRef1)
        Me.TabMain.Controls.Add(Me.tabRef2)
        Me.TabMain.Controls.Add(Me.tabExplGen)
        Me.TabMain.Location = New System.Drawing.Point(12, 30)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(592, 272)
        Me.TabMain.TabIndex = 64
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpGroup)
        Me.tabBase.Controls.Add(Me.grpOption)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Controls.Add(Me.grpGedDatei)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(584, 246)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = " Basisdaten "
        '
        'grpGroup
        '
        Me.grpGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGroup.Controls.Add(Me.chkRefStammN)
        Me.grpGroup.Controls.Add(Me.chkRefObje)
        Me.grpGroup.Controls.Add(Me.chkRefStdTag)
        Me.grpGroup.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGroup.Location = New System.Drawing.Point(12, 128)
        Me.grpGroup.Name = "grpGroup"
        Me.grpGroup.Size = New System.Drawing.Size(560, 58)
        Me.grpGroup.TabIndex = 68
        Me.grpGroup.TabStop = False
        Me.grpGroup.Text = "Verarbeitung der Gruppen ..."
        '
        'chkRefStammN
        '
        Me.chkRefStammN.AutoSize = True
        Me.chkRefStammN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefStammN.Location = New System.Drawing.Point(12, 34)
        Me.chkRefStammN.Name = "chkRefStammN"
        Me.chkRefStammN.Size = New System.Drawing.Size(153, 17)
        Me.chkRefStammN.TabIndex = 11
        Me.chkRefStammN.Text = "Stammnamen Verarbeitung"
        Me.chkRefStammN.UseVisualStyleBackColor = True
        '
        'chkRefObje
        '
        Me.chkRefObje.AutoSize = True
        Me.chkRefObje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefObje.Location = New System.Drawing.Point(251, 16)
        Me.chkRefObje.Name = "chkRefObje"
        Me.chkRefObje.Size = New System.Drawing.Size(116, 17)
        Me.chkRefObje.TabIndex = 11
        Me.chkRefObje.Text = "OBJE Verarbeitung"
        Me.chkRefObje.UseVisualStyleBackColor = True
        '
        'chkRefStdTag
        '
        Me.chkRefStdTag.AutoSize = True
        Me.chkRefStdTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefStdTag.Location = New System.Drawing.Point(12, 16)
        Me.chkRefStdTag.Name = "chkRefStdTag"
        Me.chkRefStdTag.Size = New System.Drawing.Size(154, 17)
        Me.chkRefStdTag.TabIndex = 11
        Me.chkRefStdTag.Text = "Standard Tag Verarbeitung"
        Me.chkRefStdTag.UseVisualStyleBackColor = True
        '
        'grpOption
        '
        Me.grpOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOption.Controls.Add(Me.chkCsv)
        Me.grpOption.Controls.Add(Me.cmdEditCsv)
        Me.grpOption.Controls.Add(Me.chkOut)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(12, 190)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(560, 46)
        Me.grpOption.TabIndex = 67
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Optionen"
        '
        'chkCsv
        '
        Me.chkCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCsv.AutoSize = True
        Me.chkCsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCsv.Location = New System.Drawing.Point(251, 19)
        Me.chkCsv.Name = "chkCsv"
        Me.chkCsv.Size = New System.Drawing.Size(251, 17)
        Me.chkCsv.TabIndex = 65
        Me.chkCsv.Text = "Erstelle csv-Datei (INDI Id, NAME, BIRT.DATE)"
        Me.chkCsv.UseVisualStyleBackColor = True
        '
        'cmdEditCsv
        '
        Me.cmdEditCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditCsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditCsv.Location = New System.Drawing.Point(516, 14)
        Me.cmdEditCsv.Name = "cmdEditCsv"
        Me.cmdEditCsv.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditCsv.TabIndex = 8
        Me.cmdEditCsv.Text = "Edit"
        Me.cmdEditCsv.UseVisualStyleBackColor = True
        '
        'chkOut
        '
        Me.chkOut.AutoSize = True
        Me.chkOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOut.Location = New System.Drawing.Point(12, 16)
        Me.chkOut.Name = "chkOut"
        Me.chkOut.Size = New System.Drawing.Size(123, 17)
        Me.chkOut.TabIndex = 66
        Me.chkOut.Text = "Log auch ""englisch"""
        Me.chkOut.UseVisualStyleBackColor = True
        '
        'tabRef1
        '
        Me.tabRef1.BackColor = System.Drawing.SystemColors.Control
        Me.tabRef1.Controls.Add(Me.grpOptStammN)
        Me.tabRef1.Controls.Add(Me.grpOptionStdTag)
        Me.tabRef1.Location = New System.Drawing.Point(4, 22)
        Me.tabRef1.Name = "tabRef1"
        Me.tabRef1.Size = New System.Drawing.Size(584, 246)
        Me.tabRef1.TabIndex = 5
        Me.tabRef1.Text = "Ref-Dateien + Optionen (1)"
        '
        'grpOptStammN
        '
        Me.grpOptStammN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOptStammN.Controls.Add(Me.lblSupStN)
        Me.grpOptStammN.Controls.Add(Me.txtSupStN)
        Me.grpOptStammN.Controls.Add(Me.chkSupStN)
        Me.grpOptStammN.Controls.Add(Me.chkErrRefStN)
        Me.grpOptStammN.Controls.Add(Me.chkListAdd)
        Me.grpOptStammN.Controls.Add(Me.txtRefStammN)
        Me.grpOptStammN.Controls.Add(Me.chkUnusedStammN)
        Me.grpOptStammN.Controls.Add(Me.cmdLadeStammN)
        Me.grpOptStammN.Controls.Add(Me.cmdEditStammN)
        Me.grpOptStammN.Controls.Add(Me.chkNotFndIndiStN)
        Me.grpOptStammN.Enabled = False
        Me.grpOptStammN.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptStammN.Location = New System.Drawing.Point(12, 124)
        Me.grpOptStammN.Name = "grpOptStammN"
        Me.grpOptStammN.Size = New System.Drawing.Size(560, 108)
        Me.grpOptStammN.TabIndex = 65
        Me.grpOptStammN.TabStop = False
        Me.grpOptStammN.Text = "Auswahl der Referenzdatei + Optionen für Stammnamen"
        '
        'lblSupStN
        '
        Me.lblSupStN.AutoSize = True
        Me.lblSupStN.Enabled = False
        Me.lblSupStN.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupStN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSupStN.Location = New System.Drawing.Point(167, 61)
        Me.lblSupStN.Name = "lblSupStN"
        Me.lblSupStN.Size = New System.Drawing.Size(186, 12)
        Me.lblSupStN.TabIndex = 67
        Me.lblSupStN.Text = "wie in ged-Datei + mehrere durch "";"" getrennt"
        '
        'txtSupStN
        '
        Me.txtSupStN.Enabled = False
        Me.txtSupStN.Location = New System.Drawing.Point(32, 76)
        Me.txtSupStN.Name = "txtSupStN"
        Me.txtSupStN.Size = New System.Drawing.Size(400, 20)
        Me.txtSupStN.TabIndex = 11
        '
        'chkSupStN
        '
        Me.chkSupStN.AutoSize = True
        Me.chkSupStN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupStN.Location = New System.Drawing.Point(12, 59)
        Me.chkSupStN.Name = "chkSupStN"
        Me.chkSupStN.Size = New System.Drawing.Size(137, 17)
        Me.chkSupStN.TabIndex = 10
        Me.chkSupStN.Text = "Übergehe NAME Texte"
        Me.chkSupStN.UseVisualStyleBackColor = True
        '
        'chkErrRefStN
        '
        Me.chkErrRefStN.AutoSize = True
        Me.chkErrRefStN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrRefStN.Location = New System.Drawing.Point(12, 41)
        Me.chkErrRefStN.Name = "chkErrRefStN"
        Me.chkErrRefStN.Size = New System.Drawing.Size(139, 17)
        Me.chkErrRefStN.TabIndex = 9
        Me.chkErrRefStN.Text = "Liste Fehler in Ref-Datei"
        Me.chkErrRefStN.UseVisualStyleBackColor = True
        '
        'chkListAdd
        '
        Me.chkListAdd.AutoSize = True
        Me.chkListAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkListAdd.Location = New System.Drawing.Point(386, 41)
        Me.chkListAdd.Name = "chkListAdd"
        Me.chkListAdd.Size = New System.Drawing.Size(109, 17)
        Me.chkListAdd.TabIndex = 9
        Me.chkListAdd.Text = "Liste alle Einträge"
        Me.chkListAdd.UseVisualStyleBackColor = True
        '
        'txtRefStammN
        '
        Me.txtRefStammN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefStammN.Location = New System.Drawing.Point(12, 15)
        Me.txtRefStammN.Name = "txtRefStammN"
        Me.txtRefStammN.ReadOnly = True
        Me.txtRefStammN.Size = New System.Drawing.Size(462, 20)
        Me.txtRefStammN.TabIndex = 3
        Me.txtRefStammN.TabStop = False
        Me.txtRefStammN.WordWrap = False
        '
        'chkUnusedStammN
        '
        Me.chkUnusedStammN.AutoSize = True
        Me.chkUnusedStammN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnusedStammN.Location = New System.Drawing.Point(174, 41)
        Me.chkUnusedStammN.Name = "chkUnusedStammN"
        Me.chkUnusedStammN.Size = New System.Drawing.Size(200, 17)
        Me.chkUnusedStammN.TabIndex = 0
        Me.chkUnusedStammN.Text = "Liste nicht verwendete Stammnamen"
        Me.chkUnusedStammN.UseVisualStyleBackColor = True
        '
        'cmdLadeStammN
        '
        Me.cmdLadeStammN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLadeStammN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLadeStammN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLadeStammN.Image = CType(resources.GetObject("cmdLadeStammN.Image"), System.Drawing.Image)
        Me.cmdLadeStammN.Location = New System.Drawing.Point(484, 14)
        Me.cmdLadeStammN.Name = "cmdLadeStammN"
        Me.cmdLadeStammN.Size = New System.Drawing.Size(23, 24)
        Me.cmdLadeStammN.TabIndex = 0
        '
        'cmdEditStammN
        '
        Me.cmdEditStammN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditStammN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditStammN.Location = New System.Drawing.Point(516, 14)
        Me.cmdEditStammN.Name = "cmdEditStammN"
        Me.cmdEditStammN.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditStammN.TabIndex = 8
        Me.cmdEditStammN.Text = "Edit"
        Me.cmdEditStammN.UseVisualStyleBackColor = True
        '
        'chkNotFndIndiStN
        '
        Me.chkNotFndIndiStN.AutoSize = True
        Me.chkNotFndIndiStN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNotFndIndiStN.Location = New System.Drawing.Point(386, 59)
        Me.chkNotFndIndiStN.Name = "chkNotFndIndiStN"
        Me.chkNotFndIndiStN.Size = New System.Drawing.Size(170, 17)
        Me.chkNotFndIndiStN.TabIndex = 0
        Me.chkNotFndIndiStN.Text = "Liste nicht gefundene INDI Ids"
        Me.chkNotFndIndiStN.UseVisualStyleBackColor = True
        '
        'grpOptionStdTag
        '
        Me.grpOptionStdTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOptionStdTag.Controls.Add(Me.lblSupN)
        Me.grpOptionStdTag.Controls.Add(Me.txtRefDateiS)
        Me.grpOptionStdTag.Controls.Add(Me.txtSupN)
        Me.grpOptionStdTag.Controls.Add(Me.chkNoNOS)
        Me.grpOptionStdTag.Controls.Add(Me.chkSupN)
        Me.grpOptionStdTag.Controls.Add(Me.chkErrRefS)
        Me.grpOptionStdTag.Controls.Add(Me.cmdRefLadeS)
        Me.grpOptionStdTag.Controls.Add(Me.cmdEditRefS)
        Me.grpOptionStdTag.Controls.Add(Me.chkNoRefS)
        Me.grpOptionStdTag.Enabled = False
        Me.grpOptionStdTag.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptionStdTag.Location = New System.Drawing.Point(12, 12)
        Me.grpOptionStdTag.Name = "grpOptionStdTag"
        Me.grpOptionStdTag.Size = New System.Drawing.Size(560, 108)
        Me.grpOptionStdTag.TabIndex = 64
        Me.grpOptionStdTag.TabStop = False
        Me.grpOptionStdTag.Text = "Auswahl der Referenzdatei + Optionen für Standard Tags"
        '
        'lblSupN
        '
        Me.lblSupN.AutoSize = True
        Me.lblSupN.Enabled = False
        Me.lblSupN.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSupN.Location = New System.Drawing.Point(167, 61)
        Me.lblSupN.Name = "lblSupN"
        Me.lblSupN.Size = New System.Drawing.Size(186, 12)
        Me.lblSupN.TabIndex = 67
        Me.lblSupN.Text = "wie in ged-Datei + mehrere durch "";"" getrennt"
        '
        'txtRefDateiS
        '
        Me.txtRefDateiS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefDateiS.Location = New System.Drawing.Point(12, 15)
        Me.txtRefDateiS.Name = "txtRefDateiS"
        Me.txtRefDateiS.ReadOnly = True
        Me.txtRefDateiS.Size = New System.Drawing.Size(462, 20)
        Me.txtRefDateiS.TabIndex = 3
        Me.txtRefDateiS.TabStop = False
        Me.txtRefDateiS.WordWrap = False
        '
        'txtSupN
        '
        Me.txtSupN.Enabled = False
        Me.txtSupN.Location = New System.Drawing.Point(32, 76)
        Me.txtSupN.Name = "txtSupN"
        Me.txtSupN.Size = New System.Drawing.Size(400, 20)
        Me.txtSupN.TabIndex = 66
        '
        'chkNoNOS
        '
        Me.chkNoNOS.AutoSize = True
        Me.chkNoNOS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoNOS.Location = New System.Drawing.Point(394, 41)
        Me.chkNoNOS.Name = "chkNoNOS"
        Me.chkNoNOS.Size = New System.Drawing.Size(156, 17)
        Me.chkNoNOS.TabIndex = 10
        Me.chkNoNOS.Text = "Liste INDI ohne Ref-Eintrag"
        Me.chkNoNOS.UseVisualStyleBackColor = True
        '
        'chkSupN
        '
        Me.chkSupN.AutoSize = True
        Me.chkSupN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupN.Location = New System.Drawing.Point(12, 59)
        Me.chkSupN.Name = "chkSupN"
        Me.chkSupN.Size = New System.Drawing.Size(149, 17)
        Me.chkSupN.TabIndex = 9
        Me.chkSupN.Text = "Unterdrücke NAME Texte"
        Me.chkSupN.UseVisualStyleBackColor = True
        '
        'chkErrRefS
        '
        Me.chkErrRefS.AutoSize = True
        Me.chkErrRefS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrRefS.Location = New System.Drawing.Point(12, 41)
        Me.chkErrRefS.Name = "chkErrRefS"
        Me.chkErrRefS.Size = New System.Drawing.Size(139, 17)
        Me.chkErrRefS.TabIndex = 0
        Me.chkErrRefS.Text = "Liste Fehler in Ref-Datei"
        Me.chkErrRefS.UseVisualStyleBackColor = True
        '
        'cmdRefLadeS
        '
        Me.cmdRefLadeS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefLadeS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRefLadeS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefLadeS.Image = CType(resources.GetObject("cmdRefLadeS.Image"), System.Drawing.Image)
        Me.cmdRefLadeS.Location = New System.Drawing.Point(484, 14)
        Me.cmdRefLadeS.Name = "cmdRefLadeS"
        Me.cmdRefLadeS.Size = New System.Drawing.Size(23, 24)
        Me.cmdRefLadeS.TabIndex = 0
        '
        'cmdEditRefS
        '
        Me.cmdEditRefS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditRefS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditRefS.Location = New System.Drawing.Point(516, 14)
        Me.cmdEditRefS.Name = "cmdEditRefS"
        Me.cmdEditRefS.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditRefS.TabIndex = 8
        Me.cmdEditRefS.Text = "Edit"
        Me.cmdEditRefS.UseVisualStyleBackColor = True
        '
        'chkNoRefS
        '
        Me.chkNoRefS.AutoSize = True
        Me.chkNoRefS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoRefS.Location = New System.Drawing.Point(182, 41)
        Me.chkNoRefS.Name = "chkNoRefS"
        Me.chkNoRefS.Size = New System.Drawing.Size(175, 17)
        Me.chkNoRefS.TabIndex = 0
        Me.chkNoRefS.Text = "Liste nicht verwendete Einträge"
        Me.chkNoRefS.UseVisualStyleBackColor = True
        '
        'tabRef2
        '
        Me.tabRef2.BackColor = System.Drawing.SystemColors.Control
        Me.tabRef2.Controls.Add(Me.grpObje)
        Me.tabRef2.Location = New System.Drawing.Point(4, 22)
        Me.tabRef2.Name = "tabRef2"
        Me.tabRef2.Size = New System.Drawing.Size(584, 246)
        Me.tabRef2.TabIndex = 6
        Me.tabRef2.Text = "Ref-Dateien + Optionen (2)"
        '
        'grpObje
        '
        Me.grpObje.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpObje.Controls.Add(Me.chkNoObje)
        Me.grpObje.Controls.Add(Me.txtMedienVerz)
        Me.grpObje.Controls.Add(Me.lblMedienVerz)
        Me.grpObje.Controls.Add(Me.txtRefObje)
        Me.grpObje.Controls.Add(Me.cmdMedienVerz)
        Me.grpObje.Controls.Add(Me.cmdLoeMedVerz)
        Me.grpObje.Controls.Add(Me.chkNotFndObje)
        Me.grpObje.Controls.Add(Me.chkNoRefO)
        Me.grpObje.Controls.Add(Me.chkErrRefObje)
        Me.grpObje.Controls.Add(Me.cmdLadeObje)
        Me.grpObje.Controls.Add(Me.cmdEditObje)
        Me.grpObje.Controls.Add(Me.chkIncompObje)
        Me.grpObje.Enabled = False
        Me.grpObje.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpObje.Location = New System.Drawing.Point(12, 12)
        Me.grpObje.Name = "grpObje"
        Me.grpObje.Size = New System.Drawing.Size(560, 128)
        Me.grpObje.TabIndex = 65
        Me.grpObje.TabStop = False
        Me.grpObje.Text = "Auswahl der Referenzdatei + Optionen für OBJE Mediendateien"
        '
        'chkNoObje
        '
        Me.chkNoObje.AutoSize = True
        Me.chkNoObje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoObje.Location = New System.Drawing.Point(384, 42)
        Me.chkNoObje.Name = "chkNoObje"
        Me.chkNoObje.Size = New System.Drawing.Size(156, 17)
        Me.chkNoObje.TabIndex = 70
        Me.chkNoObje.Text = "Liste INDI ohne Ref-Eintrag"
        Me.chkNoObje.UseVisualStyleBackColor = True
        '
        'txtMedienVerz
        '
        Me.txtMedienVerz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMedienVerz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMedienVerz.Location = New System.Drawing.Point(32, 96)
        Me.txtMedienVerz.Name = "txtMedienVerz"
        Me.txtMedienVerz.ReadOnly = True
        Me.txtMedienVerz.Size = New System.Drawing.Size(444, 20)
        Me.txtMedienVerz.TabIndex = 68
        Me.txtMedienVerz.TabStop = False
        Me.txtMedienVerz.WordWrap = False
        '
        'lblMedienVerz
        '
        Me.lblMedienVerz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMedienVerz.AutoSize = True
        Me.lblMedienVerz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedienVerz.Location = New System.Drawing.Point(12, 80)
        Me.lblMedienVerz.Name = "lblMedienVerz"
        Me.lblMedienVerz.Size = New System.Drawing.Size(226, 13)
        Me.lblMedienVerz.TabIndex = 69
        Me.lblMedienVerz.Text = "Basisverzeichnis für Medien ohne Pfadangabe"
        Me.lblMedienVerz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefObje
        '
        Me.txtRefObje.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefObje.Location = New System.Drawing.Point(12, 15)
        Me.txtRefObje.Name = "txtRefObje"
        Me.txtRefObje.ReadOnly = True
        Me.txtRefObje.Size = New System.Drawing.Size(462, 20)
        Me.txtRefObje.TabIndex = 3
        Me.txtRefObje.TabStop = False
        Me.txtRefObje.WordWrap = False
        '
        'cmdMedienVerz
        '
        Me.cmdMedienVerz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMedienVerz.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMedienVerz.Image = CType(resources.GetObject("cmdMedienVerz.Image"), System.Drawing.Image)
        Me.cmdMedienVerz.Location = New System.Drawing.Point(486, 93)
        Me.cmdMedienVerz.Name = "cmdMedienVerz"
        Me.cmdMedienVerz.Size = New System.Drawing.Size(23, 24)
        Me.cmdMedienVerz.TabIndex = 66
        '
        'cmdLoeMedVerz
        '
        Me.cmdLoeMedVerz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeMedVerz.Image = CType(resources.GetObject("cmdLoeMedVerz.Image"), System.Drawing.Image)
        Me.cmdLoeMedVerz.Location = New System.Drawing.Point(516, 95)
        Me.cmdLoeMedVerz.Name = "cmdLoeMedVerz"
        Me.cmdLoeMedVerz.Size = New System.Drawing.Size(16, 20)
        Me.cmdLoeMedVerz.TabIndex = 67
        '
        'chkNotFndObje
        '
        Me.chkNotFndObje.AutoSize = True
        Me.chkNotFndObje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNotFndObje.Location = New System.Drawing.Point(183, 60)
        Me.chkNotFndObje.Name = "chkNotFndObje"
        Me.chkNotFndObje.Size = New System.Drawing.Size(168, 17)
        Me.chkNotFndObje.TabIndex = 10
        Me.chkNotFndObje.Text = "Liste nicht gefundene Dateien"
        Me.chkNotFndObje.UseVisualStyleBackColor = True
        '
        'chkNoRefO
        '
        Me.chkNoRefO.AutoSize = True
        Me.chkNoRefO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoRefO.Location = New System.Drawing.Point(384, 60)
        Me.chkNoRefO.Name = "chkNoRefO"
        Me.chkNoRefO.Size = New System.Drawing.Size(170, 17)
        Me.chkNoRefO.TabIndex = 10
        Me.chkNoRefO.Text = "Liste nicht gefundene INDI Ids"
        Me.chkNoRefO.UseVisualStyleBackColor = True
        '
        'chkErrRefObje
        '
        Me.chkErrRefObje.AutoSize = True
        Me.chkErrRefObje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrRefObje.Location = New System.Drawing.Point(12, 42)
        Me.chkErrRefObje.Name = "chkErrRefObje"
        Me.chkErrRefObje.Size = New System.Drawing.Size(139, 17)
        Me.chkErrRefObje.TabIndex = 0
        Me.chkErrRefObje.Text = "Liste Fehler in Ref-Datei"
        Me.chkErrRefObje.UseVisualStyleBackColor = True
        '
        'cmdLadeObje
        '
        Me.cmdLadeObje.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLadeObje.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLadeObje.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLadeObje.Image = CType(resources.GetObject("cmdLadeObje.Image"), System.Drawing.Image)
        Me.cmdLadeObje.Location = New System.Drawing.Point(484, 14)
        Me.cmdLadeObje.Name = "cmdLadeObje"
        Me.cmdLadeObje.Size = New System.Drawing.Size(23, 24)
        Me.cmdLadeObje.TabIndex = 0
        '
        'cmdEditObje
        '
        Me.cmdEditObje.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditObje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditObje.Location = New System.Drawing.Point(516, 14)
        Me.cmdEditObje.Name = "cmdEditObje"
        Me.cmdEditObje.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditObje.TabIndex = 8
        Me.cmdEditObje.Text = "Edit"
        Me.cmdEditObje.UseVisualStyleBackColor = True
        '
        'chkIncompObje
        '
        Me.chkIncompObje.AutoSize = True
        Me.chkIncompObje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncompObje.Location = New System.Drawing.Point(183, 42)
        Me.chkIncompObje.Name = "chkIncompObje"
        Me.chkIncompObje.Size = New System.Drawing.Size(161, 17)
        Me.chkIncompObje.TabIndex = 0
        Me.chkIncompObje.Text = "Liste unvollständige Einträge"
        Me.chkIncompObje.UseVisualStyleBackColor = True
        '
        'tabExplGen
        '
        Me.tabExplGen.BackColor = System.Drawing.SystemColors.Control
        Me.tabExplGen.Controls.Add(Me.lblGenExpl24)
        Me.tabExplGen.Location = New System.Drawing.Point(4, 22)
        Me.tabExplGen.Name = "tabExplGen"
        Me.tabExplGen.Size = New System.Drawing.Size(584, 246)
        Me.tabExplGen.TabIndex = 4
        Me.tabExplGen.Text = " Erklärung "
        '
        'lblGenExpl24
        '
        Me.lblGenExpl24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGenExpl24.Location = New System.Drawing.Point(16, 16)
        Me.lblGenExpl24.Name = "lblGenExpl24"
        Me.lblGenExpl24.Size = New System.Drawing.Size(521, 36)
        Me.lblGenExpl24.TabIndex = 68
        Me.lblGenExpl24.Text = "Es erfolgt keine Prüfung der ged-Datei auf Struktur- oder Datenfehler! Hier helfe" & _
            "n die ""GSP Analyse- und Validier-Programme""."
        '
        'cmdNeu
        '
        Me.cmdNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNeu.Location = New System.Drawing.Point(73, 311)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(48, 24)
        Me.cmdNeu.TabIndex = 94
        Me.cmdNeu.Text = "&Neu"
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.Location = New System.Drawing.Point(132, 313)
        Me.cmdInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(34, 20)
        Me.cmdInfo.TabIndex = 95
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        Me.cmdInfo.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = iStep
        Me.ToolTip1.ReshowDelay = 80
        '
        'ToolTip2
        '
        Me.ToolTip2.AutomaticDelay = 400
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.InitialDelay = iStep
        Me.ToolTip2.ReshowDelay = 80
        '
        'cmdDiffMerge
        '
        Me.cmdDiffMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDiffMerge.Image = CType(resources.GetObject("cmdDiffMerge.Image"), System.Drawing.Image)
        Me.cmdDiffMerge.Location = New System.Drawing.Point(352, 313)
        Me.cmdDiffMerge.Name = "cmdDiffMerge"
        Me.cmdDiffMerge.Size = New System.Drawing.Size(20, 20)
        Me.cmdDiffMerge.TabIndex = 96
        Me.cmdDiffMerge.UseVisualStyleBackColor = True
        Me.cmdDiffMerge.Visible = False
        '
        'cmdWinMerge
        '
        Me.cmdWinMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdWinMerge.Image = CType(resources.GetObject("cmdWinMerge.Image"), System.Drawing.Image)
        Me.cmdWinMerge.Location = New System.Drawing.Point(374, 313)
        Me.cmdWinMerge.Name = "cmdWinMerge"
        Me.cmdWinMerge.Size = New System.Drawing.Size(20, 20)
        Me.cmdWinMerge.TabIndex = 97
        Me.cmdWinMerge.UseVisualStyleBackColor = True
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(22, 311)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 112
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitel.Location = New System.Drawing.Point(8, 6)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(600, 20)
        Me.lblTitel.TabIndex = 93
        Me.lblTitel.Text = "Zufügen zusätzlicher Daten zu INDI Datensätze"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmAddIndiTags
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 373)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.cmdDiffMerge)
        Me.Controls.Add(Me.cmdWinMerge)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.cmdEditLog)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblCopyR)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblVersion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(630, 412)
        Me.Name = "FrmAddIndiTags"
        Me.Text = "Map Dienste - AddIndiTags"
        Me.grpGedDatei.ResumeLayout(False)
        Me.grpGedDatei.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpGroup.ResumeLayout(False)
        Me.grpGroup.PerformLayout()
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        Me.tabRef1.ResumeLayout(False)
        Me.grpOptStammN.ResumeLayout(False)
        Me.grpOptStammN.PerformLayout()
        Me.grpOptionStdTag.ResumeLayout(False)
        Me.grpOptionStdTag.PerformLayout()
        Me.tabRef2.ResumeLayout(False)
        Me.grpObje.ResumeLayout(False)
        Me.grpObje.PerformLayout()
        Me.tabExplGen.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
