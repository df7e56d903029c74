Partial Class FrmGovCheck
	Inherits System.Windows.Forms.Form

	'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich. 
	<System.Diagnostics.DebuggerStepThrough()> _
	 Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGovCheck))
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpTsvOrt = New System.Windows.Forms.GroupBox()
        Me.pnlTsvOrtE = New System.Windows.Forms.Panel()
        Me.cmdEditTsvOrtN = New System.Windows.Forms.Button()
        Me.lblTsvNeuOrt = New System.Windows.Forms.Label()
        Me.lblTsvFileOrt = New System.Windows.Forms.Label()
        Me.pnlTsvOrt = New System.Windows.Forms.Panel()
        Me.lblTsOrt = New System.Windows.Forms.Label()
        Me.cmdEditTsvOrtO = New System.Windows.Forms.Button()
        Me.txtTsvDateiOrt = New System.Windows.Forms.TextBox()
        Me.cmdTsvLadeOrt = New System.Windows.Forms.Button()
        Me.grpTsvPos = New System.Windows.Forms.GroupBox()
        Me.pnlTsvPosE = New System.Windows.Forms.Panel()
        Me.cmdEditTsvPosN = New System.Windows.Forms.Button()
        Me.lblTsvNeuPos = New System.Windows.Forms.Label()
        Me.lblTsvFilePos = New System.Windows.Forms.Label()
        Me.pnlTsvPos = New System.Windows.Forms.Panel()
        Me.lblTsvPos = New System.Windows.Forms.Label()
        Me.cmdEditTsvPosO = New System.Windows.Forms.Button()
        Me.txtTsvDateiPos = New System.Windows.Forms.TextBox()
        Me.cmdTsvLadePos = New System.Windows.Forms.Button()
        Me.grpTsvAbg = New System.Windows.Forms.GroupBox()
        Me.pnlTsvAbg = New System.Windows.Forms.Panel()
        Me.cmdEditTsvAbgN = New System.Windows.Forms.Button()
        Me.lblTsvNeuAbg = New System.Windows.Forms.Label()
        Me.lblTsvAbg = New System.Windows.Forms.Label()
        Me.lblTsvFileAbg = New System.Windows.Forms.Label()
        Me.cmdEditTsvAbgO = New System.Windows.Forms.Button()
        Me.txtTsvDateiAbg = New System.Windows.Forms.TextBox()
        Me.cmdTsvLadeAbg = New System.Windows.Forms.Button()
        Me.grpDataGrp = New System.Windows.Forms.GroupBox()
        Me.chkTsv = New System.Windows.Forms.CheckBox()
        Me.rdbOrt = New System.Windows.Forms.RadioButton()
        Me.rdbPos = New System.Windows.Forms.RadioButton()
        Me.lblGovErr = New System.Windows.Forms.Label()
        Me.rdbKen = New System.Windows.Forms.RadioButton()
        Me.rdbAbg = New System.Windows.Forms.RadioButton()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.tabDef = New System.Windows.Forms.TabPage()
        Me.grpAbg = New System.Windows.Forms.GroupBox()
        Me.grpLaLo = New System.Windows.Forms.GroupBox()
        Me.chkLaLoTrim0 = New System.Windows.Forms.CheckBox()
        Me.chkLaLoLike = New System.Windows.Forms.CheckBox()
        Me.grpKen = New System.Windows.Forms.GroupBox()
        Me.pnlGov = New System.Windows.Forms.Panel()
        Me.lblDbNameN = New System.Windows.Forms.Label()
        Me.lblDbName = New System.Windows.Forms.Label()
        Me.lblDbLongN = New System.Windows.Forms.Label()
        Me.lblDbLatiN = New System.Windows.Forms.Label()
        Me.lblDbLong = New System.Windows.Forms.Label()
        Me.lblDbLati = New System.Windows.Forms.Label()
        Me.txtKen = New System.Windows.Forms.TextBox()
        Me.lblKen = New System.Windows.Forms.Label()
        Me.grpPos = New System.Windows.Forms.GroupBox()
        Me.lblPosBerExpl = New System.Windows.Forms.Label()
        Me.pnlPos = New System.Windows.Forms.Panel()
        Me.txtPosLong = New System.Windows.Forms.TextBox()
        Me.txtPosLati = New System.Windows.Forms.TextBox()
        Me.lblPosLong = New System.Windows.Forms.Label()
        Me.lblPosLati = New System.Windows.Forms.Label()
        Me.lblPos = New System.Windows.Forms.Label()
        Me.nudPos = New System.Windows.Forms.NumericUpDown()
        Me.lblPosBer = New System.Windows.Forms.Label()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.chkKoordKomma = New System.Windows.Forms.CheckBox()
        Me.chkNextLine = New System.Windows.Forms.CheckBox()
        Me.pnlSaveCnt = New System.Windows.Forms.Panel()
        Me.lblSave2 = New System.Windows.Forms.Label()
        Me.nudSaveCnt = New System.Windows.Forms.NumericUpDown()
        Me.lblSave1 = New System.Windows.Forms.Label()
        Me.chkAllNames = New System.Windows.Forms.CheckBox()
        Me.grpOrt = New System.Windows.Forms.GroupBox()
        Me.lblOrtExpl = New System.Windows.Forms.Label()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.tabListe = New System.Windows.Forms.TabPage()
        Me.cmdHist = New System.Windows.Forms.Button()
        Me.cmdOsm = New System.Windows.Forms.Button()
        Me.cmdDist = New System.Windows.Forms.Button()
        Me.cmdClipb = New System.Windows.Forms.Button()
        Me.cmdOrtName = New System.Windows.Forms.Button()
        Me.lblTsvDat = New System.Windows.Forms.Label()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.lblAnzAus = New System.Windows.Forms.Label()
        Me.lblHeadOrt = New System.Windows.Forms.Label()
        Me.lstAus = New System.Windows.Forms.ListBox()
        Me.tabTsvList = New System.Windows.Forms.TabPage()
        Me.pnlSaveTsvn = New System.Windows.Forms.Panel()
        Me.cmdDelLine = New System.Windows.Forms.Button()
        Me.cmdBrowseN = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblAnzAusN = New System.Windows.Forms.Label()
        Me.lblHeadTsvN = New System.Windows.Forms.Label()
        Me.lstTsvN = New System.Windows.Forms.ListBox()
        Me.cmdEditLog = New System.Windows.Forms.Button()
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
        Me.cmdHome = New System.Windows.Forms.Button()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.fileSave = New System.Windows.Forms.SaveFileDialog()
        Me.lblAutoSave = New System.Windows.Forms.Label()
        Me.TabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpTsvOrt.SuspendLayout()
        Me.pnlTsvOrtE.SuspendLayout()
        Me.pnlTsvOrt.SuspendLayout()
        Me.grpTsvPos.SuspendLayout()
        Me.pnlTsvPosE.SuspendLayout()
        Me.pnlTsvPos.SuspendLayout()
        Me.grpTsvAbg.SuspendLayout()
        Me.pnlTsvAbg.SuspendLayout()
        Me.grpDataGrp.SuspendLayout()
        Me.tabDef.SuspendLayout()
        Me.grpAbg.SuspendLayout()
        Me.grpLaLo.SuspendLayout()
        Me.grpKen.SuspendLayout()
        Me.pnlGov.SuspendLayout()
        Me.grpPos.SuspendLayout()
        Me.pnlPos.SuspendLayout()
        CType(Me.nudPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOption.SuspendLayout()
        Me.pnlSaveCnt.SuspendLayout()
        CType(Me.nudSaveCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOrt.SuspendLayout()
        Me.tabListe.SuspendLayout()
        Me.tabTsvList.SuspendLayout()
        Me.pnlSaveTsvn.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.Location = New System.Drawing.Point(112, 402)
        Me.cmdInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(34, 20)
        Me.cmdInfo.TabIndex = 3
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        Me.cmdInfo.Visible = False
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitel.Location = New System.Drawing.Point(8, 3)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(620, 20)
        Me.lblTitel.TabIndex = 103
        Me.lblTitel.Text = "Abgleich von GOV Daten"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.tabBase)
        Me.TabMain.Controls.Add(Me.tabDef)
        Me.TabMain.Controls.Add(Me.tabListe)
        Me.TabMain.Controls.Add(Me.tabTsvList)
        Me.TabMain.Location = New System.Drawing.Point(12, 27)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(612, 368)
        Me.TabMain.TabIndex = 102
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpTsvOrt)
        Me.tabBase.Controls.Add(Me.grpTsvPos)
        Me.tabBase.Controls.Add(Me.grpTsvAbg)
        Me.tabBase.Controls.Add(Me.grpDataGrp)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(604, 342)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = "   Datengruppe + Tsv Wahl   "
        '
        'grpTsvOrt
        '
        Me.grpTsvOrt.Controls.Add(Me.pnlTsvOrtE)
        Me.grpTsvOrt.Controls.Add(Me.pnlTsvOrt)
        Me.grpTsvOrt.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpTsvOrt.Location = New System.Drawing.Point(12, 252)
        Me.grpTsvOrt.Name = "grpTsvOrt"
        Me.grpTsvOrt.Size = New System.Drawing.Size(580, 75)
        Me.grpTsvOrt.TabIndex = 64
        Me.grpTsvOrt.TabStop = False
        Me.grpTsvOrt.Text = "tsv Orte"
        '
        'pnlTsvOrtE
        '
        Me.pnlTsvOrtE.Controls.Add(Me.cmdEditTsvOrtN)
        Me.pnlTsvOrtE.Controls.Add(Me.lblTsvNeuOrt)
        Me.pnlTsvOrtE.Controls.Add(Me.lblTsvFileOrt)
        Me.pnlTsvOrtE.Enabled = False
        Me.pnlTsvOrtE.Location = New System.Drawing.Point(3, 44)
        Me.pnlTsvOrtE.Name = "pnlTsvOrtE"
        Me.pnlTsvOrtE.Size = New System.Drawing.Size(572, 28)
        Me.pnlTsvOrtE.TabIndex = 114
        '
        'cmdEditTsvOrtN
        '
        Me.cmdEditTsvOrtN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsvOrtN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsvOrtN.Location = New System.Drawing.Point(528, 1)
        Me.cmdEditTsvOrtN.Name = "cmdEditTsvOrtN"
        Me.cmdEditTsvOrtN.Size = New System.Drawing.Size(40, 24)
        Me.cmdEditTsvOrtN.TabIndex = 73
        Me.cmdEditTsvOrtN.Text = "Edit"
        Me.cmdEditTsvOrtN.UseVisualStyleBackColor = True
        '
        'lblTsvNeuOrt
        '
        Me.lblTsvNeuOrt.AutoSize = True
        Me.lblTsvNeuOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvNeuOrt.Location = New System.Drawing.Point(35, 7)
        Me.lblTsvNeuOrt.Name = "lblTsvNeuOrt"
        Me.lblTsvNeuOrt.Size = New System.Drawing.Size(51, 13)
        Me.lblTsvNeuOrt.TabIndex = 71
        Me.lblTsvNeuOrt.Text = "Ergebnis:"
        '
        'lblTsvFileOrt
        '
        Me.lblTsvFileOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTsvFileOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvFileOrt.Location = New System.Drawing.Point(90, 7)
        Me.lblTsvFileOrt.Name = "lblTsvFileOrt"
        Me.lblTsvFileOrt.Size = New System.Drawing.Size(428, 16)
        Me.lblTsvFileOrt.TabIndex = 72
        Me.lblTsvFileOrt.Text = "..."
        '
        'pnlTsvOrt
        '
        Me.pnlTsvOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTsvOrt.Controls.Add(Me.lblTsOrt)
        Me.pnlTsvOrt.Controls.Add(Me.cmdEditTsvOrtO)
        Me.pnlTsvOrt.Controls.Add(Me.txtTsvDateiOrt)
        Me.pnlTsvOrt.Controls.Add(Me.cmdTsvLadeOrt)
        Me.pnlTsvOrt.Enabled = False
        Me.pnlTsvOrt.Location = New System.Drawing.Point(3, 16)
        Me.pnlTsvOrt.Name = "pnlTsvOrt"
        Me.pnlTsvOrt.Size = New System.Drawing.Size(572, 28)
        Me.pnlTsvOrt.TabIndex = 74
        '
        'lblTsOrt
        '
        Me.lblTsOrt.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTsOrt.Location = New System.Drawing.Point(7, 7)
        Me.lblTsOrt.Name = "lblTsOrt"
        Me.lblTsOrt.Size = New System.Drawing.Size(80, 13)
        Me.lblTsOrt.TabIndex = 75
        Me.lblTsOrt.Text = "Original (utf-8):"
        Me.lblTsOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdEditTsvOrtO
        '
        Me.cmdEditTsvOrtO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsvOrtO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsvOrtO.Location = New System.Drawing.Point(528, 2)
        Me.cmdEditTsvOrtO.Name = "cmdEditTsvOrtO"
        Me.cmdEditTsvOrtO.Size = New System.Drawing.Size(40, 24)
        Me.cmdEditTsvOrtO.TabIndex = 1
        Me.cmdEditTsvOrtO.Text = "Edit"
        Me.cmdEditTsvOrtO.UseVisualStyleBackColor = True
        '
        'txtTsvDateiOrt
        '
        Me.txtTsvDateiOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTsvDateiOrt.Location = New System.Drawing.Point(88, 4)
        Me.txtTsvDateiOrt.Name = "txtTsvDateiOrt"
        Me.txtTsvDateiOrt.ReadOnly = True
        Me.txtTsvDateiOrt.Size = New System.Drawing.Size(395, 20)
        Me.txtTsvDateiOrt.TabIndex = 70
        Me.txtTsvDateiOrt.TabStop = False
        Me.txtTsvDateiOrt.WordWrap = False
        '
        'cmdTsvLadeOrt
        '
        Me.cmdTsvLadeOrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTsvLadeOrt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTsvLadeOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTsvLadeOrt.Image = CType(resources.GetObject("cmdTsvLadeOrt.Image"), System.Drawing.Image)
        Me.cmdTsvLadeOrt.Location = New System.Drawing.Point(495, 2)
        Me.cmdTsvLadeOrt.Name = "cmdTsvLadeOrt"
        Me.cmdTsvLadeOrt.Size = New System.Drawing.Size(23, 24)
        Me.cmdTsvLadeOrt.TabIndex = 0
        '
        'grpTsvPos
        '
        Me.grpTsvPos.Controls.Add(Me.pnlTsvPosE)
        Me.grpTsvPos.Controls.Add(Me.pnlTsvPos)
        Me.grpTsvPos.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpTsvPos.Location = New System.Drawing.Point(12, 176)
        Me.grpTsvPos.Name = "grpTsvPos"
        Me.grpTsvPos.Size = New System.Drawing.Size(580, 75)
        Me.grpTsvPos.TabIndex = 64
        Me.grpTsvPos.TabStop = False
        Me.grpTsvPos.Text = "tsv Positionsbereich"
        '
        'pnlTsvPosE
        '
        Me.pnlTsvPosE.Controls.Add(Me.cmdEditTsvPosN)
        Me.pnlTsvPosE.Controls.Add(Me.lblTsvNeuPos)
        Me.pnlTsvPosE.Controls.Add(Me.lblTsvFilePos)
        Me.pnlTsvPosE.Enabled = False
        Me.pnlTsvPosE.Location = New System.Drawing.Point(3, 44)
        Me.pnlTsvPosE.Name = "pnlTsvPosE"
        Me.pnlTsvPosE.Size = New System.Drawing.Size(572, 28)
        Me.pnlTsvPosE.TabIndex = 114
        '
        'cmdEditTsvPosN
        '
        Me.cmdEditTsvPosN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsvPosN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsvPosN.Location = New System.Drawing.Point(528, 1)
        Me.cmdEditTsvPosN.Name = "cmdEditTsvPosN"
        Me.cmdEditTsvPosN.Size = New System.Drawing.Size(40, 24)
        Me.cmdEditTsvPosN.TabIndex = 73
        Me.cmdEditTsvPosN.Text = "Edit"
        Me.cmdEditTsvPosN.UseVisualStyleBackColor = True
        '
        'lblTsvNeuPos
        '
        Me.lblTsvNeuPos.AutoSize = True
        Me.lblTsvNeuPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvNeuPos.Location = New System.Drawing.Point(35, 7)
        Me.lblTsvNeuPos.Name = "lblTsvNeuPos"
        Me.lblTsvNeuPos.Size = New System.Drawing.Size(51, 13)
        Me.lblTsvNeuPos.TabIndex = 71
        Me.lblTsvNeuPos.Text = "Ergebnis:"
        '
        'lblTsvFilePos
        '
        Me.lblTsvFilePos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTsvFilePos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvFilePos.Location = New System.Drawing.Point(90, 7)
        Me.lblTsvFilePos.Name = "lblTsvFilePos"
        Me.lblTsvFilePos.Size = New System.Drawing.Size(428, 16)
        Me.lblTsvFilePos.TabIndex = 72
        Me.lblTsvFilePos.Text = "..."
        '
        'pnlTsvPos
        '
        Me.pnlTsvPos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTsvPos.Controls.Add(Me.lblTsvPos)
        Me.pnlTsvPos.Controls.Add(Me.cmdEditTsvPosO)
        Me.pnlTsvPos.Controls.Add(Me.txtTsvDateiPos)
        Me.pnlTsvPos.Controls.Add(Me.cmdTsvLadePos)
        Me.pnlTsvPos.Enabled = False
        Me.pnlTsvPos.Location = New System.Drawing.Point(3, 16)
        Me.pnlTsvPos.Name = "pnlTsvPos"
        Me.pnlTsvPos.Size = New System.Drawing.Size(572, 28)
        Me.pnlTsvPos.TabIndex = 74
        '
        'lblTsvPos
        '
        Me.lblTsvPos.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTsvPos.Location = New System.Drawing.Point(7, 7)
        Me.lblTsvPos.Name = "lblTsvPos"
        Me.lblTsvPos.Size = New System.Drawing.Size(80, 13)
        Me.lblTsvPos.TabIndex = 75
        Me.lblTsvPos.Text = "Original (utf-8):"
        Me.lblTsvPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdEditTsvPosO
        '
        Me.cmdEditTsvPosO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsvPosO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsvPosO.Location = New System.Drawing.Point(528, 2)
        Me.cmdEditTsvPosO.Name = "cmdEditTsvPosO"
        Me.cmdEditTsvPosO.Size = New System.Drawing.Size(40, 24)
        Me.cmdEditTsvPosO.TabIndex = 1
        Me.cmdEditTsvPosO.Text = "Edit"
        Me.cmdEditTsvPosO.UseVisualStyleBackColor = True
        '
        'txtTsvDateiPos
        '
        Me.txtTsvDateiPos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTsvDateiPos.Location = New System.Drawing.Point(88, 4)
        Me.txtTsvDateiPos.Name = "txtTsvDateiPos"
        Me.txtTsvDateiPos.ReadOnly = True
        Me.txtTsvDateiPos.Size = New System.Drawing.Size(395, 20)
        Me.txtTsvDateiPos.TabIndex = 70
        Me.txtTsvDateiPos.TabStop = False
        Me.txtTsvDateiPos.WordWrap = False
        '
        'cmdTsvLadePos
        '
        Me.cmdTsvLadePos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTsvLadePos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTsvLadePos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTsvLadePos.Image = CType(resources.GetObject("cmdTsvLadePos.Image"), System.Drawing.Image)
        Me.cmdTsvLadePos.Location = New System.Drawing.Point(495, 2)
        Me.cmdTsvLadePos.Name = "cmdTsvLadePos"
        Me.cmdTsvLadePos.Size = New System.Drawing.Size(23, 24)
        Me.cmdTsvLadePos.TabIndex = 0
        '
        'grpTsvAbg
        '
        Me.grpTsvAbg.Controls.Add(Me.pnlTsvAbg)
        Me.grpTsvAbg.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpTsvAbg.Location = New System.Drawing.Point(12, 100)
        Me.grpTsvAbg.Name = "grpTsvAbg"
        Me.grpTsvAbg.Size = New System.Drawing.Size(580, 75)
        Me.grpTsvAbg.TabIndex = 64
        Me.grpTsvAbg.TabStop = False
        Me.grpTsvAbg.Text = "tsv GOV Abgleich"
        '
        'pnlTsvAbg
        '
        Me.pnlTsvAbg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTsvAbg.Controls.Add(Me.cmdEditTsvAbgN)
        Me.pnlTsvAbg.Controls.Add(Me.lblTsvNeuAbg)
        Me.pnlTsvAbg.Controls.Add(Me.lblTsvAbg)
        Me.pnlTsvAbg.Controls.Add(Me.lblTsvFileAbg)
        Me.pnlTsvAbg.Controls.Add(Me.cmdEditTsvAbgO)
        Me.pnlTsvAbg.Controls.Add(Me.txtTsvDateiAbg)
        Me.pnlTsvAbg.Controls.Add(Me.cmdTsvLadeAbg)
        Me.pnlTsvAbg.Enabled = False
        Me.pnlTsvAbg.Location = New System.Drawing.Point(3, 16)
        Me.pnlTsvAbg.Name = "pnlTsvAbg"
        Me.pnlTsvAbg.Size = New System.Drawing.Size(572, 56)
        Me.pnlTsvAbg.TabIndex = 74
        '
        'cmdEditTsvAbgN
        '
        Me.cmdEditTsvAbgN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsvAbgN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsvAbgN.Location = New System.Drawing.Point(528, 29)
        Me.cmdEditTsvAbgN.Name = "cmdEditTsvAbgN"
        Me.cmdEditTsvAbgN.Size = New System.Drawing.Size(40, 24)
        Me.cmdEditTsvAbgN.TabIndex = 73
        Me.cmdEditTsvAbgN.Text = "Edit"
        Me.cmdEditTsvAbgN.UseVisualStyleBackColor = True
        '
        'lblTsvNeuAbg
        '
        Me.lblTsvNeuAbg.AutoSize = True
        Me.lblTsvNeuAbg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvNeuAbg.Location = New System.Drawing.Point(35, 35)
        Me.lblTsvNeuAbg.Name = "lblTsvNeuAbg"
        Me.lblTsvNeuAbg.Size = New System.Drawing.Size(51, 13)
        Me.lblTsvNeuAbg.TabIndex = 71
        Me.lblTsvNeuAbg.Text = "Ergebnis:"
        '
        'lblTsvAbg
        '
        Me.lblTsvAbg.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTsvAbg.Location = New System.Drawing.Point(7, 7)
        Me.lblTsvAbg.Name = "lblTsvAbg"
        Me.lblTsvAbg.Size = New System.Drawing.Size(80, 13)
        Me.lblTsvAbg.TabIndex = 75
        Me.lblTsvAbg.Text = "Original (utf-8):"
        Me.lblTsvAbg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTsvFileAbg
        '
        Me.lblTsvFileAbg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTsvFileAbg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvFileAbg.Location = New System.Drawing.Point(90, 35)
        Me.lblTsvFileAbg.Name = "lblTsvFileAbg"
        Me.lblTsvFileAbg.Size = New System.Drawing.Size(428, 16)
        Me.lblTsvFileAbg.TabIndex = 72
        Me.lblTsvFileAbg.Text = "..."
        '
        'cmdEditTsvAbgO
        '
        Me.cmdEditTsvAbgO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsvAbgO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsvAbgO.Location = New System.Drawing.Point(528, 2)
        Me.cmdEditTsvAbgO.Name = "cmdEditTsvAbgO"
        Me.cmdEditTsvAbgO.Size = New System.Drawing.Size(40, 24)
        Me.cmdEditTsvAbgO.TabIndex = 1
        Me.cmdEditTsvAbgO.Text = "Edit"
        Me.cmdEditTsvAbgO.UseVisualStyleBackColor = True
        '
        'txtTsvDateiAbg
        '
        Me.txtTsvDateiAbg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTsvDateiAbg.Location = New System.Drawing.Point(88, 4)
        Me.txtTsvDateiAbg.Name = "txtTsvDateiAbg"
        Me.txtTsvDateiAbg.ReadOnly = True
        Me.txtTsvDateiAbg.Size = New System.Drawing.Size(395, 20)
        Me.txtTsvDateiAbg.TabIndex = 70
        Me.txtTsvDateiAbg.TabStop = False
        Me.txtTsvDateiAbg.WordWrap = False
        '
        'cmdTsvLadeAbg
        '
        Me.cmdTsvLadeAbg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTsvLadeAbg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTsvLadeAbg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTsvLadeAbg.Image = CType(resources.GetObject("cmdTsvLadeAbg.Image"), System.Drawing.Image)
        Me.cmdTsvLadeAbg.Location = New System.Drawing.Point(495, 2)
        Me.cmdTsvLadeAbg.Name = "cmdTsvLadeAbg"
        Me.cmdTsvLadeAbg.Size = New System.Drawing.Size(23, 24)
        Me.cmdTsvLadeAbg.TabIndex = 0
        '
        'grpDataGrp
        '
        Me.grpDataGrp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDataGrp.Controls.Add(Me.chkTsv)
        Me.grpDataGrp.Controls.Add(Me.rdbOrt)
        Me.grpDataGrp.Controls.Add(Me.rdbPos)
        Me.grpDataGrp.Controls.Add(Me.lblGovErr)
        Me.grpDataGrp.Controls.Add(Me.rdbKen)
        Me.grpDataGrp.Controls.Add(Me.rdbAbg)
        Me.grpDataGrp.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpDataGrp.Location = New System.Drawing.Point(12, 52)
        Me.grpDataGrp.Name = "grpDataGrp"
        Me.grpDataGrp.Size = New System.Drawing.Size(580, 46)
        Me.grpDataGrp.TabIndex = 63
        Me.grpDataGrp.TabStop = False
        Me.grpDataGrp.Text = "Auswahl Analyseverfahren"
        '
        'chkTsv
        '
        Me.chkTsv.AutoSize = True
        Me.chkTsv.Enabled = False
        Me.chkTsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTsv.Location = New System.Drawing.Point(408, 17)
        Me.chkTsv.Name = "chkTsv"
        Me.chkTsv.Size = New System.Drawing.Size(40, 17)
        Me.chkTsv.TabIndex = 4
        Me.chkTsv.Text = "tsv"
        Me.chkTsv.UseVisualStyleBackColor = True
        '
        'rdbOrt
        '
        Me.rdbOrt.AutoSize = True
        Me.rdbOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbOrt.Location = New System.Drawing.Point(340, 16)
        Me.rdbOrt.Name = "rdbOrt"
        Me.rdbOrt.Size = New System.Drawing.Size(45, 17)
        Me.rdbOrt.TabIndex = 3
        Me.rdbOrt.Text = "Orte"
        Me.rdbOrt.UseVisualStyleBackColor = True
        '
        'rdbPos
        '
        Me.rdbPos.AutoSize = True
        Me.rdbPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbPos.Location = New System.Drawing.Point(226, 16)
        Me.rdbPos.Name = "rdbPos"
        Me.rdbPos.Size = New System.Drawing.Size(102, 17)
        Me.rdbPos.TabIndex = 2
        Me.rdbPos.Text = "Positionsbereich"
        Me.rdbPos.UseVisualStyleBackColor = True
        '
        'lblGovErr
        '
        Me.lblGovErr.AutoSize = True
        Me.lblGovErr.ForeColor = System.Drawing.Color.Red
        Me.lblGovErr.Location = New System.Drawing.Point(454, 18)
        Me.lblGovErr.Name = "lblGovErr"
        Me.lblGovErr.Size = New System.Drawing.Size(39, 13)
        Me.lblGovErr.TabIndex = 1
        Me.lblGovErr.Text = "Label1"
        '
        'rdbKen
        '
        Me.rdbKen.AutoSize = True
        Me.rdbKen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbKen.Location = New System.Drawing.Point(12, 16)
        Me.rdbKen.Name = "rdbKen"
        Me.rdbKen.Size = New System.Drawing.Size(94, 17)
        Me.rdbKen.TabIndex = 0
        Me.rdbKen.Text = "GOV Kennung"
        Me.rdbKen.UseVisualStyleBackColor = True
        '
        'rdbAbg
        '
        Me.rdbAbg.AutoSize = True
        Me.rdbAbg.Checked = True
        Me.rdbAbg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAbg.Location = New System.Drawing.Point(120, 16)
        Me.rdbAbg.Name = "rdbAbg"
        Me.rdbAbg.Size = New System.Drawing.Size(92, 17)
        Me.rdbAbg.TabIndex = 0
        Me.rdbAbg.TabStop = True
        Me.rdbAbg.Text = "GOV Abgleich"
        Me.rdbAbg.UseVisualStyleBackColor = True
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(12, 8)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(543, 39)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'tabDef
        '
        Me.tabDef.BackColor = System.Drawing.SystemColors.Control
        Me.tabDef.Controls.Add(Me.grpAbg)
        Me.tabDef.Controls.Add(Me.grpKen)
        Me.tabDef.Controls.Add(Me.grpPos)
        Me.tabDef.Controls.Add(Me.grpOption)
        Me.tabDef.Controls.Add(Me.grpOrt)
        Me.tabDef.Location = New System.Drawing.Point(4, 22)
        Me.tabDef.Name = "tabDef"
        Me.tabDef.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDef.Size = New System.Drawing.Size(604, 342)
        Me.tabDef.TabIndex = 9
        Me.tabDef.Text = " Kennung / Positionsbereich / Orte / Optionen"
        '
        'grpAbg
        '
        Me.grpAbg.Controls.Add(Me.grpLaLo)
        Me.grpAbg.Enabled = False
        Me.grpAbg.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpAbg.Location = New System.Drawing.Point(12, 72)
        Me.grpAbg.Name = "grpAbg"
        Me.grpAbg.Size = New System.Drawing.Size(580, 84)
        Me.grpAbg.TabIndex = 12
        Me.grpAbg.TabStop = False
        Me.grpAbg.Text = "Definition GOV Abgleich"
        '
        'grpLaLo
        '
        Me.grpLaLo.Controls.Add(Me.chkLaLoTrim0)
        Me.grpLaLo.Controls.Add(Me.chkLaLoLike)
        Me.grpLaLo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpLaLo.Location = New System.Drawing.Point(12, 16)
        Me.grpLaLo.Name = "grpLaLo"
        Me.grpLaLo.Size = New System.Drawing.Size(230, 58)
        Me.grpLaLo.TabIndex = 21
        Me.grpLaLo.TabStop = False
        Me.grpLaLo.Text = "Lati/Long Abgleich"
        '
        'chkLaLoTrim0
        '
        Me.chkLaLoTrim0.AutoSize = True
        Me.chkLaLoTrim0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLaLoTrim0.Location = New System.Drawing.Point(12, 34)
        Me.chkLaLoTrim0.Name = "chkLaLoTrim0"
        Me.chkLaLoTrim0.Size = New System.Drawing.Size(143, 17)
        Me.chkLaLoTrim0.TabIndex = 0
        Me.chkLaLoTrim0.Text = "Streiche endende Nullen"
        Me.chkLaLoTrim0.UseVisualStyleBackColor = True
        '
        'chkLaLoLike
        '
        Me.chkLaLoLike.AutoSize = True
        Me.chkLaLoLike.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLaLoLike.Location = New System.Drawing.Point(12, 16)
        Me.chkLaLoLike.Name = "chkLaLoLike"
        Me.chkLaLoLike.Size = New System.Drawing.Size(133, 17)
        Me.chkLaLoLike.TabIndex = 0
        Me.chkLaLoLike.Text = "Vergleich auf ""enthält"""
        Me.chkLaLoLike.UseVisualStyleBackColor = True
        '
        'grpKen
        '
        Me.grpKen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpKen.Controls.Add(Me.pnlGov)
        Me.grpKen.Enabled = False
        Me.grpKen.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpKen.Location = New System.Drawing.Point(12, 8)
        Me.grpKen.Name = "grpKen"
        Me.grpKen.Size = New System.Drawing.Size(580, 62)
        Me.grpKen.TabIndex = 11
        Me.grpKen.TabStop = False
        Me.grpKen.Text = "Eingabe GOV Kennung"
        '
        'pnlGov
        '
        Me.pnlGov.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGov.Controls.Add(Me.lblDbNameN)
        Me.pnlGov.Controls.Add(Me.lblDbName)
        Me.pnlGov.Controls.Add(Me.lblDbLongN)
        Me.pnlGov.Controls.Add(Me.lblDbLatiN)
        Me.pnlGov.Controls.Add(Me.lblDbLong)
        Me.pnlGov.Controls.Add(Me.lblDbLati)
        Me.pnlGov.Controls.Add(Me.txtKen)
        Me.pnlGov.Controls.Add(Me.lblKen)
        Me.pnlGov.Location = New System.Drawing.Point(3, 14)
        Me.pnlGov.Name = "pnlGov"
        Me.pnlGov.Size = New System.Drawing.Size(572, 44)
        Me.pnlGov.TabIndex = 76
        '
        'lblDbNameN
        '
        Me.lblDbNameN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDbNameN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDbNameN.Location = New System.Drawing.Point(176, 27)
        Me.lblDbNameN.Name = "lblDbNameN"
        Me.lblDbNameN.Size = New System.Drawing.Size(392, 14)
        Me.lblDbNameN.TabIndex = 75
        Me.lblDbNameN.Text = "XX"
        '
        'lblDbName
        '
        Me.lblDbName.AutoSize = True
        Me.lblDbName.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblDbName.Location = New System.Drawing.Point(88, 27)
        Me.lblDbName.Name = "lblDbName"
        Me.lblDbName.Size = New System.Drawing.Size(90, 13)
        Me.lblDbName.TabIndex = 75
        Me.lblDbName.Text = "DB Bezeichnung:"
        '
        'lblDbLongN
        '
        Me.lblDbLongN.AutoSize = True
        Me.lblDbLongN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDbLongN.Location = New System.Drawing.Point(475, 8)
        Me.lblDbLongN.Name = "lblDbLongN"
        Me.lblDbLongN.Size = New System.Drawing.Size(21, 13)
        Me.lblDbLongN.TabIndex = 75
        Me.lblDbLongN.Text = "XX"
        '
        'lblDbLatiN
        '
        Me.lblDbLatiN.AutoSize = True
        Me.lblDbLatiN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDbLatiN.Location = New System.Drawing.Point(295, 8)
        Me.lblDbLatiN.Name = "lblDbLatiN"
        Me.lblDbLatiN.Size = New System.Drawing.Size(21, 13)
        Me.lblDbLatiN.TabIndex = 75
        Me.lblDbLatiN.Text = "XX"
        '
        'lblDbLong
        '
        Me.lblDbLong.AutoSize = True
        Me.lblDbLong.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblDbLong.Location = New System.Drawing.Point(402, 8)
        Me.lblDbLong.Name = "lblDbLong"
        Me.lblDbLong.Size = New System.Drawing.Size(75, 13)
        Me.lblDbLong.TabIndex = 75
        Me.lblDbLong.Text = "DB Longitude:"
        '
        'lblDbLati
        '
        Me.lblDbLati.AutoSize = True
        Me.lblDbLati.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblDbLati.Location = New System.Drawing.Point(231, 8)
        Me.lblDbLati.Name = "lblDbLati"
        Me.lblDbLati.Size = New System.Drawing.Size(66, 13)
        Me.lblDbLati.TabIndex = 75
        Me.lblDbLati.Text = "DB Latitude:"
        '
        'txtKen
        '
        Me.txtKen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtKen.Location = New System.Drawing.Point(88, 1)
        Me.txtKen.Name = "txtKen"
        Me.txtKen.Size = New System.Drawing.Size(130, 20)
        Me.txtKen.TabIndex = 5
        '
        'lblKen
        '
        Me.lblKen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKen.Location = New System.Drawing.Point(7, 4)
        Me.lblKen.Name = "lblKen"
        Me.lblKen.Size = New System.Drawing.Size(80, 13)
        Me.lblKen.TabIndex = 74
        Me.lblKen.Text = "GOV Kennung:"
        '
        'grpPos
        '
        Me.grpPos.Controls.Add(Me.lblPosBerExpl)
        Me.grpPos.Controls.Add(Me.pnlPos)
        Me.grpPos.Controls.Add(Me.nudPos)
        Me.grpPos.Controls.Add(Me.lblPosBer)
        Me.grpPos.Enabled = False
        Me.grpPos.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpPos.Location = New System.Drawing.Point(12, 158)
        Me.grpPos.Name = "grpPos"
        Me.grpPos.Size = New System.Drawing.Size(580, 56)
        Me.grpPos.TabIndex = 0
        Me.grpPos.TabStop = False
        Me.grpPos.Text = "Definition Positionsbereich"
        '
        'lblPosBerExpl
        '
        Me.lblPosBerExpl.AutoSize = True
        Me.lblPosBerExpl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosBerExpl.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblPosBerExpl.Location = New System.Drawing.Point(350, 22)
        Me.lblPosBerExpl.Name = "lblPosBerExpl"
        Me.lblPosBerExpl.Size = New System.Drawing.Size(153, 24)
        Me.lblPosBerExpl.TabIndex = 81
        Me.lblPosBerExpl.Text = "0,01 entspr 1,11 km in jede Richtung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "also total 2,22 km"
        '
        'pnlPos
        '
        Me.pnlPos.Controls.Add(Me.txtPosLong)
        Me.pnlPos.Controls.Add(Me.txtPosLati)
        Me.pnlPos.Controls.Add(Me.lblPosLong)
        Me.pnlPos.Controls.Add(Me.lblPosLati)
        Me.pnlPos.Controls.Add(Me.lblPos)
        Me.pnlPos.Location = New System.Drawing.Point(3, 12)
        Me.pnlPos.Name = "pnlPos"
        Me.pnlPos.Size = New System.Drawing.Size(268, 38)
        Me.pnlPos.TabIndex = 80
        '
        'txtPosLong
        '
        Me.txtPosLong.Location = New System.Drawing.Point(179, 15)
        Me.txtPosLong.Name = "txtPosLong"
        Me.txtPosLong.Size = New System.Drawing.Size(80, 20)
        Me.txtPosLong.TabIndex = 77
        '
        'txtPosLati
        '
        Me.txtPosLati.Location = New System.Drawing.Point(92, 15)
        Me.txtPosLati.Name = "txtPosLati"
        Me.txtPosLati.Size = New System.Drawing.Size(80, 20)
        Me.txtPosLati.TabIndex = 1
        '
        'lblPosLong
        '
        Me.lblPosLong.AutoSize = True
        Me.lblPosLong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosLong.Location = New System.Drawing.Point(178, 1)
        Me.lblPosLong.Name = "lblPosLong"
        Me.lblPosLong.Size = New System.Drawing.Size(54, 13)
        Me.lblPosLong.TabIndex = 0
        Me.lblPosLong.Text = "Longitude"
        Me.lblPosLong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPosLati
        '
        Me.lblPosLati.AutoSize = True
        Me.lblPosLati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosLati.Location = New System.Drawing.Point(91, 1)
        Me.lblPosLati.Name = "lblPosLati"
        Me.lblPosLati.Size = New System.Drawing.Size(45, 13)
        Me.lblPosLati.TabIndex = 0
        Me.lblPosLati.Text = "Latitude"
        Me.lblPosLati.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPos
        '
        Me.lblPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.Location = New System.Drawing.Point(3, 17)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(88, 15)
        Me.lblPos.TabIndex = 0
        Me.lblPos.Text = "Ausgangswerte:"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPos
        '
        Me.nudPos.DecimalPlaces = 2
        Me.nudPos.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudPos.Location = New System.Drawing.Point(287, 27)
        Me.nudPos.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPos.Name = "nudPos"
        Me.nudPos.Size = New System.Drawing.Size(47, 20)
        Me.nudPos.TabIndex = 78
        Me.nudPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPos.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'lblPosBer
        '
        Me.lblPosBer.AutoSize = True
        Me.lblPosBer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosBer.Location = New System.Drawing.Point(284, 13)
        Me.lblPosBer.Name = "lblPosBer"
        Me.lblPosBer.Size = New System.Drawing.Size(60, 13)
        Me.lblPosBer.TabIndex = 0
        Me.lblPosBer.Text = "+/- Bereich"
        Me.lblPosBer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpOption
        '
        Me.grpOption.Controls.Add(Me.chkKoordKomma)
        Me.grpOption.Controls.Add(Me.chkNextLine)
        Me.grpOption.Controls.Add(Me.pnlSaveCnt)
        Me.grpOption.Controls.Add(Me.chkAllNames)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(12, 268)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(580, 64)
        Me.grpOption.TabIndex = 20
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Optionen"
        '
        'chkKoordKomma
        '
        Me.chkKoordKomma.AutoSize = True
        Me.chkKoordKomma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKoordKomma.Location = New System.Drawing.Point(258, 36)
        Me.chkKoordKomma.Name = "chkKoordKomma"
        Me.chkKoordKomma.Size = New System.Drawing.Size(182, 17)
        Me.chkKoordKomma.TabIndex = 5
        Me.chkKoordKomma.Text = "Koordinaten Ausgabe mit Komma"
        Me.chkKoordKomma.UseVisualStyleBackColor = True
        '
        'chkNextLine
        '
        Me.chkNextLine.AutoSize = True
        Me.chkNextLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNextLine.Location = New System.Drawing.Point(258, 16)
        Me.chkNextLine.Name = "chkNextLine"
        Me.chkNextLine.Size = New System.Drawing.Size(137, 17)
        Me.chkNextLine.TabIndex = 4
        Me.chkNextLine.Text = "Auto-Next nach ""Copy"""
        Me.chkNextLine.UseVisualStyleBackColor = True
        '
        'pnlSaveCnt
        '
        Me.pnlSaveCnt.Controls.Add(Me.lblSave2)
        Me.pnlSaveCnt.Controls.Add(Me.nudSaveCnt)
        Me.pnlSaveCnt.Controls.Add(Me.lblSave1)
        Me.pnlSaveCnt.Location = New System.Drawing.Point(8, 34)
        Me.pnlSaveCnt.Name = "pnlSaveCnt"
        Me.pnlSaveCnt.Size = New System.Drawing.Size(210, 22)
        Me.pnlSaveCnt.TabIndex = 3
        '
        'lblSave2
        '
        Me.lblSave2.AutoSize = True
        Me.lblSave2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSave2.Location = New System.Drawing.Point(119, 3)
        Me.lblSave2.Name = "lblSave2"
        Me.lblSave2.Size = New System.Drawing.Size(85, 13)
        Me.lblSave2.TabIndex = 1
        Me.lblSave2.Text = "Zeilen in tsv-neu"
        '
        'nudSaveCnt
        '
        Me.nudSaveCnt.Location = New System.Drawing.Point(79, 1)
        Me.nudSaveCnt.Name = "nudSaveCnt"
        Me.nudSaveCnt.Size = New System.Drawing.Size(38, 20)
        Me.nudSaveCnt.TabIndex = 2
        Me.nudSaveCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSave1
        '
        Me.lblSave1.AutoSize = True
        Me.lblSave1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSave1.Location = New System.Drawing.Point(3, 3)
        Me.lblSave1.Name = "lblSave1"
        Me.lblSave1.Size = New System.Drawing.Size(76, 13)
        Me.lblSave1.TabIndex = 1
        Me.lblSave1.Text = "Auto-Save alle"
        '
        'chkAllNames
        '
        Me.chkAllNames.AutoSize = True
        Me.chkAllNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllNames.Location = New System.Drawing.Point(12, 16)
        Me.chkAllNames.Name = "chkAllNames"
        Me.chkAllNames.Size = New System.Drawing.Size(218, 17)
        Me.chkAllNames.TabIndex = 0
        Me.chkAllNames.Text = "Ausgabe Bezeichnung in allen Sprachen"
        Me.chkAllNames.UseVisualStyleBackColor = True
        '
        'grpOrt
        '
        Me.grpOrt.Controls.Add(Me.lblOrtExpl)
        Me.grpOrt.Controls.Add(Me.txtOrt)
        Me.grpOrt.Controls.Add(Me.lblOrt)
        Me.grpOrt.Enabled = False
        Me.grpOrt.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOrt.Location = New System.Drawing.Point(12, 216)
        Me.grpOrt.Name = "grpOrt"
        Me.grpOrt.Size = New System.Drawing.Size(580, 50)
        Me.grpOrt.TabIndex = 2
        Me.grpOrt.TabStop = False
        Me.grpOrt.Text = "Definition Ortssuche"
        '
        'lblOrtExpl
        '
        Me.lblOrtExpl.AutoSize = True
        Me.lblOrtExpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrtExpl.Location = New System.Drawing.Point(230, 24)
        Me.lblOrtExpl.Name = "lblOrtExpl"
        Me.lblOrtExpl.Size = New System.Drawing.Size(105, 13)
        Me.lblOrtExpl.TabIndex = 2
        Me.lblOrtExpl.Text = "Jokerzeichen erlaubt"
        Me.lblOrtExpl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOrtExpl.Visible = False
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(75, 20)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(130, 20)
        Me.txtOrt.TabIndex = 1
        '
        'lblOrt
        '
        Me.lblOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrt.Location = New System.Drawing.Point(6, 22)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(69, 15)
        Me.lblOrt.TabIndex = 0
        Me.lblOrt.Text = "Ortsname:"
        Me.lblOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabListe
        '
        Me.tabListe.BackColor = System.Drawing.SystemColors.Control
        Me.tabListe.Controls.Add(Me.cmdHist)
        Me.tabListe.Controls.Add(Me.cmdOsm)
        Me.tabListe.Controls.Add(Me.cmdDist)
        Me.tabListe.Controls.Add(Me.cmdClipb)
        Me.tabListe.Controls.Add(Me.cmdOrtName)
        Me.tabListe.Controls.Add(Me.lblTsvDat)
        Me.tabListe.Controls.Add(Me.cmdPrev)
        Me.tabListe.Controls.Add(Me.cmdNext)
        Me.tabListe.Controls.Add(Me.cmdCopy)
        Me.tabListe.Controls.Add(Me.cmdBrowse)
        Me.tabListe.Controls.Add(Me.lblAnzAus)
        Me.tabListe.Controls.Add(Me.lblHeadOrt)
        Me.tabListe.Controls.Add(Me.lstAus)
        Me.tabListe.Location = New System.Drawing.Point(4, 22)
        Me.tabListe.Name = "tabListe"
        Me.tabListe.Padding = New System.Windows.Forms.Padding(3)
        Me.tabListe.Size = New System.Drawing.Size(604, 342)
        Me.tabListe.TabIndex = 8
        Me.tabListe.Text = " Listenausgabe "
        '
        'cmdHist
        '
        Me.cmdHist.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHist.Image = CType(resources.GetObject("cmdHist.Image"), System.Drawing.Image)
        Me.cmdHist.Location = New System.Drawing.Point(540, 317)
        Me.cmdHist.Name = "cmdHist"
        Me.cmdHist.Size = New System.Drawing.Size(24, 24)
        Me.cmdHist.TabIndex = 89
        Me.cmdHist.UseVisualStyleBackColor = True
        Me.cmdHist.Visible = False
        '
        'cmdOsm
        '
        Me.cmdOsm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOsm.Image = CType(resources.GetObject("cmdOsm.Image"), System.Drawing.Image)
        Me.cmdOsm.Location = New System.Drawing.Point(570, 317)
        Me.cmdOsm.Name = "cmdOsm"
        Me.cmdOsm.Size = New System.Drawing.Size(24, 24)
        Me.cmdOsm.TabIndex = 88
        Me.cmdOsm.UseVisualStyleBackColor = True
        Me.cmdOsm.Visible = False
        '
        'cmdDist
        '
        Me.cmdDist.Image = CType(resources.GetObject("cmdDist.Image"), System.Drawing.Image)
        Me.cmdDist.Location = New System.Drawing.Point(322, 4)
        Me.cmdDist.Name = "cmdDist"
        Me.cmdDist.Size = New System.Drawing.Size(24, 24)
        Me.cmdDist.TabIndex = 87
        Me.cmdDist.UseVisualStyleBackColor = True
        '
        'cmdClipb
        '
        Me.cmdClipb.Image = CType(resources.GetObject("cmdClipb.Image"), System.Drawing.Image)
        Me.cmdClipb.Location = New System.Drawing.Point(378, 4)
        Me.cmdClipb.Name = "cmdClipb"
        Me.cmdClipb.Size = New System.Drawing.Size(24, 24)
        Me.cmdClipb.TabIndex = 86
        Me.cmdClipb.UseVisualStyleBackColor = True
        '
        'cmdOrtName
        '
        Me.cmdOrtName.Image = CType(resources.GetObject("cmdOrtName.Image"), System.Drawing.Image)
        Me.cmdOrtName.Location = New System.Drawing.Point(350, 4)
        Me.cmdOrtName.Name = "cmdOrtName"
        Me.cmdOrtName.Size = New System.Drawing.Size(24, 24)
        Me.cmdOrtName.TabIndex = 85
        Me.cmdOrtName.UseVisualStyleBackColor = True
        '
        'lblTsvDat
        '
        Me.lblTsvDat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTsvDat.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTsvDat.Location = New System.Drawing.Point(12, 324)
        Me.lblTsvDat.Name = "lblTsvDat"
        Me.lblTsvDat.Size = New System.Drawing.Size(522, 13)
        Me.lblTsvDat.TabIndex = 83
        Me.lblTsvDat.Text = "Zeile xx: aaaa"
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"), System.Drawing.Image)
        Me.cmdPrev.Location = New System.Drawing.Point(292, 4)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(24, 24)
        Me.cmdPrev.TabIndex = 82
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.Location = New System.Drawing.Point(436, 4)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(24, 24)
        Me.cmdNext.TabIndex = 82
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.Location = New System.Drawing.Point(468, 4)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(24, 24)
        Me.cmdCopy.TabIndex = 80
        Me.cmdCopy.Text = "T"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'cmdBrowse
        '
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.Location = New System.Drawing.Point(406, 4)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(24, 24)
        Me.cmdBrowse.TabIndex = 81
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'lblAnzAus
        '
        Me.lblAnzAus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAnzAus.AutoSize = True
        Me.lblAnzAus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzAus.Location = New System.Drawing.Point(496, 11)
        Me.lblAnzAus.Name = "lblAnzAus"
        Me.lblAnzAus.Size = New System.Drawing.Size(98, 13)
        Me.lblAnzAus.TabIndex = 5
        Me.lblAnzAus.Text = "xx Zeilen in tsv-neu"
        Me.lblAnzAus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeadOrt
        '
        Me.lblHeadOrt.AutoSize = True
        Me.lblHeadOrt.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblHeadOrt.Location = New System.Drawing.Point(12, 13)
        Me.lblHeadOrt.Name = "lblHeadOrt"
        Me.lblHeadOrt.Size = New System.Drawing.Size(263, 13)
        Me.lblHeadOrt.TabIndex = 4
        Me.lblHeadOrt.Text = "Name || Typ || Übergeordnete Objekte || GOV Kennung"
        Me.lblHeadOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstAus
        '
        Me.lstAus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAus.Enabled = False
        Me.lstAus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAus.FormattingEnabled = True
        Me.lstAus.HorizontalScrollbar = True
        Me.lstAus.ItemHeight = 15
        Me.lstAus.Location = New System.Drawing.Point(12, 28)
        Me.lstAus.Name = "lstAus"
        Me.lstAus.Size = New System.Drawing.Size(581, 289)
        Me.lstAus.TabIndex = 3
        '
        'tabTsvList
        '
        Me.tabTsvList.BackColor = System.Drawing.SystemColors.Control
        Me.tabTsvList.Controls.Add(Me.pnlSaveTsvn)
        Me.tabTsvList.Controls.Add(Me.lblHeadTsvN)
        Me.tabTsvList.Controls.Add(Me.lstTsvN)
        Me.tabTsvList.Location = New System.Drawing.Point(4, 22)
        Me.tabTsvList.Name = "tabTsvList"
        Me.tabTsvList.Size = New System.Drawing.Size(604, 342)
        Me.tabTsvList.TabIndex = 6
        Me.tabTsvList.Text = "   tsv-neu Liste   "
        '
        'pnlSaveTsvn
        '
        Me.pnlSaveTsvn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSaveTsvn.Controls.Add(Me.cmdDelLine)
        Me.pnlSaveTsvn.Controls.Add(Me.cmdBrowseN)
        Me.pnlSaveTsvn.Controls.Add(Me.cmdSave)
        Me.pnlSaveTsvn.Controls.Add(Me.lblAnzAusN)
        Me.pnlSaveTsvn.Location = New System.Drawing.Point(410, 2)
        Me.pnlSaveTsvn.Name = "pnlSaveTsvn"
        Me.pnlSaveTsvn.Size = New System.Drawing.Size(194, 26)
        Me.pnlSaveTsvn.TabIndex = 86
        '
        'cmdDelLine
        '
        Me.cmdDelLine.Image = CType(resources.GetObject("cmdDelLine.Image"), System.Drawing.Image)
        Me.cmdDelLine.Location = New System.Drawing.Point(4, 2)
        Me.cmdDelLine.Name = "cmdDelLine"
        Me.cmdDelLine.Size = New System.Drawing.Size(24, 24)
        Me.cmdDelLine.TabIndex = 87
        Me.cmdDelLine.UseVisualStyleBackColor = True
        '
        'cmdBrowseN
        '
        Me.cmdBrowseN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseN.Image = CType(resources.GetObject("cmdBrowseN.Image"), System.Drawing.Image)
        Me.cmdBrowseN.Location = New System.Drawing.Point(32, 2)
        Me.cmdBrowseN.Name = "cmdBrowseN"
        Me.cmdBrowseN.Size = New System.Drawing.Size(24, 24)
        Me.cmdBrowseN.TabIndex = 86
        Me.cmdBrowseN.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(60, 2)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(24, 24)
        Me.cmdSave.TabIndex = 84
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblAnzAusN
        '
        Me.lblAnzAusN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAnzAusN.AutoSize = True
        Me.lblAnzAusN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzAusN.Location = New System.Drawing.Point(86, 9)
        Me.lblAnzAusN.Name = "lblAnzAusN"
        Me.lblAnzAusN.Size = New System.Drawing.Size(98, 13)
        Me.lblAnzAusN.TabIndex = 85
        Me.lblAnzAusN.Text = "xx Zeilen in tsv-neu"
        Me.lblAnzAusN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeadTsvN
        '
        Me.lblHeadTsvN.AutoSize = True
        Me.lblHeadTsvN.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblHeadTsvN.Location = New System.Drawing.Point(12, 13)
        Me.lblHeadTsvN.Name = "lblHeadTsvN"
        Me.lblHeadTsvN.Size = New System.Drawing.Size(257, 13)
        Me.lblHeadTsvN.TabIndex = 6
        Me.lblHeadTsvN.Text = "Name | Typ | Übergeordnete Objekte | GOV Kennung"
        Me.lblHeadTsvN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstTsvN
        '
        Me.lstTsvN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTsvN.Enabled = False
        Me.lstTsvN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTsvN.FormattingEnabled = True
        Me.lstTsvN.HorizontalScrollbar = True
        Me.lstTsvN.ItemHeight = 15
        Me.lstTsvN.Location = New System.Drawing.Point(12, 28)
        Me.lstTsvN.Name = "lstTsvN"
        Me.lstTsvN.Size = New System.Drawing.Size(581, 304)
        Me.lstTsvN.TabIndex = 5
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(420, 400)
        Me.cmdEditLog.Name = "cmdEditLog"
        Me.cmdEditLog.Size = New System.Drawing.Size(63, 24)
        Me.cmdEditLog.TabIndex = 1
        Me.cmdEditLog.Text = "&Edit Log"
        Me.cmdEditLog.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 439)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(634, 22)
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
        Me.cmdStart.Location = New System.Drawing.Point(230, 400)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(90, 24)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 425)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 99
        Me.lblCopyR.Text = "©  Max Muster,  2019-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(529, 400)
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
        Me.lblVersion.Location = New System.Drawing.Point(495, 425)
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
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.InitialDelay = 100
        Me.ToolTip2.ReshowDelay = 80
        '
        'cmdHome
        '
        Me.cmdHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHome.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHome.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdHome.Image = CType(resources.GetObject("cmdHome.Image"), System.Drawing.Image)
        Me.cmdHome.Location = New System.Drawing.Point(68, 400)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.Size = New System.Drawing.Size(28, 26)
        Me.cmdHome.TabIndex = 113
        Me.cmdHome.UseVisualStyleBackColor = False
        Me.cmdHome.Visible = False
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(28, 400)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 26)
        Me.cmdHilfe.TabIndex = 112
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'lblAutoSave
        '
        Me.lblAutoSave.AutoSize = True
        Me.lblAutoSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoSave.ForeColor = System.Drawing.Color.Green
        Me.lblAutoSave.Location = New System.Drawing.Point(340, 407)
        Me.lblAutoSave.Name = "lblAutoSave"
        Me.lblAutoSave.Size = New System.Drawing.Size(73, 13)
        Me.lblAutoSave.TabIndex = 114
        Me.lblAutoSave.Text = "Auto Saved"
        Me.lblAutoSave.Visible = False
        '
        'FrmGovCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 461)
        Me.Controls.Add(Me.lblAutoSave)
        Me.Controls.Add(Me.cmdHome)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.cmdEditLog)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblCopyR)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblVersion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 500)
        Me.Name = "FrmGovCheck"
        Me.Text = "GovCheck"
        Me.TabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpTsvOrt.ResumeLayout(False)
        Me.pnlTsvOrtE.ResumeLayout(False)
        Me.pnlTsvOrtE.PerformLayout()
        Me.pnlTsvOrt.ResumeLayout(False)
        Me.pnlTsvOrt.PerformLayout()
        Me.grpTsvPos.ResumeLayout(False)
        Me.pnlTsvPosE.ResumeLayout(False)
        Me.pnlTsvPosE.PerformLayout()
        Me.pnlTsvPos.ResumeLayout(False)
        Me.pnlTsvPos.PerformLayout()
        Me.grpTsvAbg.ResumeLayout(False)
        Me.pnlTsvAbg.ResumeLayout(False)
        Me.pnlTsvAbg.PerformLayout()
        Me.grpDataGrp.ResumeLayout(False)
        Me.grpDataGrp.PerformLayout()
        Me.tabDef.ResumeLayout(False)
        Me.grpAbg.ResumeLayout(False)
        Me.grpLaLo.ResumeLayout(False)
        Me.grpLaLo.PerformLayout()
        Me.grpKen.ResumeLayout(False)
        Me.pnlGov.ResumeLayout(False)
        Me.pnlGov.PerformLayout()
        Me.grpPos.ResumeLayout(False)
        Me.grpPos.PerformLayout()
        Me.pnlPos.ResumeLayout(False)
        Me.pnlPos.PerformLayout()
        CType(Me.nudPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        Me.pnlSaveCnt.ResumeLayout(False)
        Me.pnlSaveCnt.PerformLayout()
        CType(Me.nudSaveCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOrt.ResumeLayout(False)
        Me.grpOrt.PerformLayout()
        Me.tabListe.ResumeLayout(False)
        Me.tabListe.PerformLayout()
        Me.tabTsvList.ResumeLayout(False)
        Me.tabTsvList.PerformLayout()
        Me.pnlSaveTsvn.ResumeLayout(False)
        Me.pnlSaveTsvn.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
