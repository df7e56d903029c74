Partial Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrepMaps))
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.grpLink = New System.Windows.Forms.GroupBox()
        Me.txtOfbVerz = New System.Windows.Forms.TextBox()
        Me.lblOfbVerz = New System.Windows.Forms.Label()
        Me.lblDb = New System.Windows.Forms.Label()
        Me.pnlDb1 = New System.Windows.Forms.Panel()
        Me.pnlStbKenn = New System.Windows.Forms.Panel()
        Me.txtStbKenn = New System.Windows.Forms.TextBox()
        Me.lblStbKenn = New System.Windows.Forms.Label()
        Me.pnlDb2 = New System.Windows.Forms.Panel()
        Me.txtLinkUrl = New System.Windows.Forms.TextBox()
        Me.cmdLinkTest = New System.Windows.Forms.Button()
        Me.txtLinkOfb = New System.Windows.Forms.TextBox()
        Me.lblLink = New System.Windows.Forms.Label()
        Me.chkLinkOrt = New System.Windows.Forms.CheckBox()
        Me.chkLinkName = New System.Windows.Forms.CheckBox()
        Me.cmbDb = New System.Windows.Forms.ComboBox()
        Me.grpLngTsv = New System.Windows.Forms.GroupBox()
        Me.chkLngTsvDe = New System.Windows.Forms.CheckBox()
        Me.chkLngTsvEn = New System.Windows.Forms.CheckBox()
        Me.grpMaps = New System.Windows.Forms.GroupBox()
        Me.chkOsm = New System.Windows.Forms.CheckBox()
        Me.chkGom = New System.Windows.Forms.CheckBox()
        Me.lblListPers = New System.Windows.Forms.Label()
        Me.nudListPers = New System.Windows.Forms.NumericUpDown()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.grpGedDatei = New System.Windows.Forms.GroupBox()
        Me.cmdEditTsv = New System.Windows.Forms.Button()
        Me.lblTsvFile = New System.Windows.Forms.Label()
        Me.lblTsvNeu = New System.Windows.Forms.Label()
        Me.cmdEditGed = New System.Windows.Forms.Button()
        Me.txtGedDatei = New System.Windows.Forms.TextBox()
        Me.cmdGedLade = New System.Windows.Forms.Button()
        Me.grpSuch = New System.Windows.Forms.GroupBox()
        Me.grpVorNach = New System.Windows.Forms.GroupBox()
        Me.chkVorf = New System.Windows.Forms.CheckBox()
        Me.chkNachk = New System.Windows.Forms.CheckBox()
        Me.grpBase = New System.Windows.Forms.GroupBox()
        Me.rdbGroup = New System.Windows.Forms.RadioButton()
        Me.rdbIndi = New System.Windows.Forms.RadioButton()
        Me.lblIndiExpl = New System.Windows.Forms.Label()
        Me.cmdLoeTag = New System.Windows.Forms.Button()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.txtGov = New System.Windows.Forms.TextBox()
        Me.lblPlac = New System.Windows.Forms.Label()
        Me.txtIndi = New System.Windows.Forms.TextBox()
        Me.lblDateExpl = New System.Windows.Forms.Label()
        Me.lblGov = New System.Windows.Forms.Label()
        Me.lblSuchExpl = New System.Windows.Forms.Label()
        Me.txtPlac = New System.Windows.Forms.TextBox()
        Me.lblIndi = New System.Windows.Forms.Label()
        Me.tabHead = New System.Windows.Forms.TabPage()
        Me.grpOptOth = New System.Windows.Forms.GroupBox()
        Me.lblSupP = New System.Windows.Forms.Label()
        Me.txtSupP = New System.Windows.Forms.TextBox()
        Me.chkSupP = New System.Windows.Forms.CheckBox()
        Me.chkAddResi = New System.Windows.Forms.CheckBox()
        Me.chkBapm = New System.Windows.Forms.CheckBox()
        Me.grpOptTsv = New System.Windows.Forms.GroupBox()
        Me.chkLogLaLo = New System.Windows.Forms.CheckBox()
        Me.chkSupBase = New System.Windows.Forms.CheckBox()
        Me.chkLogOfb = New System.Windows.Forms.CheckBox()
        Me.chkLogMap = New System.Windows.Forms.CheckBox()
        Me.grpHeadMap = New System.Windows.Forms.GroupBox()
        Me.lblExplDb = New System.Windows.Forms.Label()
        Me.lblDbSelect1 = New System.Windows.Forms.Label()
        Me.chkNr2PlacOsm = New System.Windows.Forms.CheckBox()
        Me.lblDbSelect = New System.Windows.Forms.Label()
        Me.grpShowLng = New System.Windows.Forms.GroupBox()
        Me.rdbLngEn = New System.Windows.Forms.RadioButton()
        Me.rdbLngDe = New System.Windows.Forms.RadioButton()
        Me.lblHeadMap0 = New System.Windows.Forms.Label()
        Me.grpGom = New System.Windows.Forms.GroupBox()
        Me.lblLngGom = New System.Windows.Forms.Label()
        Me.txtTextGomDe = New System.Windows.Forms.TextBox()
        Me.lblTextGom = New System.Windows.Forms.Label()
        Me.txtTextGomEn = New System.Windows.Forms.TextBox()
        Me.lblColGom = New System.Windows.Forms.Label()
        Me.txtColGom = New System.Windows.Forms.TextBox()
        Me.grpOsm = New System.Windows.Forms.GroupBox()
        Me.lblLngOsm = New System.Windows.Forms.Label()
        Me.txtTextOsmDe = New System.Windows.Forms.TextBox()
        Me.txtTextOsmEn = New System.Windows.Forms.TextBox()
        Me.lblTextOsm = New System.Windows.Forms.Label()
        Me.lblColOsm = New System.Windows.Forms.Label()
        Me.txtColOsm = New System.Windows.Forms.TextBox()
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
        Me.prbMain = New System.Windows.Forms.ProgressBar()
        Me.grpMmsdDatei = New System.Windows.Forms.GroupBox()
        Me.cmbMmsdDatei = New System.Windows.Forms.ComboBox()
        Me.cmdMmsdSpeicher = New System.Windows.Forms.Button()
        Me.cmdMmsdLade = New System.Windows.Forms.Button()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.fileSave = New System.Windows.Forms.SaveFileDialog()
        Me.cmdHome = New System.Windows.Forms.Button()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.TabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpOption.SuspendLayout()
        Me.grpLink.SuspendLayout()
        Me.pnlDb1.SuspendLayout()
        Me.pnlStbKenn.SuspendLayout()
        Me.pnlDb2.SuspendLayout()
        Me.grpLngTsv.SuspendLayout()
        Me.grpMaps.SuspendLayout()
        CType(Me.nudListPers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGedDatei.SuspendLayout()
        Me.grpSuch.SuspendLayout()
        Me.grpVorNach.SuspendLayout()
        Me.grpBase.SuspendLayout()
        Me.tabHead.SuspendLayout()
        Me.grpOptOth.SuspendLayout()
        Me.grpOptTsv.SuspendLayout()
        Me.grpHeadMap.SuspendLayout()
        Me.grpShowLng.SuspendLayout()
        Me.grpGom.SuspendLayout()
        Me.grpOsm.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.grpMmsdDatei.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.Location = New System.Drawing.Point(112, 536)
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
        Me.lblTitel.Size = New System.Drawing.Size(650, 20)
        Me.lblTitel.TabIndex = 103
        Me.lblTitel.Text = "Aufbereiten tsv-Datei für interaktive Online-Karten aus ged-Datei"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.tabBase)
        Me.TabMain.Controls.Add(Me.tabHead)
        Me.TabMain.Location = New System.Drawing.Point(12, 27)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(642, 444)
        Me.TabMain.TabIndex = 102
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpOption)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Controls.Add(Me.grpGedDatei)
        Me.tabBase.Controls.Add(Me.grpSuch)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(634, 418)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = "   Basisdaten   "
        '
        'grpOption
        '
        Me.grpOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOption.Controls.Add(Me.grpLink)
        Me.grpOption.Controls.Add(Me.grpLngTsv)
        Me.grpOption.Controls.Add(Me.grpMaps)
        Me.grpOption.Controls.Add(Me.lblListPers)
        Me.grpOption.Controls.Add(Me.nudListPers)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(12, 270)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(610, 138)
        Me.grpOption.TabIndex = 66
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Optionen für tsv-Datei"
        '
        'grpLink
        '
        Me.grpLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLink.Controls.Add(Me.txtOfbVerz)
        Me.grpLink.Controls.Add(Me.lblOfbVerz)
        Me.grpLink.Controls.Add(Me.lblDb)
        Me.grpLink.Controls.Add(Me.pnlDb1)
        Me.grpLink.Controls.Add(Me.cmbDb)
        Me.grpLink.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpLink.Location = New System.Drawing.Point(254, 14)
        Me.grpLink.Name = "grpLink"
        Me.grpLink.Size = New System.Drawing.Size(344, 112)
        Me.grpLink.TabIndex = 83
        Me.grpLink.TabStop = False
        Me.grpLink.Text = "Verlinken mit ..."
        '
        'txtOfbVerz
        '
        Me.txtOfbVerz.Location = New System.Drawing.Point(197, 13)
        Me.txtOfbVerz.Name = "txtOfbVerz"
        Me.txtOfbVerz.Size = New System.Drawing.Size(139, 20)
        Me.txtOfbVerz.TabIndex = 79
        Me.txtOfbVerz.Text = "D:/"
        '
        'lblOfbVerz
        '
        Me.lblOfbVerz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOfbVerz.Location = New System.Drawing.Point(102, 14)
        Me.lblOfbVerz.Name = "lblOfbVerz"
        Me.lblOfbVerz.Size = New System.Drawing.Size(92, 16)
        Me.lblOfbVerz.TabIndex = 78
        Me.lblOfbVerz.Text = "OFB AusgVerz"
        Me.lblOfbVerz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDb
        '
        Me.lblDb.AutoSize = True
        Me.lblDb.Location = New System.Drawing.Point(115, 16)
        Me.lblDb.Name = "lblDb"
        Me.lblDb.Size = New System.Drawing.Size(95, 13)
        Me.lblDb.TabIndex = 77
        Me.lblDb.Text = "ofb.genealogy.net "
        '
        'pnlDb1
        '
        Me.pnlDb1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDb1.Controls.Add(Me.pnlStbKenn)
        Me.pnlDb1.Controls.Add(Me.pnlDb2)
        Me.pnlDb1.Controls.Add(Me.chkLinkOrt)
        Me.pnlDb1.Controls.Add(Me.chkLinkName)
        Me.pnlDb1.Enabled = False
        Me.pnlDb1.Location = New System.Drawing.Point(11, 35)
        Me.pnlDb1.Name = "pnlDb1"
        Me.pnlDb1.Size = New System.Drawing.Size(326, 72)
        Me.pnlDb1.TabIndex = 76
        '
        'pnlStbKenn
        '
        Me.pnlStbKenn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStbKenn.Controls.Add(Me.txtStbKenn)
        Me.pnlStbKenn.Controls.Add(Me.lblStbKenn)
        Me.pnlStbKenn.Enabled = False
        Me.pnlStbKenn.Location = New System.Drawing.Point(64, 47)
        Me.pnlStbKenn.Name = "pnlStbKenn"
        Me.pnlStbKenn.Size = New System.Drawing.Size(261, 22)
        Me.pnlStbKenn.TabIndex = 87
        '
        'txtStbKenn
        '
        Me.txtStbKenn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStbKenn.Location = New System.Drawing.Point(122, 0)
        Me.txtStbKenn.Name = "txtStbKenn"
        Me.txtStbKenn.Size = New System.Drawing.Size(136, 20)
        Me.txtStbKenn.TabIndex = 86
        Me.txtStbKenn.Text = "1"
        '
        'lblStbKenn
        '
        Me.lblStbKenn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStbKenn.Location = New System.Drawing.Point(1, 1)
        Me.lblStbKenn.Name = "lblStbKenn"
        Me.lblStbKenn.Size = New System.Drawing.Size(118, 16)
        Me.lblStbKenn.TabIndex = 85
        Me.lblStbKenn.Text = "Stammbaum-Kennung"
        Me.lblStbKenn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlDb2
        '
        Me.pnlDb2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDb2.Controls.Add(Me.txtLinkUrl)
        Me.pnlDb2.Controls.Add(Me.cmdLinkTest)
        Me.pnlDb2.Controls.Add(Me.txtLinkOfb)
        Me.pnlDb2.Controls.Add(Me.lblLink)
        Me.pnlDb2.Enabled = False
        Me.pnlDb2.Location = New System.Drawing.Point(64, 0)
        Me.pnlDb2.Name = "pnlDb2"
        Me.pnlDb2.Size = New System.Drawing.Size(261, 70)
        Me.pnlDb2.TabIndex = 75
        '
        'txtLinkUrl
        '
        Me.txtLinkUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLinkUrl.Location = New System.Drawing.Point(2, 23)
        Me.txtLinkUrl.Name = "txtLinkUrl"
        Me.txtLinkUrl.Size = New System.Drawing.Size(256, 20)
        Me.txtLinkUrl.TabIndex = 85
        '
        'cmdLinkTest
        '
        Me.cmdLinkTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLinkTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLinkTest.Location = New System.Drawing.Point(226, 1)
        Me.cmdLinkTest.Name = "cmdLinkTest"
        Me.cmdLinkTest.Size = New System.Drawing.Size(32, 20)
        Me.cmdLinkTest.TabIndex = 74
        Me.cmdLinkTest.Text = "Test"
        Me.cmdLinkTest.UseVisualStyleBackColor = True
        '
        'txtLinkOfb
        '
        Me.txtLinkOfb.Location = New System.Drawing.Point(2, 23)
        Me.txtLinkOfb.Name = "txtLinkOfb"
        Me.txtLinkOfb.Size = New System.Drawing.Size(256, 20)
        Me.txtLinkOfb.TabIndex = 1
        '
        'lblLink
        '
        Me.lblLink.AutoSize = True
        Me.lblLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLink.Location = New System.Drawing.Point(2, 7)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(162, 13)
        Me.lblLink.TabIndex = 73
        Me.lblLink.Text = "mit welchem OFB / welcher URL"
        Me.lblLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkLinkOrt
        '
        Me.chkLinkOrt.AutoSize = True
        Me.chkLinkOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLinkOrt.Location = New System.Drawing.Point(1, 26)
        Me.chkLinkOrt.Name = "chkLinkOrt"
        Me.chkLinkOrt.Size = New System.Drawing.Size(46, 17)
        Me.chkLinkOrt.TabIndex = 0
        Me.chkLinkOrt.Text = "Orte"
        Me.chkLinkOrt.UseVisualStyleBackColor = True
        '
        'chkLinkName
        '
        Me.chkLinkName.AutoSize = True
        Me.chkLinkName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLinkName.Location = New System.Drawing.Point(1, 6)
        Me.chkLinkName.Name = "chkLinkName"
        Me.chkLinkName.Size = New System.Drawing.Size(60, 17)
        Me.chkLinkName.TabIndex = 0
        Me.chkLinkName.Text = "Namen"
        Me.chkLinkName.UseVisualStyleBackColor = True
        '
        'cmbDb
        '
        Me.cmbDb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDb.FormattingEnabled = True
        Me.cmbDb.Items.AddRange(New Object() {"", "CompGen DB", "TNG DB", "Webtrees DB"})
        Me.cmbDb.Location = New System.Drawing.Point(12, 14)
        Me.cmbDb.MaxDropDownItems = 3
        Me.cmbDb.Name = "cmbDb"
        Me.cmbDb.Size = New System.Drawing.Size(90, 21)
        Me.cmbDb.TabIndex = 75
        '
        'grpLngTsv
        '
        Me.grpLngTsv.Controls.Add(Me.chkLngTsvDe)
        Me.grpLngTsv.Controls.Add(Me.chkLngTsvEn)
        Me.grpLngTsv.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpLngTsv.Location = New System.Drawing.Point(139, 14)
        Me.grpLngTsv.Name = "grpLngTsv"
        Me.grpLngTsv.Size = New System.Drawing.Size(105, 38)
        Me.grpLngTsv.TabIndex = 1
        Me.grpLngTsv.TabStop = False
        Me.grpLngTsv.Text = "Ausgabetexte"
        '
        'chkLngTsvDe
        '
        Me.chkLngTsvDe.AutoSize = True
        Me.chkLngTsvDe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLngTsvDe.Location = New System.Drawing.Point(10, 16)
        Me.chkLngTsvDe.Name = "chkLngTsvDe"
        Me.chkLngTsvDe.Size = New System.Drawing.Size(41, 17)
        Me.chkLngTsvDe.TabIndex = 0
        Me.chkLngTsvDe.Text = "-de"
        Me.chkLngTsvDe.UseVisualStyleBackColor = True
        '
        'chkLngTsvEn
        '
        Me.chkLngTsvEn.AutoSize = True
        Me.chkLngTsvEn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLngTsvEn.Location = New System.Drawing.Point(56, 16)
        Me.chkLngTsvEn.Name = "chkLngTsvEn"
        Me.chkLngTsvEn.Size = New System.Drawing.Size(41, 17)
        Me.chkLngTsvEn.TabIndex = 0
        Me.chkLngTsvEn.Text = "-en"
        Me.chkLngTsvEn.UseVisualStyleBackColor = True
        '
        'grpMaps
        '
        Me.grpMaps.Controls.Add(Me.chkOsm)
        Me.grpMaps.Controls.Add(Me.chkGom)
        Me.grpMaps.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpMaps.Location = New System.Drawing.Point(12, 16)
        Me.grpMaps.Name = "grpMaps"
        Me.grpMaps.Size = New System.Drawing.Size(116, 58)
        Me.grpMaps.TabIndex = 83
        Me.grpMaps.TabStop = False
        Me.grpMaps.Text = "Erstelle tsv für ..."
        '
        'chkOsm
        '
        Me.chkOsm.AutoSize = True
        Me.chkOsm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOsm.Location = New System.Drawing.Point(10, 16)
        Me.chkOsm.Name = "chkOsm"
        Me.chkOsm.Size = New System.Drawing.Size(101, 17)
        Me.chkOsm.TabIndex = 85
        Me.chkOsm.Text = "OpenStreetMap"
        Me.chkOsm.UseVisualStyleBackColor = True
        '
        'chkGom
        '
        Me.chkGom.AutoSize = True
        Me.chkGom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGom.Location = New System.Drawing.Point(10, 36)
        Me.chkGom.Name = "chkGom"
        Me.chkGom.Size = New System.Drawing.Size(89, 17)
        Me.chkGom.TabIndex = 85
        Me.chkGom.Text = "Google Maps"
        Me.chkGom.UseVisualStyleBackColor = True
        '
        'lblListPers
        '
        Me.lblListPers.AutoSize = True
        Me.lblListPers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListPers.Location = New System.Drawing.Point(66, 86)
        Me.lblListPers.Name = "lblListPers"
        Me.lblListPers.Size = New System.Drawing.Size(150, 13)
        Me.lblListPers.TabIndex = 5
        Me.lblListPers.Text = "max Personen in Liste, 0 = alle"
        '
        'nudListPers
        '
        Me.nudListPers.Location = New System.Drawing.Point(22, 84)
        Me.nudListPers.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudListPers.Name = "nudListPers"
        Me.nudListPers.Size = New System.Drawing.Size(40, 20)
        Me.nudListPers.TabIndex = 3
        Me.nudListPers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudListPers.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(12, 8)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(574, 26)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'grpGedDatei
        '
        Me.grpGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGedDatei.Controls.Add(Me.cmdEditTsv)
        Me.grpGedDatei.Controls.Add(Me.lblTsvFile)
        Me.grpGedDatei.Controls.Add(Me.lblTsvNeu)
        Me.grpGedDatei.Controls.Add(Me.cmdEditGed)
        Me.grpGedDatei.Controls.Add(Me.txtGedDatei)
        Me.grpGedDatei.Controls.Add(Me.cmdGedLade)
        Me.grpGedDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGedDatei.Location = New System.Drawing.Point(12, 36)
        Me.grpGedDatei.Name = "grpGedDatei"
        Me.grpGedDatei.Size = New System.Drawing.Size(610, 82)
        Me.grpGedDatei.TabIndex = 11
        Me.grpGedDatei.TabStop = False
        Me.grpGedDatei.Text = "Verarbeite ged-Datei"
        '
        'cmdEditTsv
        '
        Me.cmdEditTsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsv.Location = New System.Drawing.Point(540, 50)
        Me.cmdEditTsv.Name = "cmdEditTsv"
        Me.cmdEditTsv.Size = New System.Drawing.Size(61, 24)
        Me.cmdEditTsv.TabIndex = 73
        Me.cmdEditTsv.Text = "Edit tsv"
        Me.cmdEditTsv.UseVisualStyleBackColor = True
        '
        'lblTsvFile
        '
        Me.lblTsvFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvFile.Location = New System.Drawing.Point(15, 57)
        Me.lblTsvFile.Name = "lblTsvFile"
        Me.lblTsvFile.Size = New System.Drawing.Size(509, 16)
        Me.lblTsvFile.TabIndex = 72
        Me.lblTsvFile.Text = "..."
        '
        'lblTsvNeu
        '
        Me.lblTsvNeu.AutoSize = True
        Me.lblTsvNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvNeu.Location = New System.Drawing.Point(7, 41)
        Me.lblTsvNeu.Name = "lblTsvNeu"
        Me.lblTsvNeu.Size = New System.Drawing.Size(227, 13)
        Me.lblTsvNeu.TabIndex = 71
        Me.lblTsvNeu.Text = "Ergebnis-Dateien (bis zu 8) - gespeichert unter:"
        '
        'cmdEditGed
        '
        Me.cmdEditGed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditGed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditGed.Location = New System.Drawing.Point(566, 16)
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
        Me.txtGedDatei.Size = New System.Drawing.Size(512, 20)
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
        Me.cmdGedLade.Location = New System.Drawing.Point(534, 16)
        Me.cmdGedLade.Name = "cmdGedLade"
        Me.cmdGedLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdGedLade.TabIndex = 0
        '
        'grpSuch
        '
        Me.grpSuch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSuch.Controls.Add(Me.grpVorNach)
        Me.grpSuch.Controls.Add(Me.grpBase)
        Me.grpSuch.Controls.Add(Me.lblIndiExpl)
        Me.grpSuch.Controls.Add(Me.cmdLoeTag)
        Me.grpSuch.Controls.Add(Me.lblDate)
        Me.grpSuch.Controls.Add(Me.txtDate)
        Me.grpSuch.Controls.Add(Me.txtGov)
        Me.grpSuch.Controls.Add(Me.lblPlac)
        Me.grpSuch.Controls.Add(Me.txtIndi)
        Me.grpSuch.Controls.Add(Me.lblDateExpl)
        Me.grpSuch.Controls.Add(Me.lblGov)
        Me.grpSuch.Controls.Add(Me.lblSuchExpl)
        Me.grpSuch.Controls.Add(Me.txtPlac)
        Me.grpSuch.Controls.Add(Me.lblIndi)
        Me.grpSuch.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpSuch.Location = New System.Drawing.Point(12, 120)
        Me.grpSuch.Name = "grpSuch"
        Me.grpSuch.Size = New System.Drawing.Size(610, 148)
        Me.grpSuch.TabIndex = 20
        Me.grpSuch.TabStop = False
        Me.grpSuch.Text = "Suchkriterien definieren"
        '
        'grpVorNach
        '
        Me.grpVorNach.Controls.Add(Me.chkVorf)
        Me.grpVorNach.Controls.Add(Me.chkNachk)
        Me.grpVorNach.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpVorNach.Location = New System.Drawing.Point(12, 79)
        Me.grpVorNach.Name = "grpVorNach"
        Me.grpVorNach.Size = New System.Drawing.Size(118, 60)
        Me.grpVorNach.TabIndex = 83
        Me.grpVorNach.TabStop = False
        Me.grpVorNach.Text = "Füge hinzu ..."
        '
        'chkVorf
        '
        Me.chkVorf.AutoSize = True
        Me.chkVorf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVorf.Location = New System.Drawing.Point(10, 16)
        Me.chkVorf.Name = "chkVorf"
        Me.chkVorf.Size = New System.Drawing.Size(72, 17)
        Me.chkVorf.TabIndex = 85
        Me.chkVorf.Text = "Vorfahren"
        Me.chkVorf.UseVisualStyleBackColor = True
        '
        'chkNachk
        '
        Me.chkNachk.AutoSize = True
        Me.chkNachk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNachk.Location = New System.Drawing.Point(10, 36)
        Me.chkNachk.Name = "chkNachk"
        Me.chkNachk.Size = New System.Drawing.Size(92, 17)
        Me.chkNachk.TabIndex = 85
        Me.chkNachk.Text = "Nachkommen"
        Me.chkNachk.UseVisualStyleBackColor = True
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.rdbGroup)
        Me.grpBase.Controls.Add(Me.rdbIndi)
        Me.grpBase.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpBase.Location = New System.Drawing.Point(12, 16)
        Me.grpBase.Name = "grpBase"
        Me.grpBase.Size = New System.Drawing.Size(118, 60)
        Me.grpBase.TabIndex = 83
        Me.grpBase.TabStop = False
        Me.grpBase.Text = "Ausgangspunkt"
        '
        'rdbGroup
        '
        Me.rdbGroup.AutoSize = True
        Me.rdbGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbGroup.Location = New System.Drawing.Point(10, 36)
        Me.rdbGroup.Name = "rdbGroup"
        Me.rdbGroup.Size = New System.Drawing.Size(103, 17)
        Me.rdbGroup.TabIndex = 1
        Me.rdbGroup.Text = "Personengruppe"
        Me.rdbGroup.UseVisualStyleBackColor = True
        '
        'rdbIndi
        '
        Me.rdbIndi.AutoSize = True
        Me.rdbIndi.Checked = True
        Me.rdbIndi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbIndi.Location = New System.Drawing.Point(10, 16)
        Me.rdbIndi.Name = "rdbIndi"
        Me.rdbIndi.Size = New System.Drawing.Size(85, 17)
        Me.rdbIndi.TabIndex = 0
        Me.rdbIndi.TabStop = True
        Me.rdbIndi.Text = "Einzelperson"
        Me.rdbIndi.UseVisualStyleBackColor = True
        '
        'lblIndiExpl
        '
        Me.lblIndiExpl.AutoSize = True
        Me.lblIndiExpl.Enabled = False
        Me.lblIndiExpl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndiExpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndiExpl.Location = New System.Drawing.Point(318, 34)
        Me.lblIndiExpl.Name = "lblIndiExpl"
        Me.lblIndiExpl.Size = New System.Drawing.Size(36, 12)
        Me.lblIndiExpl.TabIndex = 84
        Me.lblIndiExpl.Text = "@Ixx@"
        '
        'cmdLoeTag
        '
        Me.cmdLoeTag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag.Image = CType(resources.GetObject("cmdLoeTag.Image"), System.Drawing.Image)
        Me.cmdLoeTag.Location = New System.Drawing.Point(584, 120)
        Me.cmdLoeTag.Name = "cmdLoeTag"
        Me.cmdLoeTag.Size = New System.Drawing.Size(17, 19)
        Me.cmdLoeTag.TabIndex = 21
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.AutoSize = True
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(500, 57)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(bsDaI, 13)
        Me.lblDate.TabIndex = 82
        Me.lblDate.Text = "Jahre"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDate
        '
        Me.txtDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDate.Location = New System.Drawing.Point(534, 53)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(64, 20)
        Me.txtDate.TabIndex = 7
        Me.txtDate.Text = "1650-1680"
        '
        'txtGov
        '
        Me.txtGov.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGov.Location = New System.Drawing.Point(180, 76)
        Me.txtGov.Name = "txtGov"
        Me.txtGov.Size = New System.Drawing.Size(134, 20)
        Me.txtGov.TabIndex = 5
        '
        'lblPlac
        '
        Me.lblPlac.AutoSize = True
        Me.lblPlac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlac.Location = New System.Drawing.Point(144, 57)
        Me.lblPlac.Name = "lblPlac"
        Me.lblPlac.Size = New System.Drawing.Size(34, 13)
        Me.lblPlac.TabIndex = 73
        Me.lblPlac.Text = "PLAC"
        Me.lblPlac.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtIndi
        '
        Me.txtIndi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIndi.Location = New System.Drawing.Point(180, 30)
        Me.txtIndi.Name = "txtIndi"
        Me.txtIndi.Size = New System.Drawing.Size(134, 20)
        Me.txtIndi.TabIndex = 3
        '
        'lblDateExpl
        '
        Me.lblDateExpl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateExpl.AutoSize = True
        Me.lblDateExpl.Enabled = False
        Me.lblDateExpl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateExpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateExpl.Location = New System.Drawing.Point(514, 74)
        Me.lblDateExpl.Name = "lblDateExpl"
        Me.lblDateExpl.Size = New System.Drawing.Size(86, 12)
        Me.lblDateExpl.TabIndex = 74
        Me.lblDateExpl.Text = "von-bis:  JJJJ-JJJJ"
        '
        'lblGov
        '
        Me.lblGov.AutoSize = True
        Me.lblGov.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGov.Location = New System.Drawing.Point(142, 80)
        Me.lblGov.Name = "lblGov"
        Me.lblGov.Size = New System.Drawing.Size(36, 13)
        Me.lblGov.TabIndex = 74
        Me.lblGov.Text = "_GOV"
        '
        'lblSuchExpl
        '
        Me.lblSuchExpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSuchExpl.Location = New System.Drawing.Point(177, 99)
        Me.lblSuchExpl.Name = "lblSuchExpl"
        Me.lblSuchExpl.Size = New System.Drawing.Size(401, 41)
        Me.lblSuchExpl.TabIndex = 68
        Me.lblSuchExpl.Text = "Auswahl bei Personengruppe: PLAC oder _GOV definieren und Jahre." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PLAC/_GOV: exakt wie in ged-Datei, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Jahre: als 2 Werte in" &
    " der FORM vonJJJJ-bisJJJJ"
        '
        'txtPlac
        '
        Me.txtPlac.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPlac.Location = New System.Drawing.Point(180, 53)
        Me.txtPlac.Name = "txtPlac"
        Me.txtPlac.Size = New System.Drawing.Size(310, 20)
        Me.txtPlac.TabIndex = 6
        '
        'lblIndi
        '
        Me.lblIndi.AutoSize = True
        Me.lblIndi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndi.Location = New System.Drawing.Point(136, 34)
        Me.lblIndi.Name = "lblIndi"
        Me.lblIndi.Size = New System.Drawing.Size(41, 13)
        Me.lblIndi.TabIndex = 75
        Me.lblIndi.Text = "INDI Id"
        '
        'tabHead
        '
        Me.tabHead.BackColor = System.Drawing.SystemColors.Control
        Me.tabHead.Controls.Add(Me.grpOptOth)
        Me.tabHead.Controls.Add(Me.grpOptTsv)
        Me.tabHead.Controls.Add(Me.grpHeadMap)
        Me.tabHead.Location = New System.Drawing.Point(4, 22)
        Me.tabHead.Name = "tabHead"
        Me.tabHead.Size = New System.Drawing.Size(634, 418)
        Me.tabHead.TabIndex = 6
        Me.tabHead.Text = "   Optionen / Kopfzeilen tsv-Datei   "
        '
        'grpOptOth
        '
        Me.grpOptOth.Controls.Add(Me.lblSupP)
        Me.grpOptOth.Controls.Add(Me.txtSupP)
        Me.grpOptOth.Controls.Add(Me.chkSupP)
        Me.grpOptOth.Controls.Add(Me.chkAddResi)
        Me.grpOptOth.Controls.Add(Me.chkBapm)
        Me.grpOptOth.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptOth.Location = New System.Drawing.Point(220, 10)
        Me.grpOptOth.Name = "grpOptOth"
        Me.grpOptOth.Size = New System.Drawing.Size(403, 82)
        Me.grpOptOth.TabIndex = 2
        Me.grpOptOth.TabStop = False
        Me.grpOptOth.Text = "weitere Optionen"
        '
        'lblSupP
        '
        Me.lblSupP.AutoSize = True
        Me.lblSupP.Enabled = False
        Me.lblSupP.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSupP.Location = New System.Drawing.Point(163, 37)
        Me.lblSupP.Name = "lblSupP"
        Me.lblSupP.Size = New System.Drawing.Size(166, 12)
        Me.lblSupP.TabIndex = 15
        Me.lblSupP.Text = "Kleinschrift + mehrere durch "";"" getrennt"
        '
        'txtSupP
        '
        Me.txtSupP.Enabled = False
        Me.txtSupP.Location = New System.Drawing.Point(32, 51)
        Me.txtSupP.Name = "txtSupP"
        Me.txtSupP.Size = New System.Drawing.Size(iDaysSave, 20)
        Me.txtSupP.TabIndex = 14
        '
        'chkSupP
        '
        Me.chkSupP.AutoSize = True
        Me.chkSupP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupP.Location = New System.Drawing.Point(12, 34)
        Me.chkSupP.Name = "chkSupP"
        Me.chkSupP.Size = New System.Drawing.Size(145, 17)
        Me.chkSupP.TabIndex = 13
        Me.chkSupP.Text = "Unterdrücke PLAC Texte"
        Me.chkSupP.UseVisualStyleBackColor = True
        '
        'chkAddResi
        '
        Me.chkAddResi.AutoSize = True
        Me.chkAddResi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAddResi.Location = New System.Drawing.Point(261, 16)
        Me.chkAddResi.Name = "chkAddResi"
        Me.chkAddResi.Size = New System.Drawing.Size(130, 17)
        Me.chkAddResi.TabIndex = 0
        Me.chkAddResi.Text = "RESI.PLAC einbinden"
        Me.chkAddResi.UseVisualStyleBackColor = True
        '
        'chkBapm
        '
        Me.chkBapm.AutoSize = True
        Me.chkBapm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBapm.Location = New System.Drawing.Point(12, 16)
        Me.chkBapm.Name = "chkBapm"
        Me.chkBapm.Size = New System.Drawing.Size(198, 17)
        Me.chkBapm.TabIndex = 0
        Me.chkBapm.Text = "BAPM als Taufe - zusätzlich zu CHR"
        Me.chkBapm.UseVisualStyleBackColor = True
        '
        'grpOptTsv
        '
        Me.grpOptTsv.Controls.Add(Me.chkLogLaLo)
        Me.grpOptTsv.Controls.Add(Me.chkSupBase)
        Me.grpOptTsv.Controls.Add(Me.chkLogOfb)
        Me.grpOptTsv.Controls.Add(Me.chkLogMap)
        Me.grpOptTsv.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptTsv.Location = New System.Drawing.Point(12, 10)
        Me.grpOptTsv.Name = "grpOptTsv"
        Me.grpOptTsv.Size = New System.Drawing.Size(197, 82)
        Me.grpOptTsv.TabIndex = 1
        Me.grpOptTsv.TabStop = False
        Me.grpOptTsv.Text = "Optionen für die log-Datei Ausgabe"
        '
        'chkLogLaLo
        '
        Me.chkLogLaLo.AutoSize = True
        Me.chkLogLaLo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogLaLo.Location = New System.Drawing.Point(12, 34)
        Me.chkLogLaLo.Name = "chkLogLaLo"
        Me.chkLogLaLo.Size = New System.Drawing.Size(116, 17)
        Me.chkLogLaLo.TabIndex = 84
        Me.chkLogLaLo.Text = "LATI/LONG Fehler"
        Me.chkLogLaLo.UseVisualStyleBackColor = True
        '
        'chkSupBase
        '
        Me.chkSupBase.AutoSize = True
        Me.chkSupBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupBase.Location = New System.Drawing.Point(12, 52)
        Me.chkSupBase.Name = "chkSupBase"
        Me.chkSupBase.Size = New System.Drawing.Size(156, 17)
        Me.chkSupBase.TabIndex = 2
        Me.chkSupBase.Text = "Unterdrücke ""Basisgruppe"""
        Me.chkSupBase.UseVisualStyleBackColor = True
        '
        'chkLogOfb
        '
        Me.chkLogOfb.AutoSize = True
        Me.chkLogOfb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogOfb.Location = New System.Drawing.Point(110, 16)
        Me.chkLogOfb.Name = "chkLogOfb"
        Me.chkLogOfb.Size = New System.Drawing.Size(78, 17)
        Me.chkLogOfb.TabIndex = 84
        Me.chkLogOfb.Text = "Orte Fehler"
        Me.chkLogOfb.UseVisualStyleBackColor = True
        '
        'chkLogMap
        '
        Me.chkLogMap.AutoSize = True
        Me.chkLogMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogMap.Location = New System.Drawing.Point(12, 16)
        Me.chkLogMap.Name = "chkLogMap"
        Me.chkLogMap.Size = New System.Drawing.Size(81, 17)
        Me.chkLogMap.TabIndex = 84
        Me.chkLogMap.Text = "MAP Fehler"
        Me.chkLogMap.UseVisualStyleBackColor = True
        '
        'grpHeadMap
        '
        Me.grpHeadMap.Controls.Add(Me.lblExplDb)
        Me.grpHeadMap.Controls.Add(Me.lblDbSelect1)
        Me.grpHeadMap.Controls.Add(Me.chkNr2PlacOsm)
        Me.grpHeadMap.Controls.Add(Me.lblDbSelect)
        Me.grpHeadMap.Controls.Add(Me.grpShowLng)
        Me.grpHeadMap.Controls.Add(Me.lblHeadMap0)
        Me.grpHeadMap.Controls.Add(Me.grpGom)
        Me.grpHeadMap.Controls.Add(Me.grpOsm)
        Me.grpHeadMap.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpHeadMap.Location = New System.Drawing.Point(12, 96)
        Me.grpHeadMap.Name = "grpHeadMap"
        Me.grpHeadMap.Size = New System.Drawing.Size(610, 310)
        Me.grpHeadMap.TabIndex = 0
        Me.grpHeadMap.TabStop = False
        Me.grpHeadMap.Text = "Definition der Kopfzeilen für ..."
        '
        'lblExplDb
        '
        Me.lblExplDb.AutoSize = True
        Me.lblExplDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplDb.Location = New System.Drawing.Point(16, 271)
        Me.lblExplDb.Name = "lblExplDb"
        Me.lblExplDb.Size = New System.Drawing.Size(565, 26)
        Me.lblExplDb.TabIndex = 7
        Me.lblExplDb.Text = resources.GetString("lblExplDb.Text")
        '
        'lblDbSelect1
        '
        Me.lblDbSelect1.AutoSize = True
        Me.lblDbSelect1.Location = New System.Drawing.Point(252, 68)
        Me.lblDbSelect1.Name = "lblDbSelect1"
        Me.lblDbSelect1.Size = New System.Drawing.Size(48, 13)
        Me.lblDbSelect1.TabIndex = 6
        Me.lblDbSelect1.Text = "ComGen"
        '
        'chkNr2PlacOsm
        '
        Me.chkNr2PlacOsm.AutoSize = True
        Me.chkNr2PlacOsm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNr2PlacOsm.Location = New System.Drawing.Point(457, 66)
        Me.chkNr2PlacOsm.Name = "chkNr2PlacOsm"
        Me.chkNr2PlacOsm.Size = New System.Drawing.Size(125, 17)
        Me.chkNr2PlacOsm.TabIndex = 0
        Me.chkNr2PlacOsm.Text = "Loc Spalten für OSM"
        Me.chkNr2PlacOsm.UseVisualStyleBackColor = True
        '
        'lblDbSelect
        '
        Me.lblDbSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDbSelect.Location = New System.Drawing.Point(156, 66)
        Me.lblDbSelect.Name = "lblDbSelect"
        Me.lblDbSelect.Size = New System.Drawing.Size(97, 16)
        Me.lblDbSelect.TabIndex = 6
        Me.lblDbSelect.Text = "selektierte DB:"
        Me.lblDbSelect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpShowLng
        '
        Me.grpShowLng.Controls.Add(Me.rdbLngEn)
        Me.grpShowLng.Controls.Add(Me.rdbLngDe)
        Me.grpShowLng.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpShowLng.Location = New System.Drawing.Point(12, 50)
        Me.grpShowLng.Name = "grpShowLng"
        Me.grpShowLng.Size = New System.Drawing.Size(105, 38)
        Me.grpShowLng.TabIndex = 1
        Me.grpShowLng.TabStop = False
        Me.grpShowLng.Text = "Zeige Sprache"
        '
        'rdbLngEn
        '
        Me.rdbLngEn.AutoSize = True
        Me.rdbLngEn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbLngEn.Location = New System.Drawing.Point(56, 16)
        Me.rdbLngEn.Name = "rdbLngEn"
        Me.rdbLngEn.Size = New System.Drawing.Size(40, 17)
        Me.rdbLngEn.TabIndex = 0
        Me.rdbLngEn.Text = "-en"
        Me.rdbLngEn.UseVisualStyleBackColor = True
        '
        'rdbLngDe
        '
        Me.rdbLngDe.AutoSize = True
        Me.rdbLngDe.Checked = True
        Me.rdbLngDe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbLngDe.Location = New System.Drawing.Point(10, 16)
        Me.rdbLngDe.Name = "rdbLngDe"
        Me.rdbLngDe.Size = New System.Drawing.Size(40, 17)
        Me.rdbLngDe.TabIndex = 0
        Me.rdbLngDe.TabStop = True
        Me.rdbLngDe.Text = "-de"
        Me.rdbLngDe.UseVisualStyleBackColor = True
        '
        'lblHeadMap0
        '
        Me.lblHeadMap0.AutoSize = True
        Me.lblHeadMap0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadMap0.Location = New System.Drawing.Point(16, 18)
        Me.lblHeadMap0.Name = "lblHeadMap0"
        Me.lblHeadMap0.Size = New System.Drawing.Size(448, 26)
        Me.lblHeadMap0.TabIndex = 1
        Me.lblHeadMap0.Text = "Die tsv-Datei enthält 9 feste Spalten. Für die TNG DB werden nur 8 benötigt, die 9" &
    ". bleibt leer." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die selektierte DB und die Sprache werde" &
    "n unten angezeigt."
        '
        'grpGom
        '
        Me.grpGom.Controls.Add(Me.lblLngGom)
        Me.grpGom.Controls.Add(Me.txtTextGomDe)
        Me.grpGom.Controls.Add(Me.lblTextGom)
        Me.grpGom.Controls.Add(Me.txtTextGomEn)
        Me.grpGom.Controls.Add(Me.lblColGom)
        Me.grpGom.Controls.Add(Me.txtColGom)
        Me.grpGom.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGom.Location = New System.Drawing.Point(311, 91)
        Me.grpGom.Name = "grpGom"
        Me.grpGom.Size = New System.Drawing.Size(288, 174)
        Me.grpGom.TabIndex = 0
        Me.grpGom.TabStop = False
        Me.grpGom.Text = "Google Maps"
        '
        'lblLngGom
        '
        Me.lblLngGom.AutoSize = True
        Me.lblLngGom.Location = New System.Drawing.Point(252, 18)
        Me.lblLngGom.Name = "lblLngGom"
        Me.lblLngGom.Size = New System.Drawing.Size(19, 13)
        Me.lblLngGom.TabIndex = 3
        Me.lblLngGom.Text = "de"
        '
        'txtTextGomDe
        '
        Me.txtTextGomDe.Location = New System.Drawing.Point(36, 36)
        Me.txtTextGomDe.Multiline = True
        Me.txtTextGomDe.Name = "txtTextGomDe"
        Me.txtTextGomDe.ReadOnly = True
        Me.txtTextGomDe.Size = New System.Drawing.Size(238, 124)
        Me.txtTextGomDe.TabIndex = 0
        Me.txtTextGomDe.Text = resources.GetString("txtTextGomDe.Text")
        '
        'lblTextGom
        '
        Me.lblTextGom.AutoSize = True
        Me.lblTextGom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTextGom.Location = New System.Drawing.Point(50, 18)
        Me.lblTextGom.Name = "lblTextGom"
        Me.lblTextGom.Size = New System.Drawing.Size(92, 13)
        Me.lblTextGom.TabIndex = 2
        Me.lblTextGom.Text = "Spaltenüberschrift"
        '
        'txtTextGomEn
        '
        Me.txtTextGomEn.Location = New System.Drawing.Point(36, 36)
        Me.txtTextGomEn.Multiline = True
        Me.txtTextGomEn.Name = "txtTextGomEn"
        Me.txtTextGomEn.ReadOnly = True
        Me.txtTextGomEn.Size = New System.Drawing.Size(238, 124)
        Me.txtTextGomEn.TabIndex = 0
        Me.txtTextGomEn.Text = resources.GetString("txtTextGomEn.Text")
        Me.txtTextGomEn.Visible = False
        '
        'lblColGom
        '
        Me.lblColGom.AutoSize = True
        Me.lblColGom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColGom.Location = New System.Drawing.Point(5, 18)
        Me.lblColGom.Name = "lblColGom"
        Me.lblColGom.Size = New System.Drawing.Size(37, 13)
        Me.lblColGom.TabIndex = 2
        Me.lblColGom.Text = "Spalte"
        '
        'txtColGom
        '
        Me.txtColGom.BackColor = System.Drawing.SystemColors.Control
        Me.txtColGom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColGom.Location = New System.Drawing.Point(4, 39)
        Me.txtColGom.Multiline = True
        Me.txtColGom.Name = "txtColGom"
        Me.txtColGom.ReadOnly = True
        Me.txtColGom.Size = New System.Drawing.Size(20, 124)
        Me.txtColGom.TabIndex = 1
        Me.txtColGom.Text = "  1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9"
        Me.txtColGom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpOsm
        '
        Me.grpOsm.Controls.Add(Me.lblLngOsm)
        Me.grpOsm.Controls.Add(Me.txtTextOsmDe)
        Me.grpOsm.Controls.Add(Me.txtTextOsmEn)
        Me.grpOsm.Controls.Add(Me.lblTextOsm)
        Me.grpOsm.Controls.Add(Me.lblColOsm)
        Me.grpOsm.Controls.Add(Me.txtColOsm)
        Me.grpOsm.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOsm.Location = New System.Drawing.Point(12, 91)
        Me.grpOsm.Name = "grpOsm"
        Me.grpOsm.Size = New System.Drawing.Size(288, 174)
        Me.grpOsm.TabIndex = 0
        Me.grpOsm.TabStop = False
        Me.grpOsm.Text = "OpenStreetMap"
        '
        'lblLngOsm
        '
        Me.lblLngOsm.AutoSize = True
        Me.lblLngOsm.Location = New System.Drawing.Point(252, 18)
        Me.lblLngOsm.Name = "lblLngOsm"
        Me.lblLngOsm.Size = New System.Drawing.Size(19, 13)
        Me.lblLngOsm.TabIndex = 3
        Me.lblLngOsm.Text = "de"
        '
        'txtTextOsmDe
        '
        Me.txtTextOsmDe.Location = New System.Drawing.Point(36, 36)
        Me.txtTextOsmDe.Multiline = True
        Me.txtTextOsmDe.Name = "txtTextOsmDe"
        Me.txtTextOsmDe.ReadOnly = True
        Me.txtTextOsmDe.Size = New System.Drawing.Size(238, 124)
        Me.txtTextOsmDe.TabIndex = 0
        Me.txtTextOsmDe.Text = "Gruppe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Location" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Latitude" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Longitude" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LinktoGOV" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Surname" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Persons" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geburt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tot"
        '
        'txtTextOsmEn
        '
        Me.txtTextOsmEn.Location = New System.Drawing.Point(36, 36)
        Me.txtTextOsmEn.Multiline = True
        Me.txtTextOsmEn.Name = "txtTextOsmEn"
        Me.txtTextOsmEn.ReadOnly = True
        Me.txtTextOsmEn.Size = New System.Drawing.Size(238, 124)
        Me.txtTextOsmEn.TabIndex = 0
        Me.txtTextOsmEn.Text = "Gruppe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Location" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Latitude" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Longitude" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LinktoGOV" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Surname" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Persons" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geburt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tot"
        Me.txtTextOsmEn.Visible = False
        '
        'lblTextOsm
        '
        Me.lblTextOsm.AutoSize = True
        Me.lblTextOsm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTextOsm.Location = New System.Drawing.Point(50, 18)
        Me.lblTextOsm.Name = "lblTextOsm"
        Me.lblTextOsm.Size = New System.Drawing.Size(92, 13)
        Me.lblTextOsm.TabIndex = 2
        Me.lblTextOsm.Text = "Spaltenüberschrift"
        '
        'lblColOsm
        '
        Me.lblColOsm.AutoSize = True
        Me.lblColOsm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColOsm.Location = New System.Drawing.Point(5, 18)
        Me.lblColOsm.Name = "lblColOsm"
        Me.lblColOsm.Size = New System.Drawing.Size(37, 13)
        Me.lblColOsm.TabIndex = 2
        Me.lblColOsm.Text = "Spalte"
        '
        'txtColOsm
        '
        Me.txtColOsm.BackColor = System.Drawing.SystemColors.Control
        Me.txtColOsm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColOsm.Location = New System.Drawing.Point(4, 39)
        Me.txtColOsm.Multiline = True
        Me.txtColOsm.Name = "txtColOsm"
        Me.txtColOsm.ReadOnly = True
        Me.txtColOsm.Size = New System.Drawing.Size(20, 124)
        Me.txtColOsm.TabIndex = 1
        Me.txtColOsm.Text = "  1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9"
        Me.txtColOsm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(450, 534)
        Me.cmdEditLog.Name = "cmdEditLog"
        Me.cmdEditLog.Size = New System.Drawing.Size(63, 24)
        Me.cmdEditLog.TabIndex = 1
        Me.cmdEditLog.Text = "&Edit Log"
        Me.cmdEditLog.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 573)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(664, 22)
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
        Me.cmdStart.Location = New System.Drawing.Point(230, 534)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(90, 24)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 559)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 99
        Me.lblCopyR.Text = "©  Max Muster,  2018-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(559, 534)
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
        Me.lblVersion.Location = New System.Drawing.Point(525, 559)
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
        'prbMain
        '
        Me.prbMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbMain.Location = New System.Drawing.Point(411, 577)
        Me.prbMain.Name = "prbMain"
        Me.prbMain.Size = New System.Drawing.Size(252, 16)
        Me.prbMain.TabIndex = 106
        Me.prbMain.Visible = False
        '
        'grpMmsdDatei
        '
        Me.grpMmsdDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMmsdDatei.Controls.Add(Me.cmbMmsdDatei)
        Me.grpMmsdDatei.Controls.Add(Me.cmdMmsdSpeicher)
        Me.grpMmsdDatei.Controls.Add(Me.cmdMmsdLade)
        Me.grpMmsdDatei.Controls.Add(Me.cmdNeu)
        Me.grpMmsdDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpMmsdDatei.Location = New System.Drawing.Point(12, 476)
        Me.grpMmsdDatei.Name = "grpMmsdDatei"
        Me.grpMmsdDatei.Size = New System.Drawing.Size(642, 46)
        Me.grpMmsdDatei.TabIndex = 114
        Me.grpMmsdDatei.TabStop = False
        Me.grpMmsdDatei.Text = "Steuerdatei - *.mmsd"
        '
        'cmbMmsdDatei
        '
        Me.cmbMmsdDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMmsdDatei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMmsdDatei.FormattingEnabled = True
        Me.cmbMmsdDatei.Location = New System.Drawing.Point(38, 15)
        Me.cmbMmsdDatei.Name = "cmbMmsdDatei"
        Me.cmbMmsdDatei.Size = New System.Drawing.Size(528, 21)
        Me.cmbMmsdDatei.TabIndex = 3
        '
        'cmdMmsdSpeicher
        '
        Me.cmdMmsdSpeicher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMmsdSpeicher.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdMmsdSpeicher.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMmsdSpeicher.Image = CType(resources.GetObject("cmdMmsdSpeicher.Image"), System.Drawing.Image)
        Me.cmdMmsdSpeicher.Location = New System.Drawing.Point(607, 14)
        Me.cmdMmsdSpeicher.Name = "cmdMmsdSpeicher"
        Me.cmdMmsdSpeicher.Size = New System.Drawing.Size(23, 24)
        Me.cmdMmsdSpeicher.TabIndex = 2
        Me.cmdMmsdSpeicher.UseVisualStyleBackColor = True
        '
        'cmdMmsdLade
        '
        Me.cmdMmsdLade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMmsdLade.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdMmsdLade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMmsdLade.Image = CType(resources.GetObject("cmdMmsdLade.Image"), System.Drawing.Image)
        Me.cmdMmsdLade.Location = New System.Drawing.Point(576, 15)
        Me.cmdMmsdLade.Name = "cmdMmsdLade"
        Me.cmdMmsdLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdMmsdLade.TabIndex = 1
        Me.cmdMmsdLade.UseVisualStyleBackColor = True
        '
        'cmdNeu
        '
        Me.cmdNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNeu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdNeu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.Highlight
        Me.cmdNeu.Image = CType(resources.GetObject("cmdNeu.Image"), System.Drawing.Image)
        Me.cmdNeu.Location = New System.Drawing.Point(10, 14)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(23, 24)
        Me.cmdNeu.TabIndex = 2
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'cmdHome
        '
        Me.cmdHome.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHome.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHome.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdHome.Image = CType(resources.GetObject("cmdHome.Image"), System.Drawing.Image)
        Me.cmdHome.Location = New System.Drawing.Point(68, 534)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.Size = New System.Drawing.Size(28, 26)
        Me.cmdHome.TabIndex = 113
        Me.cmdHome.UseVisualStyleBackColor = False
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(28, 534)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 112
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'FrmPrepMaps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 595)
        Me.Controls.Add(Me.grpMmsdDatei)
        Me.Controls.Add(Me.cmdHome)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.prbMain)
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
        Me.MinimumSize = New System.Drawing.Size(680, 610)
        Me.Name = "FrmPrepMaps"
        Me.Text = "Prep Maps"
        Me.TabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        Me.grpLink.ResumeLayout(False)
        Me.grpLink.PerformLayout()
        Me.pnlDb1.ResumeLayout(False)
        Me.pnlDb1.PerformLayout()
        Me.pnlStbKenn.ResumeLayout(False)
        Me.pnlStbKenn.PerformLayout()
        Me.pnlDb2.ResumeLayout(False)
        Me.pnlDb2.PerformLayout()
        Me.grpLngTsv.ResumeLayout(False)
        Me.grpLngTsv.PerformLayout()
        Me.grpMaps.ResumeLayout(False)
        Me.grpMaps.PerformLayout()
        CType(Me.nudListPers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGedDatei.ResumeLayout(False)
        Me.grpGedDatei.PerformLayout()
        Me.grpSuch.ResumeLayout(False)
        Me.grpSuch.PerformLayout()
        Me.grpVorNach.ResumeLayout(False)
        Me.grpVorNach.PerformLayout()
        Me.grpBase.ResumeLayout(False)
        Me.grpBase.PerformLayout()
        Me.tabHead.ResumeLayout(False)
        Me.grpOptOth.ResumeLayout(False)
        Me.grpOptOth.PerformLayout()
        Me.grpOptTsv.ResumeLayout(False)
        Me.grpOptTsv.PerformLayout()
        Me.grpHeadMap.ResumeLayout(False)
        Me.grpHeadMap.PerformLayout()
        Me.grpShowLng.ResumeLayout(False)
        Me.grpShowLng.PerformLayout()
        Me.grpGom.ResumeLayout(False)
        Me.grpGom.PerformLayout()
        Me.grpOsm.ResumeLayout(False)
        Me.grpOsm.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grpMmsdDatei.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
