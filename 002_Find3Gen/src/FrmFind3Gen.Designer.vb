<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFind3Gen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFind3Gen))
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.lblPersYrP = New System.Windows.Forms.Label()
        Me.lblPersYrE = New System.Windows.Forms.Label()
        Me.nudPersYrE = New System.Windows.Forms.NumericUpDown()
        Me.nudPersYrP = New System.Windows.Forms.NumericUpDown()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.grpGedDatei = New System.Windows.Forms.GroupBox()
        Me.cmdEditTxt = New System.Windows.Forms.Button()
        Me.lblTxtFile = New System.Windows.Forms.Label()
        Me.cmdEditTsv = New System.Windows.Forms.Button()
        Me.lblTsvFile = New System.Windows.Forms.Label()
        Me.lblTsvNeu = New System.Windows.Forms.Label()
        Me.cmdEditGed = New System.Windows.Forms.Button()
        Me.txtGedDatei = New System.Windows.Forms.TextBox()
        Me.cmdGedLade = New System.Windows.Forms.Button()
        Me.grpSuch = New System.Windows.Forms.GroupBox()
        Me.cmdLoePlac = New System.Windows.Forms.Button()
        Me.txtGov = New System.Windows.Forms.TextBox()
        Me.lblPlac = New System.Windows.Forms.Label()
        Me.lblGov = New System.Windows.Forms.Label()
        Me.lblSuchExpl = New System.Windows.Forms.Label()
        Me.txtPlac = New System.Windows.Forms.TextBox()
        Me.tabExplain = New System.Windows.Forms.TabPage()
        Me.lblExpl6 = New System.Windows.Forms.Label()
        Me.lblExpl5 = New System.Windows.Forms.Label()
        Me.lblExpl4 = New System.Windows.Forms.Label()
        Me.lblExpl3 = New System.Windows.Forms.Label()
        Me.lblExpl2 = New System.Windows.Forms.Label()
        Me.lblExpl1 = New System.Windows.Forms.Label()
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
        Me.cmdHome = New System.Windows.Forms.Button()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.fileSave = New System.Windows.Forms.SaveFileDialog()
        Me.TabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpOption.SuspendLayout()
        CType(Me.nudPersYrE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPersYrP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGedDatei.SuspendLayout()
        Me.grpSuch.SuspendLayout()
        Me.tabExplain.SuspendLayout()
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
        Me.lblTitel.Size = New System.Drawing.Size(650, 20)
        Me.lblTitel.TabIndex = 103
        Me.lblTitel.Text = "Aufbereiten tsv- und txt-Datei für 3 Generationen aus ged-Datei"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.tabBase)
        Me.TabMain.Controls.Add(Me.tabExplain)
        Me.TabMain.Location = New System.Drawing.Point(12, 27)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(642, 367)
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
        Me.tabBase.Size = New System.Drawing.Size(634, 341)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = "   Basisdaten   "
        '
        'grpOption
        '
        Me.grpOption.Controls.Add(Me.lblPersYrP)
        Me.grpOption.Controls.Add(Me.lblPersYrE)
        Me.grpOption.Controls.Add(Me.nudPersYrE)
        Me.grpOption.Controls.Add(Me.nudPersYrP)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(12, 262)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(610, 70)
        Me.grpOption.TabIndex = 66
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Angabe Jahreslimit für Personen (filtert sehr alte BIRT)"
        '
        'lblPersYrP
        '
        Me.lblPersYrP.AutoSize = True
        Me.lblPersYrP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPersYrP.Location = New System.Drawing.Point(58, 20)
        Me.lblPersYrP.Name = "lblPersYrP"
        Me.lblPersYrP.Size = New System.Drawing.Size(287, 13)
        Me.lblPersYrP.TabIndex = 5
        Me.lblPersYrP.Text = ".. mit BIRT/CHR mit DATE > heute - xx Jahre [Bsp: xx=100]"
        '
        'lblPersYrE
        '
        Me.lblPersYrE.AutoSize = True
        Me.lblPersYrE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPersYrE.Location = New System.Drawing.Point(58, 43)
        Me.lblPersYrE.Name = "lblPersYrE"
        Me.lblPersYrE.Size = New System.Drawing.Size(471, 13)
        Me.lblPersYrE.TabIndex = 5
        Me.lblPersYrE.Text = ".. ohne BIRT/CHR, deren Eltern ein BIRT/CHR mit DATE > heute - yy Jahre [Bsp: yy=1" & _
            "25 =xx+25]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'nudPersYrE
        '
        Me.nudPersYrE.Location = New System.Drawing.Point(12, 41)
        Me.nudPersYrE.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudPersYrE.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudPersYrE.Name = "nudPersYrE"
        Me.nudPersYrE.Size = New System.Drawing.Size(40, 20)
        Me.nudPersYrE.TabIndex = 3
        Me.nudPersYrE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPersYrE.Value = New Decimal(New Integer() {125, 0, 0, 0})
        '
        'nudPersYrP
        '
        Me.nudPersYrP.Location = New System.Drawing.Point(12, 18)
        Me.nudPersYrP.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudPersYrP.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudPersYrP.Name = "nudPersYrP"
        Me.nudPersYrP.Size = New System.Drawing.Size(40, 20)
        Me.nudPersYrP.TabIndex = 3
        Me.nudPersYrP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPersYrP.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(12, 8)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(500, 39)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'grpGedDatei
        '
        Me.grpGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGedDatei.Controls.Add(Me.cmdEditTxt)
        Me.grpGedDatei.Controls.Add(Me.lblTxtFile)
        Me.grpGedDatei.Controls.Add(Me.cmdEditTsv)
        Me.grpGedDatei.Controls.Add(Me.lblTsvFile)
        Me.grpGedDatei.Controls.Add(Me.lblTsvNeu)
        Me.grpGedDatei.Controls.Add(Me.cmdEditGed)
        Me.grpGedDatei.Controls.Add(Me.txtGedDatei)
        Me.grpGedDatei.Controls.Add(Me.cmdGedLade)
        Me.grpGedDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGedDatei.Location = New System.Drawing.Point(12, 54)
        Me.grpGedDatei.Name = "grpGedDatei"
        Me.grpGedDatei.Size = New System.Drawing.Size(610, 114)
        Me.grpGedDatei.TabIndex = 11
        Me.grpGedDatei.TabStop = False
        Me.grpGedDatei.Text = "Verarbeite ged-Datei"
        '
        'cmdEditTxt
        '
        Me.cmdEditTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTxt.Location = New System.Drawing.Point(547, 81)
        Me.cmdEditTxt.Name = "cmdEditTxt"
        Me.cmdEditTxt.Size = New System.Drawing.Size(54, 24)
        Me.cmdEditTxt.TabIndex = 75
        Me.cmdEditTxt.Text = "Edit txt"
        Me.cmdEditTxt.UseVisualStyleBackColor = True
        '
        'lblTxtFile
        '
        Me.lblTxtFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTxtFile.Location = New System.Drawing.Point(15, 87)
        Me.lblTxtFile.Name = "lblTxtFile"
        Me.lblTxtFile.Size = New System.Drawing.Size(509, 16)
        Me.lblTxtFile.TabIndex = 74
        Me.lblTxtFile.Text = "..."
        '
        'cmdEditTsv
        '
        Me.cmdEditTsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTsv.Location = New System.Drawing.Point(547, 56)
        Me.cmdEditTsv.Name = "cmdEditTsv"
        Me.cmdEditTsv.Size = New System.Drawing.Size(54, 24)
        Me.cmdEditTsv.TabIndex = 73
        Me.cmdEditTsv.Text = "Edit tsv"
        Me.cmdEditTsv.UseVisualStyleBackColor = True
        '
        'lblTsvFile
        '
        Me.lblTsvFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvFile.Location = New System.Drawing.Point(15, 62)
        Me.lblTsvFile.Name = "lblTsvFile"
        Me.lblTsvFile.Size = New System.Drawing.Size(509, 16)
        Me.lblTsvFile.TabIndex = 72
        Me.lblTsvFile.Text = "..."
        '
        'lblTsvNeu
        '
        Me.lblTsvNeu.AutoSize = True
        Me.lblTsvNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTsvNeu.Location = New System.Drawing.Point(7, 44)
        Me.lblTsvNeu.Name = "lblTsvNeu"
        Me.lblTsvNeu.Size = New System.Drawing.Size(182, 13)
        Me.lblTsvNeu.TabIndex = 71
        Me.lblTsvNeu.Text = "Ergebnis-Dateien - gespeichert unter:"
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
        Me.grpSuch.Controls.Add(Me.cmdLoePlac)
        Me.grpSuch.Controls.Add(Me.txtGov)
        Me.grpSuch.Controls.Add(Me.lblPlac)
        Me.grpSuch.Controls.Add(Me.lblGov)
        Me.grpSuch.Controls.Add(Me.lblSuchExpl)
        Me.grpSuch.Controls.Add(Me.txtPlac)
        Me.grpSuch.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpSuch.Location = New System.Drawing.Point(12, 170)
        Me.grpSuch.Name = "grpSuch"
        Me.grpSuch.Size = New System.Drawing.Size(610, 90)
        Me.grpSuch.TabIndex = 20
        Me.grpSuch.TabStop = False
        Me.grpSuch.Text = "Suchkriterien definieren"
        '
        'cmdLoePlac
        '
        Me.cmdLoePlac.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLoePlac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoePlac.Image = CType(resources.GetObject("cmdLoePlac.Image"), System.Drawing.Image)
        Me.cmdLoePlac.Location = New System.Drawing.Point(584, 62)
        Me.cmdLoePlac.Name = "cmdLoePlac"
        Me.cmdLoePlac.Size = New System.Drawing.Size(17, 19)
        Me.cmdLoePlac.TabIndex = 21
        '
        'txtGov
        '
        Me.txtGov.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGov.Location = New System.Drawing.Point(57, 59)
        Me.txtGov.Name = "txtGov"
        Me.txtGov.Size = New System.Drawing.Size(134, 20)
        Me.txtGov.TabIndex = 5
        '
        'lblPlac
        '
        Me.lblPlac.AutoSize = True
        Me.lblPlac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlac.Location = New System.Drawing.Point(21, 40)
        Me.lblPlac.Name = "lblPlac"
        Me.lblPlac.Size = New System.Drawing.Size(34, 13)
        Me.lblPlac.TabIndex = 73
        Me.lblPlac.Text = "PLAC"
        Me.lblPlac.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGov
        '
        Me.lblGov.AutoSize = True
        Me.lblGov.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGov.Location = New System.Drawing.Point(19, 63)
        Me.lblGov.Name = "lblGov"
        Me.lblGov.Size = New System.Drawing.Size(36, 13)
        Me.lblGov.TabIndex = 74
        Me.lblGov.Text = "_GOV"
        '
        'lblSuchExpl
        '
        Me.lblSuchExpl.AutoSize = True
        Me.lblSuchExpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSuchExpl.Location = New System.Drawing.Point(8, 16)
        Me.lblSuchExpl.Name = "lblSuchExpl"
        Me.lblSuchExpl.Size = New System.Drawing.Size(415, 13)
        Me.lblSuchExpl.TabIndex = 68
        Me.lblSuchExpl.Text = "Auswahl Geburtsort: PLAC oder _GOV definieren. PLAC/_GOV: exakt wie in ged-Datei"
        '
        'txtPlac
        '
        Me.txtPlac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPlac.Location = New System.Drawing.Point(57, 36)
        Me.txtPlac.Name = "txtPlac"
        Me.txtPlac.Size = New System.Drawing.Size(520, 20)
        Me.txtPlac.TabIndex = 6
        '
        'tabExplain
        '
        Me.tabExplain.BackColor = System.Drawing.SystemColors.Control
        Me.tabExplain.Controls.Add(Me.lblExpl6)
        Me.tabExplain.Controls.Add(Me.lblExpl5)
        Me.tabExplain.Controls.Add(Me.lblExpl4)
        Me.tabExplain.Controls.Add(Me.lblExpl3)
        Me.tabExplain.Controls.Add(Me.lblExpl2)
        Me.tabExplain.Controls.Add(Me.lblExpl1)
        Me.tabExplain.Location = New System.Drawing.Point(4, 22)
        Me.tabExplain.Name = "tabExplain"
        Me.tabExplain.Size = New System.Drawing.Size(634, 341)
        Me.tabExplain.TabIndex = 6
        Me.tabExplain.Text = "   Erklärungen   "
        '
        'lblExpl6
        '
        Me.lblExpl6.AutoSize = True
        Me.lblExpl6.Location = New System.Drawing.Point(9, 322)
        Me.lblExpl6.Name = "lblExpl6"
        Me.lblExpl6.Size = New System.Drawing.Size(580, 13)
        Me.lblExpl6.TabIndex = 0
        Me.lblExpl6.Text = "txt-Datei mit Liste der Personen INDI-Id, Name, *Datum, Geburtsort und Anzahl der" & _
            " Personen, die in ""Ort"" geboren sind: xx"
        '
        'lblExpl5
        '
        Me.lblExpl5.AutoSize = True
        Me.lblExpl5.Location = New System.Drawing.Point(9, 241)
        Me.lblExpl5.Name = "lblExpl5"
        Me.lblExpl5.Size = New System.Drawing.Size(527, 78)
        Me.lblExpl5.TabIndex = 0
        Me.lblExpl5.Text = resources.GetString("lblExpl5.Text")
        '
        'lblExpl4
        '
        Me.lblExpl4.AutoSize = True
        Me.lblExpl4.Location = New System.Drawing.Point(9, 160)
        Me.lblExpl4.Name = "lblExpl4"
        Me.lblExpl4.Size = New System.Drawing.Size(515, 78)
        Me.lblExpl4.TabIndex = 0
        Me.lblExpl4.Text = resources.GetString("lblExpl4.Text")
        '
        'lblExpl3
        '
        Me.lblExpl3.AutoSize = True
        Me.lblExpl3.Location = New System.Drawing.Point(9, 131)
        Me.lblExpl3.Name = "lblExpl3"
        Me.lblExpl3.Size = New System.Drawing.Size(493, 26)
        Me.lblExpl3.TabIndex = 0
        Me.lblExpl3.Text = "Gruppe 0: Erlebnisgeneration - generation of experience" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Jede Person, die in ""Ort"" geboren und nicht tot ist wird gezählt -> keine Prüfung " & _
            "auf Eltern + Großeltern."
        '
        'lblExpl2
        '
        Me.lblExpl2.AutoSize = True
        Me.lblExpl2.Location = New System.Drawing.Point(9, 76)
        Me.lblExpl2.Name = "lblExpl2"
        Me.lblExpl2.Size = New System.Drawing.Size(593, 52)
        Me.lblExpl2.TabIndex = 0
        Me.lblExpl2.Text = resources.GetString("lblExpl2.Text")
        '
        'lblExpl1
        '
        Me.lblExpl1.AutoSize = True
        Me.lblExpl1.Location = New System.Drawing.Point(9, 8)
        Me.lblExpl1.Name = "lblExpl1"
        Me.lblExpl1.Size = New System.Drawing.Size(462, 65)
        Me.lblExpl1.TabIndex = 0
        Me.lblExpl1.Text = resources.GetString("lblExpl1.Text")
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(450, 400)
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
        Me.lblCopyR.Text = "©  Max Mustermann,  2019-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(559, 400)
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
        Me.lblVersion.Location = New System.Drawing.Point(525, 425)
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
        Me.prbMain.Location = New System.Drawing.Point(411, 443)
        Me.prbMain.Name = "prbMain"
        Me.prbMain.Size = New System.Drawing.Size(252, 16)
        Me.prbMain.TabIndex = 106
        Me.prbMain.Visible = False
        '
        'cmdHome
        '
        Me.cmdHome.Anchor = System.Windows.Forms.AnchorStyles.Bottom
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
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 112
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'FrmFind3Gen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 461)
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
        Me.MinimumSize = New System.Drawing.Size(680, 500)
        Me.Name = "FrmFind3Gen"
        Me.Text = "Find 3 Generations"
        Me.TabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        CType(Me.nudPersYrE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPersYrP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGedDatei.ResumeLayout(False)
        Me.grpGedDatei.PerformLayout()
        Me.grpSuch.ResumeLayout(False)
        Me.grpSuch.PerformLayout()
        Me.tabExplain.ResumeLayout(False)
        Me.tabExplain.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdInfo As Button
    Friend WithEvents lblTitel As Label
    Friend WithEvents TabMain As TabControl
    Friend WithEvents tabBase As TabPage
    Friend WithEvents grpSuch As GroupBox
    Friend WithEvents lblExplain1 As Label
    Friend WithEvents grpGedDatei As GroupBox
    Friend WithEvents cmdEditLog As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tssLabel As ToolStripStatusLabel
    Friend WithEvents tssLabelB As ToolStripStatusLabel
    Friend WithEvents cmdStart As Button
    Friend WithEvents lblCopyR As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents lblVersion As Label
    Friend WithEvents fileLade As OpenFileDialog
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents grpOption As GroupBox
    Friend WithEvents lblSuchExpl As Label
    Friend WithEvents cmdLoePlac As Button
    Friend WithEvents txtGov As TextBox
    Friend WithEvents txtPlac As TextBox
    Friend WithEvents prbMain As ProgressBar
    Friend WithEvents cmdEditGed As Button
    Friend WithEvents txtGedDatei As TextBox
    Friend WithEvents cmdGedLade As Button
    Friend WithEvents lblPlac As Label
    Friend WithEvents lblGov As Label
    Friend WithEvents nudPersYrP As NumericUpDown
    Friend WithEvents cmdHilfe As Button
    Friend WithEvents cmdEditTsv As Button
    Friend WithEvents lblTsvFile As Label
    Friend WithEvents lblTsvNeu As Label
    Friend WithEvents tabExplain As TabPage
    Friend WithEvents cmdHome As Button
    Friend WithEvents fileSave As SaveFileDialog
    Friend WithEvents cmdEditTxt As Button
    Friend WithEvents lblTxtFile As Label
    Friend WithEvents lblPersYrP As Label
    Friend WithEvents lblPersYrE As Label
    Friend WithEvents nudPersYrE As NumericUpDown
    Friend WithEvents lblExpl6 As Label
    Friend WithEvents lblExpl5 As Label
    Friend WithEvents lblExpl4 As Label
    Friend WithEvents lblExpl3 As Label
    Friend WithEvents lblExpl2 As Label
    Friend WithEvents lblExpl1 As Label
End Class
