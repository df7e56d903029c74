Partial Class frmGedShow
	Inherits System.Windows.Forms.Form

	'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGedShow))
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpOut = New System.Windows.Forms.GroupBox()
        Me.cmdHead = New System.Windows.Forms.Button()
        Me.lstRec = New System.Windows.Forms.ListBox()
        Me.lblRec = New System.Windows.Forms.Label()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.cmdRepo = New System.Windows.Forms.Button()
        Me.cmdNote = New System.Windows.Forms.Button()
        Me.cmdObje = New System.Windows.Forms.Button()
        Me.cmdLoc = New System.Windows.Forms.Button()
        Me.cmdSour = New System.Windows.Forms.Button()
        Me.cmdIndi = New System.Windows.Forms.Button()
        Me.cmdFam = New System.Windows.Forms.Button()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.grpGedDatei = New System.Windows.Forms.GroupBox()
        Me.cmdEditGed = New System.Windows.Forms.Button()
        Me.txtGedDatei = New System.Windows.Forms.TextBox()
        Me.cmdGedLade = New System.Windows.Forms.Button()
        Me.tabOptions = New System.Windows.Forms.TabPage()
        Me.grpGeneral = New System.Windows.Forms.GroupBox()
        Me.lblFontVal = New System.Windows.Forms.Label()
        Me.lblFontXmp = New System.Windows.Forms.Label()
        Me.chkNameAdd = New System.Windows.Forms.CheckBox()
        Me.cmdDecFont = New System.Windows.Forms.Button()
        Me.cmdIncFont = New System.Windows.Forms.Button()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.grpOptScreens = New System.Windows.Forms.GroupBox()
        Me.chkColor = New System.Windows.Forms.CheckBox()
        Me.lblOptUse = New System.Windows.Forms.Label()
        Me.nupUse = New System.Windows.Forms.NumericUpDown()
        Me.lblOptRec = New System.Windows.Forms.Label()
        Me.nupRec = New System.Windows.Forms.NumericUpDown()
        Me.grpOptMain = New System.Windows.Forms.GroupBox()
        Me.chkTimeDate = New System.Windows.Forms.CheckBox()
        Me.chkTrim = New System.Windows.Forms.CheckBox()
        Me.chkTimeAdd = New System.Windows.Forms.CheckBox()
        Me.tabColor = New System.Windows.Forms.TabPage()
        Me.grpTagCol = New System.Windows.Forms.GroupBox()
        Me.chkTagColSW = New System.Windows.Forms.CheckBox()
        Me.txtColTB4 = New System.Windows.Forms.TextBox()
        Me.txtColTB3 = New System.Windows.Forms.TextBox()
        Me.cmdDelTagCol = New System.Windows.Forms.Button()
        Me.txtColTB2 = New System.Windows.Forms.TextBox()
        Me.txtColTB1 = New System.Windows.Forms.TextBox()
        Me.lblTagCol = New System.Windows.Forms.Label()
        Me.cmdColB1 = New System.Windows.Forms.Button()
        Me.cmdColT1 = New System.Windows.Forms.Button()
        Me.lblColB1 = New System.Windows.Forms.Label()
        Me.lblColB2 = New System.Windows.Forms.Label()
        Me.lblColT1 = New System.Windows.Forms.Label()
        Me.lblColT2 = New System.Windows.Forms.Label()
        Me.cmdColB4 = New System.Windows.Forms.Button()
        Me.cmdColB3 = New System.Windows.Forms.Button()
        Me.cmdColT4 = New System.Windows.Forms.Button()
        Me.lblColB4 = New System.Windows.Forms.Label()
        Me.cmdColT3 = New System.Windows.Forms.Button()
        Me.lblColB3 = New System.Windows.Forms.Label()
        Me.lblColT4 = New System.Windows.Forms.Label()
        Me.cmdColB2 = New System.Windows.Forms.Button()
        Me.lblColT3 = New System.Windows.Forms.Label()
        Me.cmdColT2 = New System.Windows.Forms.Button()
        Me.grpColBg = New System.Windows.Forms.GroupBox()
        Me.cmdNewBc = New System.Windows.Forms.Button()
        Me.lblColorBg = New System.Windows.Forms.Label()
        Me.lblBgCol6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBg6 = New System.Windows.Forms.Label()
        Me.cmdColBg1 = New System.Windows.Forms.Button()
        Me.lblBgCol5 = New System.Windows.Forms.Label()
        Me.cmdColBg3 = New System.Windows.Forms.Button()
        Me.lblBg5 = New System.Windows.Forms.Label()
        Me.cmdColBg5 = New System.Windows.Forms.Button()
        Me.lblBgCol4 = New System.Windows.Forms.Label()
        Me.cmdColBg2 = New System.Windows.Forms.Button()
        Me.lblBg4 = New System.Windows.Forms.Label()
        Me.cmdColBg4 = New System.Windows.Forms.Button()
        Me.lblBgCol3 = New System.Windows.Forms.Label()
        Me.cmdColBg6 = New System.Windows.Forms.Button()
        Me.lblBg3 = New System.Windows.Forms.Label()
        Me.lblBg1 = New System.Windows.Forms.Label()
        Me.lblBgCol2 = New System.Windows.Forms.Label()
        Me.lblBgCol1 = New System.Windows.Forms.Label()
        Me.lblBg2 = New System.Windows.Forms.Label()
        Me.grpColText = New System.Windows.Forms.GroupBox()
        Me.cmdColFg12 = New System.Windows.Forms.Button()
        Me.cmdNewFc = New System.Windows.Forms.Button()
        Me.lblFgCol12 = New System.Windows.Forms.Label()
        Me.lblFgCol11 = New System.Windows.Forms.Label()
        Me.lblFg12 = New System.Windows.Forms.Label()
        Me.lblFg11 = New System.Windows.Forms.Label()
        Me.lblFgCol10 = New System.Windows.Forms.Label()
        Me.lblFg10 = New System.Windows.Forms.Label()
        Me.cmdColFg11 = New System.Windows.Forms.Button()
        Me.lblFgCol9 = New System.Windows.Forms.Label()
        Me.lblFg9 = New System.Windows.Forms.Label()
        Me.cmdColFg5 = New System.Windows.Forms.Button()
        Me.lblFgCol8 = New System.Windows.Forms.Label()
        Me.lblFg8 = New System.Windows.Forms.Label()
        Me.cmdColFg9 = New System.Windows.Forms.Button()
        Me.lblFgCol7 = New System.Windows.Forms.Label()
        Me.lblFg7 = New System.Windows.Forms.Label()
        Me.cmdColFg2 = New System.Windows.Forms.Button()
        Me.lblFgCol6 = New System.Windows.Forms.Label()
        Me.lblFg6 = New System.Windows.Forms.Label()
        Me.cmdColFg7 = New System.Windows.Forms.Button()
        Me.cmdColFg3 = New System.Windows.Forms.Button()
        Me.cmdColFg4 = New System.Windows.Forms.Button()
        Me.lblFgCol5 = New System.Windows.Forms.Label()
        Me.lblFg5 = New System.Windows.Forms.Label()
        Me.lblFgCol4 = New System.Windows.Forms.Label()
        Me.lblFg4 = New System.Windows.Forms.Label()
        Me.lblFgCol3 = New System.Windows.Forms.Label()
        Me.lblFg3 = New System.Windows.Forms.Label()
        Me.lblFgCol2 = New System.Windows.Forms.Label()
        Me.lblFg2 = New System.Windows.Forms.Label()
        Me.lblFgCol1 = New System.Windows.Forms.Label()
        Me.lblFg1 = New System.Windows.Forms.Label()
        Me.lblColorFg = New System.Windows.Forms.Label()
        Me.cmdColFg1 = New System.Windows.Forms.Button()
        Me.cmdColFg6 = New System.Windows.Forms.Button()
        Me.cmdColFg10 = New System.Windows.Forms.Button()
        Me.cmdColFg8 = New System.Windows.Forms.Button()
        Me.grpColor = New System.Windows.Forms.GroupBox()
        Me.lblColExpl = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cmbColor = New System.Windows.Forms.ComboBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssLabelB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lblCopyR = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.fileLade = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.prbMain = New System.Windows.Forms.ProgressBar()
        Me.cmdSort = New System.Windows.Forms.Button()
        Me.cmdSuch = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.pnlMain3 = New System.Windows.Forms.Panel()
        Me.cmdFile = New System.Windows.Forms.Button()
        Me.cmdGo = New System.Windows.Forms.Button()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.tabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpOut.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.grpGedDatei.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.grpGeneral.SuspendLayout()
        Me.grpOptScreens.SuspendLayout()
        CType(Me.nupUse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupRec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptMain.SuspendLayout()
        Me.tabColor.SuspendLayout()
        Me.grpTagCol.SuspendLayout()
        Me.grpColBg.SuspendLayout()
        Me.grpColText.SuspendLayout()
        Me.grpColor.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlMain3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.Location = New System.Drawing.Point(137, 522)
        Me.cmdInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(34, 20)
        Me.cmdInfo.TabIndex = 3
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'cmdNeu
        '
        Me.cmdNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNeu.Location = New System.Drawing.Point(81, 520)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(48, 24)
        Me.cmdNeu.TabIndex = 2
        Me.cmdNeu.Text = "&Neu"
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitel.Location = New System.Drawing.Point(8, 3)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(630, 20)
        Me.lblTitel.TabIndex = 103
        Me.lblTitel.Text = "Anzeigen Datensätze der ged-Datei"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabBase)
        Me.tabMain.Controls.Add(Me.tabOptions)
        Me.tabMain.Controls.Add(Me.tabColor)
        Me.tabMain.Location = New System.Drawing.Point(12, 27)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(622, 484)
        Me.tabMain.TabIndex = 102
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpOut)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Controls.Add(Me.grpGedDatei)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(614, 458)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = " Basisdaten "
        '
        'grpOut
        '
        Me.grpOut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOut.Controls.Add(Me.cmdHead)
        Me.grpOut.Controls.Add(Me.lstRec)
        Me.grpOut.Controls.Add(Me.lblRec)
        Me.grpOut.Controls.Add(Me.pnlButton)
        Me.grpOut.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOut.Location = New System.Drawing.Point(12, 76)
        Me.grpOut.Name = "grpOut"
        Me.grpOut.Size = New System.Drawing.Size(590, 372)
        Me.grpOut.TabIndex = 67
        Me.grpOut.TabStop = False
        Me.grpOut.Text = "Datenausgabe"
        '
        'cmdHead
        '
        Me.cmdHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHead.Location = New System.Drawing.Point(375, 11)
        Me.cmdHead.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdHead.Name = "cmdHead"
        Me.cmdHead.Size = New System.Drawing.Size(45, 20)
        Me.cmdHead.TabIndex = 63
        Me.cmdHead.Text = "HEAD"
        '
        'lstRec
        '
        Me.lstRec.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRec.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRec.FormattingEnabled = True
        Me.lstRec.HorizontalScrollbar = True
        Me.lstRec.ItemHeight = bGo
        Me.lstRec.Location = New System.Drawing.Point(12, 31)
        Me.lstRec.Name = "lstRec"
        Me.lstRec.Size = New System.Drawing.Size(566, 319)
        Me.lstRec.TabIndex = 0
        '
        'lblRec
        '
        Me.lblRec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRec.AutoSize = True
        Me.lblRec.Location = New System.Drawing.Point(12, 354)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(22, 13)
        Me.lblRec.TabIndex = 58
        Me.lblRec.Text = "xxx"
        '
        'pnlButton
        '
        Me.pnlButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButton.Controls.Add(Me.cmdRepo)
        Me.pnlButton.Controls.Add(Me.cmdNote)
        Me.pnlButton.Controls.Add(Me.cmdObje)
        Me.pnlButton.Controls.Add(Me.cmdLoc)
        Me.pnlButton.Controls.Add(Me.cmdSour)
        Me.pnlButton.Controls.Add(Me.cmdIndi)
        Me.pnlButton.Controls.Add(Me.cmdFam)
        Me.pnlButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButton.Location = New System.Drawing.Point(435, 11)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(142, 20)
        Me.pnlButton.TabIndex = 57
        '
        'cmdRepo
        '
        Me.cmdRepo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRepo.Location = New System.Drawing.Point(122, 0)
        Me.cmdRepo.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdRepo.Name = "cmdRepo"
        Me.cmdRepo.Size = New System.Drawing.Size(20, 20)
        Me.cmdRepo.TabIndex = 63
        Me.cmdRepo.Text = "R"
        '
        'cmdNote
        '
        Me.cmdNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNote.Location = New System.Drawing.Point(42, 0)
        Me.cmdNote.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdNote.Name = "cmdNote"
        Me.cmdNote.Size = New System.Drawing.Size(20, 20)
        Me.cmdNote.TabIndex = 62
        Me.cmdNote.Text = "N"
        '
        'cmdObje
        '
        Me.cmdObje.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdObje.Location = New System.Drawing.Point(82, 0)
        Me.cmdObje.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdObje.Name = "cmdObje"
        Me.cmdObje.Size = New System.Drawing.Size(20, 20)
        Me.cmdObje.TabIndex = 61
        Me.cmdObje.Text = "O"
        '
        'cmdLoc
        '
        Me.cmdLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoc.Location = New System.Drawing.Point(102, 0)
        Me.cmdLoc.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdLoc.Name = "cmdLoc"
        Me.cmdLoc.Size = New System.Drawing.Size(20, 20)
        Me.cmdLoc.TabIndex = 60
        Me.cmdLoc.Text = "L"
        '
        'cmdSour
        '
        Me.cmdSour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSour.Location = New System.Drawing.Point(62, 0)
        Me.cmdSour.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdSour.Name = "cmdSour"
        Me.cmdSour.Size = New System.Drawing.Size(20, 20)
        Me.cmdSour.TabIndex = 59
        Me.cmdSour.Text = "S"
        '
        'cmdIndi
        '
        Me.cmdIndi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIndi.Location = New System.Drawing.Point(2, 0)
        Me.cmdIndi.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdIndi.Name = "cmdIndi"
        Me.cmdIndi.Size = New System.Drawing.Size(20, 20)
        Me.cmdIndi.TabIndex = 58
        Me.cmdIndi.Text = "I"
        '
        'cmdFam
        '
        Me.cmdFam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFam.Location = New System.Drawing.Point(22, 0)
        Me.cmdFam.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.cmdFam.Name = "cmdFam"
        Me.cmdFam.Size = New System.Drawing.Size(20, 20)
        Me.cmdFam.TabIndex = 53
        Me.cmdFam.Text = "F"
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(12, 8)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(550, 13)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = "Programm liest die Datensätze der ged-Datei und ermöglicht die Darstellung in jew" & _
    "eils separate permanente Fenster."
        '
        'grpGedDatei
        '
        Me.grpGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGedDatei.Controls.Add(Me.cmdEditGed)
        Me.grpGedDatei.Controls.Add(Me.txtGedDatei)
        Me.grpGedDatei.Controls.Add(Me.cmdGedLade)
        Me.grpGedDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGedDatei.Location = New System.Drawing.Point(12, 24)
        Me.grpGedDatei.Name = "grpGedDatei"
        Me.grpGedDatei.Size = New System.Drawing.Size(590, 50)
        Me.grpGedDatei.TabIndex = 11
        Me.grpGedDatei.TabStop = False
        Me.grpGedDatei.Text = "Verarbeite ged-Datei"
        '
        'cmdEditGed
        '
        Me.cmdEditGed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditGed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditGed.Location = New System.Drawing.Point(546, 16)
        Me.cmdEditGed.Name = "cmdEditGed"
        Me.cmdEditGed.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditGed.TabIndex = 1
        Me.cmdEditGed.Text = "Edit"
        Me.cmdEditGed.UseVisualStyleBackColor = True
        '
        'txtGedDatei
        '
        Me.txtGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGedDatei.Location = New System.Drawing.Point(12, 18)
        Me.txtGedDatei.Name = "txtGedDatei"
        Me.txtGedDatei.ReadOnly = True
        Me.txtGedDatei.Size = New System.Drawing.Size(492, 20)
        Me.txtGedDatei.TabIndex = 70
        Me.txtGedDatei.TabStop = False
        Me.txtGedDatei.WordWrap = False
        '
        'cmdGedLade
        '
        Me.cmdGedLade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGedLade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGedLade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGedLade.Image = CType(resources.GetObject("cmdGedLade.Image"), System.Drawing.Image)
        Me.cmdGedLade.Location = New System.Drawing.Point(514, 16)
        Me.cmdGedLade.Name = "cmdGedLade"
        Me.cmdGedLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdGedLade.TabIndex = 0
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tabOptions.Controls.Add(Me.grpGeneral)
        Me.tabOptions.Controls.Add(Me.grpOptScreens)
        Me.tabOptions.Controls.Add(Me.grpOptMain)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(614, 450)
        Me.tabOptions.TabIndex = 5
        Me.tabOptions.Text = " Optionen "
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.lblFontVal)
        Me.grpGeneral.Controls.Add(Me.lblFontXmp)
        Me.grpGeneral.Controls.Add(Me.chkNameAdd)
        Me.grpGeneral.Controls.Add(Me.cmdDecFont)
        Me.grpGeneral.Controls.Add(Me.cmdIncFont)
        Me.grpGeneral.Controls.Add(Me.lblFont)
        Me.grpGeneral.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGeneral.Location = New System.Drawing.Point(12, 10)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(288, 82)
        Me.grpGeneral.TabIndex = 0
        Me.grpGeneral.TabStop = False
        Me.grpGeneral.Text = "Optionen - Generell"
        '
        'lblFontVal
        '
        Me.lblFontVal.AutoSize = True
        Me.lblFontVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFontVal.Location = New System.Drawing.Point(69, 35)
        Me.lblFontVal.Name = "lblFontVal"
        Me.lblFontVal.Size = New System.Drawing.Size(13, 13)
        Me.lblFontVal.TabIndex = 114
        Me.lblFontVal.Text = "9"
        '
        'lblFontXmp
        '
        Me.lblFontXmp.AutoSize = True
        Me.lblFontXmp.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontXmp.ForeColor = System.Drawing.Color.Gray
        Me.lblFontXmp.Location = New System.Drawing.Point(102, 35)
        Me.lblFontXmp.Name = "lblFontXmp"
        Me.lblFontXmp.Size = New System.Drawing.Size(147, bGo)
        Me.lblFontXmp.TabIndex = 113
        Me.lblFontXmp.Text = "ABCDE abcde 01234 _@"
        '
        'chkNameAdd
        '
        Me.chkNameAdd.AutoSize = True
        Me.chkNameAdd.Checked = True
        Me.chkNameAdd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNameAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNameAdd.Location = New System.Drawing.Point(14, 59)
        Me.chkNameAdd.Name = "chkNameAdd"
        Me.chkNameAdd.Size = New System.Drawing.Size(54, 17)
        Me.chkNameAdd.TabIndex = 113
        Me.chkNameAdd.Text = "Name"
        Me.chkNameAdd.UseVisualStyleBackColor = True
        '
        'cmdDecFont
        '
        Me.cmdDecFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDecFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDecFont.Location = New System.Drawing.Point(20, 31)
        Me.cmdDecFont.Name = "cmdDecFont"
        Me.cmdDecFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdDecFont.TabIndex = 111
        Me.cmdDecFont.Text = "-"
        '
        'cmdIncFont
        '
        Me.cmdIncFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIncFont.Location = New System.Drawing.Point(42, 31)
        Me.cmdIncFont.Name = "cmdIncFont"
        Me.cmdIncFont.Size = New System.Drawing.Size(20, 20)
        Me.cmdIncFont.TabIndex = 112
        Me.cmdIncFont.Text = "+"
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFont.Location = New System.Drawing.Point(10, 16)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(139, 13)
        Me.lblFont.TabIndex = 110
        Me.lblFont.Text = "Schriftgröße der Listenfelder"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpOptScreens
        '
        Me.grpOptScreens.Controls.Add(Me.chkColor)
        Me.grpOptScreens.Controls.Add(Me.lblOptUse)
        Me.grpOptScreens.Controls.Add(Me.nupUse)
        Me.grpOptScreens.Controls.Add(Me.lblOptRec)
        Me.grpOptScreens.Controls.Add(Me.nupRec)
        Me.grpOptScreens.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptScreens.Location = New System.Drawing.Point(12, 158)
        Me.grpOptScreens.Name = "grpOptScreens"
        Me.grpOptScreens.Size = New System.Drawing.Size(288, 92)
        Me.grpOptScreens.TabIndex = 0
        Me.grpOptScreens.TabStop = False
        Me.grpOptScreens.Text = "Optionen - Anzeigefenster"
        '
        'chkColor
        '
        Me.chkColor.AutoSize = True
        Me.chkColor.Checked = True
        Me.chkColor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkColor.Location = New System.Drawing.Point(14, 68)
        Me.chkColor.Name = "chkColor"
        Me.chkColor.Size = New System.Drawing.Size(53, 17)
        Me.chkColor.TabIndex = 115
        Me.chkColor.Text = "Farbe"
        Me.chkColor.UseVisualStyleBackColor = True
        '
        'lblOptUse
        '
        Me.lblOptUse.AutoSize = True
        Me.lblOptUse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptUse.Location = New System.Drawing.Point(58, 44)
        Me.lblOptUse.Name = "lblOptUse"
        Me.lblOptUse.Size = New System.Drawing.Size(178, 13)
        Me.lblOptUse.TabIndex = 1
        Me.lblOptUse.Text = "Fensterbreite Referenz in ... Anzeige"
        '
        'nupUse
        '
        Me.nupUse.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nupUse.Location = New System.Drawing.Point(14, 42)
        Me.nupUse.Maximum = New Decimal(New Integer() {800, 0, 0, 0})
        Me.nupUse.Minimum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nupUse.Name = "nupUse"
        Me.nupUse.Size = New System.Drawing.Size(40, 20)
        Me.nupUse.TabIndex = 0
        Me.nupUse.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'lblOptRec
        '
        Me.lblOptRec.AutoSize = True
        Me.lblOptRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptRec.Location = New System.Drawing.Point(58, 21)
        Me.lblOptRec.Name = "lblOptRec"
        Me.lblOptRec.Size = New System.Drawing.Size(160, 13)
        Me.lblOptRec.TabIndex = 1
        Me.lblOptRec.Text = "Fensterbreite Datensatz Anzeige"
        '
        'nupRec
        '
        Me.nupRec.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nupRec.Location = New System.Drawing.Point(14, 19)
        Me.nupRec.Maximum = New Decimal(New Integer() {800, 0, 0, 0})
        Me.nupRec.Minimum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nupRec.Name = "nupRec"
        Me.nupRec.Size = New System.Drawing.Size(40, 20)
        Me.nupRec.TabIndex = 0
        Me.nupRec.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'grpOptMain
        '
        Me.grpOptMain.Controls.Add(Me.chkTimeDate)
        Me.grpOptMain.Controls.Add(Me.chkTrim)
        Me.grpOptMain.Controls.Add(Me.chkTimeAdd)
        Me.grpOptMain.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptMain.Location = New System.Drawing.Point(12, 97)
        Me.grpOptMain.Name = "grpOptMain"
        Me.grpOptMain.Size = New System.Drawing.Size(288, 58)
        Me.grpOptMain.TabIndex = 0
        Me.grpOptMain.TabStop = False
        Me.grpOptMain.Text = "Optionen - Hauptfenster"
        '
        'chkTimeDate
        '
        Me.chkTimeDate.AutoSize = True
        Me.chkTimeDate.Enabled = False
        Me.chkTimeDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTimeDate.Location = New System.Drawing.Point(33, 34)
        Me.chkTimeDate.Name = "chkTimeDate"
        Me.chkTimeDate.Size = New System.Drawing.Size(79, 17)
        Me.chkTimeDate.TabIndex = 115
        Me.chkTimeDate.Text = "DATE Text"
        Me.chkTimeDate.UseVisualStyleBackColor = True
        '
        'chkTrim
        '
        Me.chkTrim.AutoSize = True
        Me.chkTrim.Checked = True
        Me.chkTrim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTrim.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrim.Location = New System.Drawing.Point(140, 16)
        Me.chkTrim.Name = "chkTrim"
        Me.chkTrim.Size = New System.Drawing.Size(46, 17)
        Me.chkTrim.TabIndex = 114
        Me.chkTrim.Text = "Trim"
        Me.chkTrim.UseVisualStyleBackColor = True
        '
        'chkTimeAdd
        '
        Me.chkTimeAdd.AutoSize = True
        Me.chkTimeAdd.Checked = True
        Me.chkTimeAdd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTimeAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTimeAdd.Location = New System.Drawing.Point(14, 16)
        Me.chkTimeAdd.Name = "chkTimeAdd"
        Me.chkTimeAdd.Size = New System.Drawing.Size(77, 17)
        Me.chkTimeAdd.TabIndex = 112
        Me.chkTimeAdd.Text = "Lebenszeit"
        Me.chkTimeAdd.UseVisualStyleBackColor = True
        '
        'tabColor
        '
        Me.tabColor.BackColor = System.Drawing.SystemColors.Control
        Me.tabColor.Controls.Add(Me.grpTagCol)
        Me.tabColor.Controls.Add(Me.grpColBg)
        Me.tabColor.Controls.Add(Me.grpColText)
        Me.tabColor.Controls.Add(Me.grpColor)
        Me.tabColor.Location = New System.Drawing.Point(4, 22)
        Me.tabColor.Name = "tabColor"
        Me.tabColor.Size = New System.Drawing.Size(614, 458)
        Me.tabColor.TabIndex = 6
        Me.tabColor.Text = " Farben "
        '
        'grpTagCol
        '
        Me.grpTagCol.Controls.Add(Me.chkTagColSW)
        Me.grpTagCol.Controls.Add(Me.txtColTB4)
        Me.grpTagCol.Controls.Add(Me.txtColTB3)
        Me.grpTagCol.Controls.Add(Me.cmdDelTagCol)
        Me.grpTagCol.Controls.Add(Me.txtColTB2)
        Me.grpTagCol.Controls.Add(Me.txtColTB1)
        Me.grpTagCol.Controls.Add(Me.lblTagCol)
        Me.grpTagCol.Controls.Add(Me.cmdColB1)
        Me.grpTagCol.Controls.Add(Me.cmdColT1)
        Me.grpTagCol.Controls.Add(Me.lblColB1)
        Me.grpTagCol.Controls.Add(Me.lblColB2)
        Me.grpTagCol.Controls.Add(Me.lblColT1)
        Me.grpTagCol.Controls.Add(Me.lblColT2)
        Me.grpTagCol.Controls.Add(Me.cmdColB4)
        Me.grpTagCol.Controls.Add(Me.cmdColB3)
        Me.grpTagCol.Controls.Add(Me.cmdColT4)
        Me.grpTagCol.Controls.Add(Me.lblColB4)
        Me.grpTagCol.Controls.Add(Me.cmdColT3)
        Me.grpTagCol.Controls.Add(Me.lblColB3)
        Me.grpTagCol.Controls.Add(Me.lblColT4)
        Me.grpTagCol.Controls.Add(Me.cmdColB2)
        Me.grpTagCol.Controls.Add(Me.lblColT3)
        Me.grpTagCol.Controls.Add(Me.cmdColT2)
        Me.grpTagCol.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpTagCol.Location = New System.Drawing.Point(12, 308)
        Me.grpTagCol.Name = "grpTagCol"
        Me.grpTagCol.Size = New System.Drawing.Size(591, 138)
        Me.grpTagCol.TabIndex = 7
        Me.grpTagCol.TabStop = False
        Me.grpTagCol.Text = "Individuelle Tag/Farben Kombination - ""Farbwahl"" oben"
        '
        'chkTagColSW
        '
        Me.chkTagColSW.AutoSize = True
        Me.chkTagColSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTagColSW.Location = New System.Drawing.Point(450, 42)
        Me.chkTagColSW.Name = "chkTagColSW"
        Me.chkTagColSW.Size = New System.Drawing.Size(133, 17)
        Me.chkTagColSW.TabIndex = 11
        Me.chkTagColSW.Text = "Rest in Schwarz/Weiß"
        Me.chkTagColSW.UseVisualStyleBackColor = True
        '
        'txtColTB4
        '
        Me.txtColTB4.Location = New System.Drawing.Point(81, 105)
        Me.txtColTB4.Name = "txtColTB4"
        Me.txtColTB4.Size = New System.Drawing.Size(130, 20)
        Me.txtColTB4.TabIndex = 10
        '
        'txtColTB3
        '
        Me.txtColTB3.Location = New System.Drawing.Point(81, 83)
        Me.txtColTB3.Name = "txtColTB3"
        Me.txtColTB3.Size = New System.Drawing.Size(130, 20)
        Me.txtColTB3.TabIndex = 10
        '
        'cmdDelTagCol
        '
        Me.cmdDelTagCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelTagCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelTagCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelTagCol.Location = New System.Drawing.Point(550, 110)
        Me.cmdDelTagCol.Name = "cmdDelTagCol"
        Me.cmdDelTagCol.Size = New System.Drawing.Size(34, 20)
        Me.cmdDelTagCol.TabIndex = 10
        Me.cmdDelTagCol.Text = "Neu"
        Me.cmdDelTagCol.UseVisualStyleBackColor = True
        '
        'txtColTB2
        '
        Me.txtColTB2.Location = New System.Drawing.Point(81, 61)
        Me.txtColTB2.Name = "txtColTB2"
        Me.txtColTB2.Size = New System.Drawing.Size(130, 20)
        Me.txtColTB2.TabIndex = 10
        '
        'txtColTB1
        '
        Me.txtColTB1.Location = New System.Drawing.Point(81, 39)
        Me.txtColTB1.Name = "txtColTB1"
        Me.txtColTB1.Size = New System.Drawing.Size(130, 20)
        Me.txtColTB1.TabIndex = 10
        Me.txtColTB1.Text = "MAP LATI LONG _GOV"
        '
        'lblTagCol
        '
        Me.lblTagCol.AutoSize = True
        Me.lblTagCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagCol.Location = New System.Drawing.Point(8, 18)
        Me.lblTagCol.Name = "lblTagCol"
        Me.lblTagCol.Size = New System.Drawing.Size(511, 13)
        Me.lblTagCol.TabIndex = 2
        Me.lblTagCol.Text = "Eingabe der gewünschten Tag Namen, mehrere durch "" "" getrennt. Farbzuordnung: T=Te" & _
    "xt H=Hintergrund"
        '
        'cmdColB1
        '
        Me.cmdColB1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColB1.Location = New System.Drawing.Point(45, 38)
        Me.cmdColB1.Name = "cmdColB1"
        Me.cmdColB1.Size = New System.Drawing.Size(30, 21)
        Me.cmdColB1.TabIndex = 3
        Me.cmdColB1.Text = "H1"
        Me.cmdColB1.UseVisualStyleBackColor = False
        '
        'cmdColT1
        '
        Me.cmdColT1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColT1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColT1.Location = New System.Drawing.Point(12, 38)
        Me.cmdColT1.Name = "cmdColT1"
        Me.cmdColT1.Size = New System.Drawing.Size(30, 21)
        Me.cmdColT1.TabIndex = 3
        Me.cmdColT1.Text = "T1"
        Me.cmdColT1.UseVisualStyleBackColor = False
        '
        'lblColB1
        '
        Me.lblColB1.AutoSize = True
        Me.lblColB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColB1.Location = New System.Drawing.Point(318, 42)
        Me.lblColB1.Name = "lblColB1"
        Me.lblColB1.Size = New System.Drawing.Size(72, 13)
        Me.lblColB1.TabIndex = 9
        Me.lblColB1.Text = "DeepSkyBlue"
        '
        'lblColB2
        '
        Me.lblColB2.AutoSize = True
        Me.lblColB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColB2.Location = New System.Drawing.Point(318, 64)
        Me.lblColB2.Name = "lblColB2"
        Me.lblColB2.Size = New System.Drawing.Size(78, 13)
        Me.lblColB2.TabIndex = 8
        Me.lblColB2.Text = "LavenderBlush"
        '
        'lblColT1
        '
        Me.lblColT1.AutoSize = True
        Me.lblColT1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColT1.Location = New System.Drawing.Point(214, 42)
        Me.lblColT1.Name = "lblColT1"
        Me.lblColT1.Size = New System.Drawing.Size(72, 13)
        Me.lblColT1.TabIndex = 9
        Me.lblColT1.Text = "DeepSkyBlue"
        '
        'lblColT2
        '
        Me.lblColT2.AutoSize = True
        Me.lblColT2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColT2.Location = New System.Drawing.Point(214, 64)
        Me.lblColT2.Name = "lblColT2"
        Me.lblColT2.Size = New System.Drawing.Size(78, 13)
        Me.lblColT2.TabIndex = 8
        Me.lblColT2.Text = "LavenderBlush"
        '
        'cmdColB4
        '
        Me.cmdColB4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColB4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColB4.Location = New System.Drawing.Point(45, 104)
        Me.cmdColB4.Name = "cmdColB4"
        Me.cmdColB4.Size = New System.Drawing.Size(30, 21)
        Me.cmdColB4.TabIndex = 3
        Me.cmdColB4.Text = "H4"
        Me.cmdColB4.UseVisualStyleBackColor = False
        '
        'cmdColB3
        '
        Me.cmdColB3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColB3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColB3.Location = New System.Drawing.Point(45, 82)
        Me.cmdColB3.Name = "cmdColB3"
        Me.cmdColB3.Size = New System.Drawing.Size(30, 21)
        Me.cmdColB3.TabIndex = 3
        Me.cmdColB3.Text = "H3"
        Me.cmdColB3.UseVisualStyleBackColor = False
        '
        'cmdColT4
        '
        Me.cmdColT4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColT4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColT4.Location = New System.Drawing.Point(12, 104)
        Me.cmdColT4.Name = "cmdColT4"
        Me.cmdColT4.Size = New System.Drawing.Size(30, 21)
        Me.cmdColT4.TabIndex = 3
        Me.cmdColT4.Text = "T4"
        Me.cmdColT4.UseVisualStyleBackColor = False
        '
        'lblColB4
        '
        Me.lblColB4.AutoSize = True
        Me.lblColB4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColB4.Location = New System.Drawing.Point(318, 108)
        Me.lblColB4.Name = "lblColB4"
        Me.lblColB4.Size = New System.Drawing.Size(110, 13)
        Me.lblColB4.TabIndex = 7
        Me.lblColB4.Text = "LightGoldenrodYellow"
        '
        'cmdColT3
        '
        Me.cmdColT3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColT3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColT3.Location = New System.Drawing.Point(12, 82)
        Me.cmdColT3.Name = "cmdColT3"
        Me.cmdColT3.Size = New System.Drawing.Size(30, 21)
        Me.cmdColT3.TabIndex = 3
        Me.cmdColT3.Text = "T3"
        Me.cmdColT3.UseVisualStyleBackColor = False
        '
        'lblColB3
        '
        Me.lblColB3.AutoSize = True
        Me.lblColB3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColB3.Location = New System.Drawing.Point(318, 86)
        Me.lblColB3.Name = "lblColB3"
        Me.lblColB3.Size = New System.Drawing.Size(110, 13)
        Me.lblColB3.TabIndex = 7
        Me.lblColB3.Text = "LightGoldenrodYellow"
        '
        'lblColT4
        '
        Me.lblColT4.AutoSize = True
        Me.lblColT4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColT4.Location = New System.Drawing.Point(214, 108)
        Me.lblColT4.Name = "lblColT4"
        Me.lblColT4.Size = New System.Drawing.Size(110, 13)
        Me.lblColT4.TabIndex = 7
        Me.lblColT4.Text = "LightGoldenrodYellow"
        '
        'cmdColB2
        '
        Me.cmdColB2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColB2.Location = New System.Drawing.Point(45, 60)
        Me.cmdColB2.Name = "cmdColB2"
        Me.cmdColB2.Size = New System.Drawing.Size(30, 21)
        Me.cmdColB2.TabIndex = 3
        Me.cmdColB2.Text = "H2"
        Me.cmdColB2.UseVisualStyleBackColor = False
        '
        'lblColT3
        '
        Me.lblColT3.AutoSize = True
        Me.lblColT3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColT3.Location = New System.Drawing.Point(214, 86)
        Me.lblColT3.Name = "lblColT3"
        Me.lblColT3.Size = New System.Drawing.Size(110, 13)
        Me.lblColT3.TabIndex = 7
        Me.lblColT3.Text = "LightGoldenrodYellow"
        '
        'cmdColT2
        '
        Me.cmdColT2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColT2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColT2.Location = New System.Drawing.Point(12, 60)
        Me.cmdColT2.Name = "cmdColT2"
        Me.cmdColT2.Size = New System.Drawing.Size(30, 21)
        Me.cmdColT2.TabIndex = 3
        Me.cmdColT2.Text = "T2"
        Me.cmdColT2.UseVisualStyleBackColor = False
        '
        'grpColBg
        '
        Me.grpColBg.Controls.Add(Me.cmdNewBc)
        Me.grpColBg.Controls.Add(Me.lblColorBg)
        Me.grpColBg.Controls.Add(Me.lblBgCol6)
        Me.grpColBg.Controls.Add(Me.Label1)
        Me.grpColBg.Controls.Add(Me.lblBg6)
        Me.grpColBg.Controls.Add(Me.cmdColBg1)
        Me.grpColBg.Controls.Add(Me.lblBgCol5)
        Me.grpColBg.Controls.Add(Me.cmdColBg3)
        Me.grpColBg.Controls.Add(Me.lblBg5)
        Me.grpColBg.Controls.Add(Me.cmdColBg5)
        Me.grpColBg.Controls.Add(Me.lblBgCol4)
        Me.grpColBg.Controls.Add(Me.cmdColBg2)
        Me.grpColBg.Controls.Add(Me.lblBg4)
        Me.grpColBg.Controls.Add(Me.cmdColBg4)
        Me.grpColBg.Controls.Add(Me.lblBgCol3)
        Me.grpColBg.Controls.Add(Me.cmdColBg6)
        Me.grpColBg.Controls.Add(Me.lblBg3)
        Me.grpColBg.Controls.Add(Me.lblBg1)
        Me.grpColBg.Controls.Add(Me.lblBgCol2)
        Me.grpColBg.Controls.Add(Me.lblBgCol1)
        Me.grpColBg.Controls.Add(Me.lblBg2)
        Me.grpColBg.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpColBg.Location = New System.Drawing.Point(12, 105)
        Me.grpColBg.Name = "grpColBg"
        Me.grpColBg.Size = New System.Drawing.Size(291, 170)
        Me.grpColBg.TabIndex = 6
        Me.grpColBg.TabStop = False
        Me.grpColBg.Text = "Wahl der Hintergrundfarben - ""Farbwahl"" oben"
        '
        'cmdNewBc
        '
        Me.cmdNewBc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewBc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNewBc.Location = New System.Drawing.Point(250, 142)
        Me.cmdNewBc.Name = "cmdNewBc"
        Me.cmdNewBc.Size = New System.Drawing.Size(34, 20)
        Me.cmdNewBc.TabIndex = 10
        Me.cmdNewBc.Text = "Neu"
        Me.cmdNewBc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdNewBc.UseVisualStyleBackColor = True
        '
        'lblColorBg
        '
        Me.lblColorBg.AutoSize = True
        Me.lblColorBg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColorBg.Location = New System.Drawing.Point(8, 17)
        Me.lblColorBg.Name = "lblColorBg"
        Me.lblColorBg.Size = New System.Drawing.Size(264, 13)
        Me.lblColorBg.TabIndex = 2
        Me.lblColorBg.Text = "Hintergrundfarben: Datensatz Referenz, Datensatzliste"
        '
        'lblBgCol6
        '
        Me.lblBgCol6.AutoSize = True
        Me.lblBgCol6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBgCol6.Location = New System.Drawing.Point(165, 144)
        Me.lblBgCol6.Name = "lblBgCol6"
        Me.lblBgCol6.Size = New System.Drawing.Size(34, 13)
        Me.lblBgCol6.TabIndex = 5
        Me.lblBgCol6.Text = "_LOC"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Farbwahl"
        '
        'lblBg6
        '
        Me.lblBg6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBg6.Location = New System.Drawing.Point(42, 144)
        Me.lblBg6.Name = "lblBg6"
        Me.lblBg6.Size = New System.Drawing.Size(120, 13)
        Me.lblBg6.TabIndex = 5
        Me.lblBg6.Text = "_LOC"
        '
        'cmdColBg1
        '
        Me.cmdColBg1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColBg1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColBg1.Location = New System.Drawing.Point(11, 34)
        Me.cmdColBg1.Name = "cmdColBg1"
        Me.cmdColBg1.Size = New System.Drawing.Size(28, 21)
        Me.cmdColBg1.TabIndex = 3
        Me.cmdColBg1.Text = "1"
        Me.cmdColBg1.UseVisualStyleBackColor = False
        '
        'lblBgCol5
        '
        Me.lblBgCol5.AutoSize = True
        Me.lblBgCol5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBgCol5.Location = New System.Drawing.Point(165, 122)
        Me.lblBgCol5.Name = "lblBgCol5"
        Me.lblBgCol5.Size = New System.Drawing.Size(34, 13)
        Me.lblBgCol5.TabIndex = 5
        Me.lblBgCol5.Text = "OBJE"
        '
        'cmdColBg3
        '
        Me.cmdColBg3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColBg3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColBg3.Location = New System.Drawing.Point(11, 76)
        Me.cmdColBg3.Name = "cmdColBg3"
        Me.cmdColBg3.Size = New System.Drawing.Size(28, 21)
        Me.cmdColBg3.TabIndex = 3
        Me.cmdColBg3.Text = "3"
        Me.cmdColBg3.UseVisualStyleBackColor = False
        '
        'lblBg5
        '
        Me.lblBg5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBg5.Location = New System.Drawing.Point(42, 122)
        Me.lblBg5.Name = "lblBg5"
        Me.lblBg5.Size = New System.Drawing.Size(120, 13)
        Me.lblBg5.TabIndex = 5
        Me.lblBg5.Text = "OBJE"
        '
        'cmdColBg5
        '
        Me.cmdColBg5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColBg5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColBg5.Location = New System.Drawing.Point(11, 118)
        Me.cmdColBg5.Name = "cmdColBg5"
        Me.cmdColBg5.Size = New System.Drawing.Size(28, 21)
        Me.cmdColBg5.TabIndex = 3
        Me.cmdColBg5.Text = "5"
        Me.cmdColBg5.UseVisualStyleBackColor = False
        '
        'lblBgCol4
        '
        Me.lblBgCol4.AutoSize = True
        Me.lblBgCol4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBgCol4.Location = New System.Drawing.Point(165, 101)
        Me.lblBgCol4.Name = "lblBgCol4"
        Me.lblBgCol4.Size = New System.Drawing.Size(37, 13)
        Me.lblBgCol4.TabIndex = 6
        Me.lblBgCol4.Text = "NOTE"
        '
        'cmdColBg2
        '
        Me.cmdColBg2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColBg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColBg2.Location = New System.Drawing.Point(11, 55)
        Me.cmdColBg2.Name = "cmdColBg2"
        Me.cmdColBg2.Size = New System.Drawing.Size(28, 21)
        Me.cmdColBg2.TabIndex = 3
        Me.cmdColBg2.Text = "2"
        Me.cmdColBg2.UseVisualStyleBackColor = False
        '
        'lblBg4
        '
        Me.lblBg4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBg4.Location = New System.Drawing.Point(42, 101)
        Me.lblBg4.Name = "lblBg4"
        Me.lblBg4.Size = New System.Drawing.Size(120, 13)
        Me.lblBg4.TabIndex = 6
        Me.lblBg4.Text = "NOTE SNOTE"
        '
        'cmdColBg4
        '
        Me.cmdColBg4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColBg4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColBg4.Location = New System.Drawing.Point(11, 97)
        Me.cmdColBg4.Name = "cmdColBg4"
        Me.cmdColBg4.Size = New System.Drawing.Size(28, 21)
        Me.cmdColBg4.TabIndex = 3
        Me.cmdColBg4.Text = "4"
        Me.cmdColBg4.UseVisualStyleBackColor = False
        '
        'lblBgCol3
        '
        Me.lblBgCol3.AutoSize = True
        Me.lblBgCol3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBgCol3.Location = New System.Drawing.Point(165, 80)
        Me.lblBgCol3.Name = "lblBgCol3"
        Me.lblBgCol3.Size = New System.Drawing.Size(38, 13)
        Me.lblBgCol3.TabIndex = 7
        Me.lblBgCol3.Text = "SOUR"
        '
        'cmdColBg6
        '
        Me.cmdColBg6.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColBg6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColBg6.Location = New System.Drawing.Point(11, 139)
        Me.cmdColBg6.Name = "cmdColBg6"
        Me.cmdColBg6.Size = New System.Drawing.Size(28, 21)
        Me.cmdColBg6.TabIndex = 3
        Me.cmdColBg6.Text = "6"
        Me.cmdColBg6.UseVisualStyleBackColor = False
        '
        'lblBg3
        '
        Me.lblBg3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBg3.Location = New System.Drawing.Point(42, 80)
        Me.lblBg3.Name = "lblBg3"
        Me.lblBg3.Size = New System.Drawing.Size(120, 13)
        Me.lblBg3.TabIndex = 7
        Me.lblBg3.Text = "SOUR"
        '
        'lblBg1
        '
        Me.lblBg1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBg1.Location = New System.Drawing.Point(42, 38)
        Me.lblBg1.Name = "lblBg1"
        Me.lblBg1.Size = New System.Drawing.Size(120, 13)
        Me.lblBg1.TabIndex = 9
        Me.lblBg1.Text = "INDI,  St-1 Tag Zeilen"
        '
        'lblBgCol2
        '
        Me.lblBgCol2.AutoSize = True
        Me.lblBgCol2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBgCol2.Location = New System.Drawing.Point(165, 59)
        Me.lblBgCol2.Name = "lblBgCol2"
        Me.lblBgCol2.Size = New System.Drawing.Size(111, 13)
        Me.lblBgCol2.TabIndex = 8
        Me.lblBgCol2.Text = "FAM,  @Xnn@ Zeilen"
        '
        'lblBgCol1
        '
        Me.lblBgCol1.AutoSize = True
        Me.lblBgCol1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBgCol1.Location = New System.Drawing.Point(165, 38)
        Me.lblBgCol1.Name = "lblBgCol1"
        Me.lblBgCol1.Size = New System.Drawing.Size(111, 13)
        Me.lblBgCol1.TabIndex = 9
        Me.lblBgCol1.Text = "INDI,  St-1 Tag Zeilen"
        '
        'lblBg2
        '
        Me.lblBg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBg2.Location = New System.Drawing.Point(42, 59)
        Me.lblBg2.Name = "lblBg2"
        Me.lblBg2.Size = New System.Drawing.Size(120, 13)
        Me.lblBg2.TabIndex = 8
        Me.lblBg2.Text = "FAM,  @Xnn@ Zeilen"
        '
        'grpColText
        '
        Me.grpColText.Controls.Add(Me.cmdColFg12)
        Me.grpColText.Controls.Add(Me.cmdNewFc)
        Me.grpColText.Controls.Add(Me.lblFgCol12)
        Me.grpColText.Controls.Add(Me.lblFgCol11)
        Me.grpColText.Controls.Add(Me.lblFg12)
        Me.grpColText.Controls.Add(Me.lblFg11)
        Me.grpColText.Controls.Add(Me.lblFgCol10)
        Me.grpColText.Controls.Add(Me.lblFg10)
        Me.grpColText.Controls.Add(Me.cmdColFg11)
        Me.grpColText.Controls.Add(Me.lblFgCol9)
        Me.grpColText.Controls.Add(Me.lblFg9)
        Me.grpColText.Controls.Add(Me.cmdColFg5)
        Me.grpColText.Controls.Add(Me.lblFgCol8)
        Me.grpColText.Controls.Add(Me.lblFg8)
        Me.grpColText.Controls.Add(Me.cmdColFg9)
        Me.grpColText.Controls.Add(Me.lblFgCol7)
        Me.grpColText.Controls.Add(Me.lblFg7)
        Me.grpColText.Controls.Add(Me.cmdColFg2)
        Me.grpColText.Controls.Add(Me.lblFgCol6)
        Me.grpColText.Controls.Add(Me.lblFg6)
        Me.grpColText.Controls.Add(Me.cmdColFg7)
        Me.grpColText.Controls.Add(Me.cmdColFg3)
        Me.grpColText.Controls.Add(Me.cmdColFg4)
        Me.grpColText.Controls.Add(Me.lblFgCol5)
        Me.grpColText.Controls.Add(Me.lblFg5)
        Me.grpColText.Controls.Add(Me.lblFgCol4)
        Me.grpColText.Controls.Add(Me.lblFg4)
        Me.grpColText.Controls.Add(Me.lblFgCol3)
        Me.grpColText.Controls.Add(Me.lblFg3)
        Me.grpColText.Controls.Add(Me.lblFgCol2)
        Me.grpColText.Controls.Add(Me.lblFg2)
        Me.grpColText.Controls.Add(Me.lblFgCol1)
        Me.grpColText.Controls.Add(Me.lblFg1)
        Me.grpColText.Controls.Add(Me.lblColorFg)
        Me.grpColText.Controls.Add(Me.cmdColFg1)
        Me.grpColText.Controls.Add(Me.cmdColFg6)
        Me.grpColText.Controls.Add(Me.cmdColFg10)
        Me.grpColText.Controls.Add(Me.cmdColFg8)
        Me.grpColText.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpColText.Location = New System.Drawing.Point(312, 10)
        Me.grpColText.Name = "grpColText"
        Me.grpColText.Size = New System.Drawing.Size(291, 294)
        Me.grpColText.TabIndex = 5
        Me.grpColText.TabStop = False
        Me.grpColText.Text = "Wahl der Textfarben - ""Farbwahl"" links"
        '
        'cmdColFg12
        '
        Me.cmdColFg12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg12.Location = New System.Drawing.Point(11, 263)
        Me.cmdColFg12.Name = "cmdColFg12"
        Me.cmdColFg12.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg12.TabIndex = 11
        Me.cmdColFg12.Text = "12"
        Me.cmdColFg12.UseVisualStyleBackColor = False
        '
        'cmdNewFc
        '
        Me.cmdNewFc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewFc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewFc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNewFc.Location = New System.Drawing.Point(250, 267)
        Me.cmdNewFc.Name = "cmdNewFc"
        Me.cmdNewFc.Size = New System.Drawing.Size(34, 20)
        Me.cmdNewFc.TabIndex = 10
        Me.cmdNewFc.Text = "Neu"
        Me.cmdNewFc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdNewFc.UseVisualStyleBackColor = True
        '
        'lblFgCol12
        '
        Me.lblFgCol12.AutoSize = True
        Me.lblFgCol12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol12.Location = New System.Drawing.Point(165, 267)
        Me.lblFgCol12.Name = "lblFgCol12"
        Me.lblFgCol12.Size = New System.Drawing.Size(106, 13)
        Me.lblFgCol12.TabIndex = 5
        Me.lblFgCol12.Text = "_UID CHAN TIME ..."
        '
        'lblFgCol11
        '
        Me.lblFgCol11.AutoSize = True
        Me.lblFgCol11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol11.Location = New System.Drawing.Point(165, 246)
        Me.lblFgCol11.Name = "lblFgCol11"
        Me.lblFgCol11.Size = New System.Drawing.Size(66, 13)
        Me.lblFgCol11.TabIndex = 5
        Me.lblFgCol11.Text = "ASSO _XXX"
        '
        'lblFg12
        '
        Me.lblFg12.BackColor = System.Drawing.Color.White
        Me.lblFg12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg12.Location = New System.Drawing.Point(42, 267)
        Me.lblFg12.Name = "lblFg12"
        Me.lblFg12.Size = New System.Drawing.Size(120, 13)
        Me.lblFg12.TabIndex = 5
        Me.lblFg12.Text = "_UID CHAN TIME ..."
        '
        'lblFg11
        '
        Me.lblFg11.BackColor = System.Drawing.Color.White
        Me.lblFg11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg11.Location = New System.Drawing.Point(42, 246)
        Me.lblFg11.Name = "lblFg11"
        Me.lblFg11.Size = New System.Drawing.Size(120, 13)
        Me.lblFg11.TabIndex = 5
        Me.lblFg11.Text = "ASSO _XXX"
        '
        'lblFgCol10
        '
        Me.lblFgCol10.AutoSize = True
        Me.lblFgCol10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol10.Location = New System.Drawing.Point(165, 225)
        Me.lblFgCol10.Name = "lblFgCol10"
        Me.lblFgCol10.Size = New System.Drawing.Size(64, 13)
        Me.lblFgCol10.TabIndex = 5
        Me.lblFgCol10.Text = "OCCU CHIL"
        '
        'lblFg10
        '
        Me.lblFg10.BackColor = System.Drawing.Color.White
        Me.lblFg10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg10.Location = New System.Drawing.Point(42, 225)
        Me.lblFg10.Name = "lblFg10"
        Me.lblFg10.Size = New System.Drawing.Size(120, 13)
        Me.lblFg10.TabIndex = 5
        Me.lblFg10.Text = "OCCU CHIL"
        '
        'cmdColFg11
        '
        Me.cmdColFg11.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg11.Location = New System.Drawing.Point(11, 242)
        Me.cmdColFg11.Name = "cmdColFg11"
        Me.cmdColFg11.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg11.TabIndex = 3
        Me.cmdColFg11.Text = "11"
        Me.cmdColFg11.UseVisualStyleBackColor = False
        '
        'lblFgCol9
        '
        Me.lblFgCol9.AutoSize = True
        Me.lblFgCol9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol9.Location = New System.Drawing.Point(165, 204)
        Me.lblFgCol9.Name = "lblFgCol9"
        Me.lblFgCol9.Size = New System.Drawing.Size(120, 13)
        Me.lblFgCol9.TabIndex = 6
        Me.lblFgCol9.Text = "TYPE REPO@ OBJE@"
        '
        'lblFg9
        '
        Me.lblFg9.BackColor = System.Drawing.Color.White
        Me.lblFg9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg9.Location = New System.Drawing.Point(42, 204)
        Me.lblFg9.Name = "lblFg9"
        Me.lblFg9.Size = New System.Drawing.Size(120, 13)
        Me.lblFg9.TabIndex = 6
        Me.lblFg9.Text = "TYPE REPO@ OBJE@"
        '
        'cmdColFg5
        '
        Me.cmdColFg5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg5.Location = New System.Drawing.Point(11, 116)
        Me.cmdColFg5.Name = "cmdColFg5"
        Me.cmdColFg5.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg5.TabIndex = 3
        Me.cmdColFg5.Text = "5"
        Me.cmdColFg5.UseVisualStyleBackColor = False
        '
        'lblFgCol8
        '
        Me.lblFgCol8.AutoSize = True
        Me.lblFgCol8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol8.Location = New System.Drawing.Point(165, 183)
        Me.lblFgCol8.Name = "lblFgCol8"
        Me.lblFgCol8.Size = New System.Drawing.Size(98, 13)
        Me.lblFgCol8.TabIndex = 7
        Me.lblFgCol8.Text = "EVEN FACT DATE"
        '
        'lblFg8
        '
        Me.lblFg8.BackColor = System.Drawing.Color.White
        Me.lblFg8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg8.Location = New System.Drawing.Point(42, 183)
        Me.lblFg8.Name = "lblFg8"
        Me.lblFg8.Size = New System.Drawing.Size(120, 13)
        Me.lblFg8.TabIndex = 7
        Me.lblFg8.Text = "EVEN FACT DATE"
        '
        'cmdColFg9
        '
        Me.cmdColFg9.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg9.Location = New System.Drawing.Point(11, 200)
        Me.cmdColFg9.Name = "cmdColFg9"
        Me.cmdColFg9.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg9.TabIndex = 3
        Me.cmdColFg9.Text = "9"
        Me.cmdColFg9.UseVisualStyleBackColor = False
        '
        'lblFgCol7
        '
        Me.lblFgCol7.AutoSize = True
        Me.lblFgCol7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol7.Location = New System.Drawing.Point(165, 162)
        Me.lblFgCol7.Name = "lblFgCol7"
        Me.lblFgCol7.Size = New System.Drawing.Size(37, 13)
        Me.lblFgCol7.TabIndex = 8
        Me.lblFgCol7.Text = "NOTE"
        '
        'lblFg7
        '
        Me.lblFg7.BackColor = System.Drawing.Color.White
        Me.lblFg7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg7.Location = New System.Drawing.Point(42, 162)
        Me.lblFg7.Name = "lblFg7"
        Me.lblFg7.Size = New System.Drawing.Size(120, 13)
        Me.lblFg7.TabIndex = 8
        Me.lblFg7.Text = "NOTE SNOTE"
        '
        'cmdColFg2
        '
        Me.cmdColFg2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg2.Location = New System.Drawing.Point(11, 53)
        Me.cmdColFg2.Name = "cmdColFg2"
        Me.cmdColFg2.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg2.TabIndex = 3
        Me.cmdColFg2.Text = "2"
        Me.cmdColFg2.UseVisualStyleBackColor = False
        '
        'lblFgCol6
        '
        Me.lblFgCol6.AutoSize = True
        Me.lblFgCol6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol6.Location = New System.Drawing.Point(165, 141)
        Me.lblFgCol6.Name = "lblFgCol6"
        Me.lblFgCol6.Size = New System.Drawing.Size(38, 13)
        Me.lblFgCol6.TabIndex = 9
        Me.lblFgCol6.Text = "SOUR"
        '
        'lblFg6
        '
        Me.lblFg6.BackColor = System.Drawing.Color.White
        Me.lblFg6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg6.Location = New System.Drawing.Point(42, 141)
        Me.lblFg6.Name = "lblFg6"
        Me.lblFg6.Size = New System.Drawing.Size(120, 13)
        Me.lblFg6.TabIndex = 9
        Me.lblFg6.Text = "SOUR"
        '
        'cmdColFg7
        '
        Me.cmdColFg7.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg7.Location = New System.Drawing.Point(11, 158)
        Me.cmdColFg7.Name = "cmdColFg7"
        Me.cmdColFg7.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg7.TabIndex = 3
        Me.cmdColFg7.Text = "7"
        Me.cmdColFg7.UseVisualStyleBackColor = False
        '
        'cmdColFg3
        '
        Me.cmdColFg3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg3.Location = New System.Drawing.Point(11, 74)
        Me.cmdColFg3.Name = "cmdColFg3"
        Me.cmdColFg3.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg3.TabIndex = 3
        Me.cmdColFg3.Text = "3"
        Me.cmdColFg3.UseVisualStyleBackColor = False
        '
        'cmdColFg4
        '
        Me.cmdColFg4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg4.Location = New System.Drawing.Point(11, 95)
        Me.cmdColFg4.Name = "cmdColFg4"
        Me.cmdColFg4.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg4.TabIndex = 3
        Me.cmdColFg4.Text = "4"
        Me.cmdColFg4.UseVisualStyleBackColor = False
        '
        'lblFgCol5
        '
        Me.lblFgCol5.AutoSize = True
        Me.lblFgCol5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol5.Location = New System.Drawing.Point(165, 120)
        Me.lblFgCol5.Name = "lblFgCol5"
        Me.lblFgCol5.Size = New System.Drawing.Size(66, 13)
        Me.lblFgCol5.TabIndex = 2
        Me.lblFgCol5.Text = "FAMC WIFE"
        '
        'lblFg5
        '
        Me.lblFg5.BackColor = System.Drawing.Color.White
        Me.lblFg5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg5.Location = New System.Drawing.Point(42, 120)
        Me.lblFg5.Name = "lblFg5"
        Me.lblFg5.Size = New System.Drawing.Size(120, 13)
        Me.lblFg5.TabIndex = 2
        Me.lblFg5.Text = "FAMC WIFE NO"
        '
        'lblFgCol4
        '
        Me.lblFgCol4.AutoSize = True
        Me.lblFgCol4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol4.Location = New System.Drawing.Point(165, 99)
        Me.lblFgCol4.Name = "lblFgCol4"
        Me.lblFgCol4.Size = New System.Drawing.Size(92, 13)
        Me.lblFgCol4.TabIndex = 2
        Me.lblFgCol4.Text = "FAMS MARR DIV"
        '
        'lblFg4
        '
        Me.lblFg4.BackColor = System.Drawing.Color.White
        Me.lblFg4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg4.Location = New System.Drawing.Point(42, 99)
        Me.lblFg4.Name = "lblFg4"
        Me.lblFg4.Size = New System.Drawing.Size(120, 13)
        Me.lblFg4.TabIndex = 2
        Me.lblFg4.Text = "FAMS MARR DIV"
        '
        'lblFgCol3
        '
        Me.lblFgCol3.AutoSize = True
        Me.lblFgCol3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol3.Location = New System.Drawing.Point(165, 78)
        Me.lblFgCol3.Name = "lblFgCol3"
        Me.lblFgCol3.Size = New System.Drawing.Size(65, 13)
        Me.lblFgCol3.TabIndex = 2
        Me.lblFgCol3.Text = "DEAT BURI"
        '
        'lblFg3
        '
        Me.lblFg3.BackColor = System.Drawing.Color.White
        Me.lblFg3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg3.Location = New System.Drawing.Point(42, 78)
        Me.lblFg3.Name = "lblFg3"
        Me.lblFg3.Size = New System.Drawing.Size(120, 13)
        Me.lblFg3.TabIndex = 2
        Me.lblFg3.Text = "DEAT BURI"
        '
        'lblFgCol2
        '
        Me.lblFgCol2.AutoSize = True
        Me.lblFgCol2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol2.Location = New System.Drawing.Point(165, 57)
        Me.lblFgCol2.Name = "lblFgCol2"
        Me.lblFgCol2.Size = New System.Drawing.Size(91, 13)
        Me.lblFgCol2.TabIndex = 2
        Me.lblFgCol2.Text = "BIRT CHR HUSB"
        '
        'lblFg2
        '
        Me.lblFg2.BackColor = System.Drawing.Color.White
        Me.lblFg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg2.Location = New System.Drawing.Point(42, 57)
        Me.lblFg2.Name = "lblFg2"
        Me.lblFg2.Size = New System.Drawing.Size(120, 13)
        Me.lblFg2.TabIndex = 2
        Me.lblFg2.Text = "BIRT CHR HUSB"
        '
        'lblFgCol1
        '
        Me.lblFgCol1.AutoSize = True
        Me.lblFgCol1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFgCol1.Location = New System.Drawing.Point(165, 36)
        Me.lblFgCol1.Name = "lblFgCol1"
        Me.lblFgCol1.Size = New System.Drawing.Size(98, 13)
        Me.lblFgCol1.TabIndex = 2
        Me.lblFgCol1.Text = "NAME PLAC _LOC"
        '
        'lblFg1
        '
        Me.lblFg1.BackColor = System.Drawing.Color.White
        Me.lblFg1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFg1.Location = New System.Drawing.Point(42, 36)
        Me.lblFg1.Name = "lblFg1"
        Me.lblFg1.Size = New System.Drawing.Size(120, 13)
        Me.lblFg1.TabIndex = 2
        Me.lblFg1.Text = "NAME PLAC _LOC"
        '
        'lblColorFg
        '
        Me.lblColorFg.AutoSize = True
        Me.lblColorFg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColorFg.Location = New System.Drawing.Point(8, 17)
        Me.lblColorFg.Name = "lblColorFg"
        Me.lblColorFg.Size = New System.Drawing.Size(274, 13)
        Me.lblColorFg.TabIndex = 2
        Me.lblColorFg.Text = "Textfarben: Liste der betreffende Tags - Rest in Schwarz"
        '
        'cmdColFg1
        '
        Me.cmdColFg1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg1.Location = New System.Drawing.Point(11, 32)
        Me.cmdColFg1.Name = "cmdColFg1"
        Me.cmdColFg1.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg1.TabIndex = 3
        Me.cmdColFg1.Text = "1"
        Me.cmdColFg1.UseVisualStyleBackColor = False
        '
        'cmdColFg6
        '
        Me.cmdColFg6.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg6.Location = New System.Drawing.Point(11, 137)
        Me.cmdColFg6.Name = "cmdColFg6"
        Me.cmdColFg6.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg6.TabIndex = 3
        Me.cmdColFg6.Text = "6"
        Me.cmdColFg6.UseVisualStyleBackColor = False
        '
        'cmdColFg10
        '
        Me.cmdColFg10.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg10.Location = New System.Drawing.Point(11, 221)
        Me.cmdColFg10.Name = "cmdColFg10"
        Me.cmdColFg10.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg10.TabIndex = 3
        Me.cmdColFg10.Text = "10"
        Me.cmdColFg10.UseVisualStyleBackColor = False
        '
        'cmdColFg8
        '
        Me.cmdColFg8.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColFg8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColFg8.Location = New System.Drawing.Point(11, 179)
        Me.cmdColFg8.Name = "cmdColFg8"
        Me.cmdColFg8.Size = New System.Drawing.Size(28, 21)
        Me.cmdColFg8.TabIndex = 3
        Me.cmdColFg8.Text = "8"
        Me.cmdColFg8.UseVisualStyleBackColor = False
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.lblColExpl)
        Me.grpColor.Controls.Add(Me.lblColor)
        Me.grpColor.Controls.Add(Me.cmbColor)
        Me.grpColor.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpColor.Location = New System.Drawing.Point(12, 10)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(291, 91)
        Me.grpColor.TabIndex = 4
        Me.grpColor.TabStop = False
        Me.grpColor.Text = "Farbwahl - Text- und Hintergrundfarben"
        '
        'lblColExpl
        '
        Me.lblColExpl.AutoSize = True
        Me.lblColExpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColExpl.Location = New System.Drawing.Point(8, 16)
        Me.lblColExpl.Name = "lblColExpl"
        Me.lblColExpl.Size = New System.Drawing.Size(278, 39)
        Me.lblColExpl.TabIndex = 4
        Me.lblColExpl.Text = "Zur Festlegung einer Farbe bitte erst die Farbe wählen, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "danach durch Klick auf de" & _
    "n entsprechenden Schaltknopf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die Zuordnung f" & _
    "ür den Text bzw. Hintergrund."
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.ForeColor = System.Drawing.Color.Red
        Me.lblColor.Location = New System.Drawing.Point(169, 63)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(50, 13)
        Me.lblColor.TabIndex = 2
        Me.lblColor.Text = "Farbwahl"
        '
        'cmbColor
        '
        Me.cmbColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColor.FormattingEnabled = True
        Me.cmbColor.Location = New System.Drawing.Point(16, 60)
        Me.cmbColor.Name = "cmbColor"
        Me.cmbColor.Size = New System.Drawing.Size(150, 21)
        Me.cmbColor.TabIndex = 1
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 559)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(644, 22)
        Me.StatusStrip1.TabIndex = 100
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
        Me.cmdStart.Location = New System.Drawing.Point(178, 520)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(80, 24)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 545)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 99
        Me.lblCopyR.Text = "©  Max Mustermann,  2017-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(528, 520)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "S&chließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(505, 545)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(136, 16)
        Me.lblVersion.TabIndex = 98
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'ToolTip2
        '
        Me.ToolTip2.AutomaticDelay = 400
        Me.ToolTip2.AutoPopDelay = 20000
        Me.ToolTip2.InitialDelay = 100
        Me.ToolTip2.ReshowDelay = 80
        '
        'prbMain
        '
        Me.prbMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbMain.Location = New System.Drawing.Point(391, 563)
        Me.prbMain.Name = "prbMain"
        Me.prbMain.Size = New System.Drawing.Size(252, 16)
        Me.prbMain.TabIndex = 106
        Me.prbMain.Visible = False
        '
        'cmdSort
        '
        Me.cmdSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSort.Enabled = False
        Me.cmdSort.Image = CType(resources.GetObject("cmdSort.Image"), System.Drawing.Image)
        Me.cmdSort.Location = New System.Drawing.Point(97, 1)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.Size = New System.Drawing.Size(22, 22)
        Me.cmdSort.TabIndex = 108
        Me.cmdSort.UseVisualStyleBackColor = True
        '
        'cmdSuch
        '
        Me.cmdSuch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSuch.Enabled = False
        Me.cmdSuch.Image = CType(resources.GetObject("cmdSuch.Image"), System.Drawing.Image)
        Me.cmdSuch.Location = New System.Drawing.Point(127, 1)
        Me.cmdSuch.Name = "cmdSuch"
        Me.cmdSuch.Size = New System.Drawing.Size(22, 22)
        Me.cmdSuch.TabIndex = 108
        Me.cmdSuch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSuch.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.Location = New System.Drawing.Point(67, 1)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(22, 22)
        Me.cmdCopy.TabIndex = 94
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'pnlMain3
        '
        Me.pnlMain3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain3.Controls.Add(Me.cmdFile)
        Me.pnlMain3.Controls.Add(Me.cmdGo)
        Me.pnlMain3.Controls.Add(Me.cmdSuch)
        Me.pnlMain3.Controls.Add(Me.cmdCopy)
        Me.pnlMain3.Controls.Add(Me.cmdSort)
        Me.pnlMain3.Enabled = False
        Me.pnlMain3.Location = New System.Drawing.Point(329, 520)
        Me.pnlMain3.Name = "pnlMain3"
        Me.pnlMain3.Size = New System.Drawing.Size(182, 24)
        Me.pnlMain3.TabIndex = 109
        '
        'cmdFile
        '
        Me.cmdFile.Image = CType(resources.GetObject("cmdFile.Image"), System.Drawing.Image)
        Me.cmdFile.Location = New System.Drawing.Point(1, 1)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.Size = New System.Drawing.Size(22, 22)
        Me.cmdFile.TabIndex = 110
        Me.cmdFile.UseVisualStyleBackColor = True
        '
        'cmdGo
        '
        Me.cmdGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGo.Enabled = False
        Me.cmdGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.Image = CType(resources.GetObject("cmdGo.Image"), System.Drawing.Image)
        Me.cmdGo.Location = New System.Drawing.Point(157, 1)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(22, 22)
        Me.cmdGo.TabIndex = 109
        Me.cmdGo.Text = "G"
        Me.cmdGo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdGo.UseVisualStyleBackColor = True
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(34, 520)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 110
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'frmGedShow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 581)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.prbMain)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblCopyR)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.pnlMain3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(660, 612)
        Me.Name = "frmGedShow"
        Me.Text = "Util - GedShow"
        Me.tabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpOut.ResumeLayout(False)
        Me.grpOut.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.grpGedDatei.ResumeLayout(False)
        Me.grpGedDatei.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.grpGeneral.ResumeLayout(False)
        Me.grpGeneral.PerformLayout()
        Me.grpOptScreens.ResumeLayout(False)
        Me.grpOptScreens.PerformLayout()
        CType(Me.nupUse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupRec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptMain.ResumeLayout(False)
        Me.grpOptMain.PerformLayout()
        Me.tabColor.ResumeLayout(False)
        Me.grpTagCol.ResumeLayout(False)
        Me.grpTagCol.PerformLayout()
        Me.grpColBg.ResumeLayout(False)
        Me.grpColBg.PerformLayout()
        Me.grpColText.ResumeLayout(False)
        Me.grpColText.PerformLayout()
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlMain3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub

End Class
