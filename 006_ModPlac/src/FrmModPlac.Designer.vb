<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmModPlac
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmModPlac))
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
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.chkCsv = New System.Windows.Forms.CheckBox()
        Me.cmdEditCsv = New System.Windows.Forms.Button()
        Me.chkOut = New System.Windows.Forms.CheckBox()
        Me.grpOptionPlac = New System.Windows.Forms.GroupBox()
        Me.lblSupP = New System.Windows.Forms.Label()
        Me.txtSupP = New System.Windows.Forms.TextBox()
        Me.chkPlacSkip = New System.Windows.Forms.CheckBox()
        Me.chkSpez = New System.Windows.Forms.CheckBox()
        Me.cmdEditRefP = New System.Windows.Forms.Button()
        Me.chkSupP = New System.Windows.Forms.CheckBox()
        Me.cmdRefLadeP = New System.Windows.Forms.Button()
        Me.txtRefDateiP = New System.Windows.Forms.TextBox()
        Me.chkPlacMisP = New System.Windows.Forms.CheckBox()
        Me.chkNoRefP = New System.Windows.Forms.CheckBox()
        Me.tabExplGen = New System.Windows.Forms.TabPage()
        Me.lblGenExpl24 = New System.Windows.Forms.Label()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDiffMerge = New System.Windows.Forms.Button()
        Me.cmdWinMerge = New System.Windows.Forms.Button()
        Me.fileSave = New System.Windows.Forms.SaveFileDialog()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.fbdFolderDel = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdHome = New System.Windows.Forms.Button()
        Me.grpGedDatei.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpOption.SuspendLayout()
        Me.grpOptionPlac.SuspendLayout()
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
        Me.grpGedDatei.Location = New System.Drawing.Point(12, 46)
        Me.grpGedDatei.Name = "grpGedDatei"
        Me.grpGedDatei.Size = New System.Drawing.Size(650, 80)
        Me.grpGedDatei.TabIndex = 11
        Me.grpGedDatei.TabStop = False
        Me.grpGedDatei.Text = "Verarbeite ged Datei"
        '
        'cmdEditTxtN
        '
        Me.cmdEditTxtN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTxtN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTxtN.Location = New System.Drawing.Point(606, 48)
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
        Me.cmdEditGed.Location = New System.Drawing.Point(606, 14)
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
        Me.txtGedDatei.Size = New System.Drawing.Size(552, 20)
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
        Me.cmdGedLade.Location = New System.Drawing.Point(574, 14)
        Me.cmdGedLade.Name = "cmdGedLade"
        Me.cmdGedLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdGedLade.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 409)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(704, 22)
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
        Me.cmdStart.Location = New System.Drawing.Point(246, 369)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(103, 24)
        Me.cmdStart.TabIndex = 55
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 394)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 59
        Me.lblCopyR.Text = "©  Mitavik Obderia,  2018-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(599, 369)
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
        Me.lblVersion.Location = New System.Drawing.Point(565, 394)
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
        Me.lblExplain1.Size = New System.Drawing.Size(593, 26)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(496, 369)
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
        Me.TabMain.Controls.Add(Me.tabExplGen)
        Me.TabMain.Location = New System.Drawing.Point(12, 31)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(682, 330)
        Me.TabMain.TabIndex = 64
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpOption)
        Me.tabBase.Controls.Add(Me.grpOptionPlac)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Controls.Add(Me.grpGedDatei)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(674, 304)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = " Basisdaten "
        '
        'grpOption
        '
        Me.grpOption.Controls.Add(Me.chkCsv)
        Me.grpOption.Controls.Add(Me.cmdEditCsv)
        Me.grpOption.Controls.Add(Me.chkOut)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(12, 244)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(650, 46)
        Me.grpOption.TabIndex = 67
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Optionen"
        '
        'chkCsv
        '
        Me.chkCsv.AutoSize = True
        Me.chkCsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCsv.Location = New System.Drawing.Point(341, 19)
        Me.chkCsv.Name = "chkCsv"
        Me.chkCsv.Size = New System.Drawing.Size(251, 17)
        Me.chkCsv.TabIndex = 65
        Me.chkCsv.Text = "Erstelle csv-Datei (INDI Id, NAME, BIRT.DATE)"
        Me.chkCsv.UseVisualStyleBackColor = True
        '
        'cmdEditCsv
        '
        Me.cmdEditCsv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditCsv.Location = New System.Drawing.Point(606, 14)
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
        'grpOptionPlac
        '
        Me.grpOptionPlac.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOptionPlac.Controls.Add(Me.lblSupP)
        Me.grpOptionPlac.Controls.Add(Me.txtSupP)
        Me.grpOptionPlac.Controls.Add(Me.chkPlacSkip)
        Me.grpOptionPlac.Controls.Add(Me.chkSpez)
        Me.grpOptionPlac.Controls.Add(Me.cmdEditRefP)
        Me.grpOptionPlac.Controls.Add(Me.chkSupP)
        Me.grpOptionPlac.Controls.Add(Me.cmdRefLadeP)
        Me.grpOptionPlac.Controls.Add(Me.txtRefDateiP)
        Me.grpOptionPlac.Controls.Add(Me.chkPlacMisP)
        Me.grpOptionPlac.Controls.Add(Me.chkNoRefP)
        Me.grpOptionPlac.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOptionPlac.Location = New System.Drawing.Point(12, 131)
        Me.grpOptionPlac.Name = "grpOptionPlac"
        Me.grpOptionPlac.Size = New System.Drawing.Size(650, 108)
        Me.grpOptionPlac.TabIndex = 64
        Me.grpOptionPlac.TabStop = False
        Me.grpOptionPlac.Text = "Auswahl der Referenzdatei + Optionen für PLAC/_GOV/MAP"
        '
        'lblSupP
        '
        Me.lblSupP.AutoSize = True
        Me.lblSupP.Enabled = False
        Me.lblSupP.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSupP.Location = New System.Drawing.Point(163, 62)
        Me.lblSupP.Name = "lblSupP"
        Me.lblSupP.Size = New System.Drawing.Size(166, 12)
        Me.lblSupP.TabIndex = 12
        Me.lblSupP.Text = "Kleinschrift + mehrere durch "";"" getrennt"
        '
        'txtSupP
        '
        Me.txtSupP.Location = New System.Drawing.Point(32, 76)
        Me.txtSupP.Name = "txtSupP"
        Me.txtSupP.Size = New System.Drawing.Size(370, 20)
        Me.txtSupP.TabIndex = 11
        '
        'chkPlacSkip
        '
        Me.chkPlacSkip.AutoSize = True
        Me.chkPlacSkip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlacSkip.Location = New System.Drawing.Point(436, 41)
        Me.chkPlacSkip.Name = "chkPlacSkip"
        Me.chkPlacSkip.Size = New System.Drawing.Size(196, 17)
        Me.chkPlacSkip.TabIndex = 10
        Me.chkPlacSkip.Text = "Liste ausgelassene Zeilen - Spalte 6"
        Me.chkPlacSkip.UseVisualStyleBackColor = True
        '
        'chkSpez
        '
        Me.chkSpez.AutoSize = True
        Me.chkSpez.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSpez.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSpez.Location = New System.Drawing.Point(436, 59)
        Me.chkSpez.Name = "chkSpez"
        Me.chkSpez.Size = New System.Drawing.Size(156, 17)
        Me.chkSpez.TabIndex = 9
        Me.chkSpez.Text = "Liste ""Spezielles"" - Spalte 7"
        Me.chkSpez.UseVisualStyleBackColor = True
        '
        'cmdEditRefP
        '
        Me.cmdEditRefP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditRefP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditRefP.Location = New System.Drawing.Point(606, 14)
        Me.cmdEditRefP.Name = "cmdEditRefP"
        Me.cmdEditRefP.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditRefP.TabIndex = 8
        Me.cmdEditRefP.Text = "Edit"
        Me.cmdEditRefP.UseVisualStyleBackColor = True
        '
        'chkSupP
        '
        Me.chkSupP.AutoSize = True
        Me.chkSupP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupP.Location = New System.Drawing.Point(12, 59)
        Me.chkSupP.Name = "chkSupP"
        Me.chkSupP.Size = New System.Drawing.Size(145, 17)
        Me.chkSupP.TabIndex = 9
        Me.chkSupP.Text = "Unterdrücke PLAC Texte"
        Me.chkSupP.UseVisualStyleBackColor = True
        '
        'cmdRefLadeP
        '
        Me.cmdRefLadeP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefLadeP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRefLadeP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefLadeP.Image = CType(resources.GetObject("cmdRefLadeP.Image"), System.Drawing.Image)
        Me.cmdRefLadeP.Location = New System.Drawing.Point(574, 14)
        Me.cmdRefLadeP.Name = "cmdRefLadeP"
        Me.cmdRefLadeP.Size = New System.Drawing.Size(23, 24)
        Me.cmdRefLadeP.TabIndex = 0
        '
        'txtRefDateiP
        '
        Me.txtRefDateiP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefDateiP.Location = New System.Drawing.Point(12, 15)
        Me.txtRefDateiP.Name = "txtRefDateiP"
        Me.txtRefDateiP.ReadOnly = True
        Me.txtRefDateiP.Size = New System.Drawing.Size(552, 20)
        Me.txtRefDateiP.TabIndex = 3
        Me.txtRefDateiP.TabStop = False
        Me.txtRefDateiP.WordWrap = False
        '
        'chkPlacMisP
        '
        Me.chkPlacMisP.AutoSize = True
        Me.chkPlacMisP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlacMisP.Location = New System.Drawing.Point(12, 41)
        Me.chkPlacMisP.Name = "chkPlacMisP"
        Me.chkPlacMisP.Size = New System.Drawing.Size(181, 17)
        Me.chkPlacMisP.TabIndex = 0
        Me.chkPlacMisP.Text = "Liste fehlende PLAC in Ref-Datei"
        Me.chkPlacMisP.UseVisualStyleBackColor = True
        '
        'chkNoRefP
        '
        Me.chkNoRefP.AutoSize = True
        Me.chkNoRefP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoRefP.Location = New System.Drawing.Point(230, 41)
        Me.chkNoRefP.Name = "chkNoRefP"
        Me.chkNoRefP.Size = New System.Drawing.Size(175, 17)
        Me.chkNoRefP.TabIndex = 0
        Me.chkNoRefP.Text = "Liste nicht verwendete Einträge"
        Me.chkNoRefP.UseVisualStyleBackColor = True
        '
        'tabExplGen
        '
        Me.tabExplGen.BackColor = System.Drawing.SystemColors.Control
        Me.tabExplGen.Controls.Add(Me.lblGenExpl24)
        Me.tabExplGen.Location = New System.Drawing.Point(4, 22)
        Me.tabExplGen.Name = "tabExplGen"
        Me.tabExplGen.Size = New System.Drawing.Size(674, 304)
        Me.tabExplGen.TabIndex = 4
        Me.tabExplGen.Text = " Erklärung "
        '
        'lblGenExpl24
        '
        Me.lblGenExpl24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGenExpl24.Location = New System.Drawing.Point(16, 16)
        Me.lblGenExpl24.Name = "lblGenExpl24"
        Me.lblGenExpl24.Size = New System.Drawing.Size(607, 36)
        Me.lblGenExpl24.TabIndex = 68
        Me.lblGenExpl24.Text = "Es erfolgt keine Prüfung der ged-Datei auf Struktur- oder Datenfehler! Hier helfen" & _
    " die ""GSP Analyse- und Validier-Programme""."
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitel.Location = New System.Drawing.Point(8, 6)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(690, 22)
        Me.lblTitel.TabIndex = 93
        Me.lblTitel.Text = "Prüfung und Umwandlung von PLAC Daten"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdNeu
        '
        Me.cmdNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNeu.Location = New System.Drawing.Point(118, 369)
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
        Me.cmdInfo.Location = New System.Drawing.Point(177, 371)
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
        'cmdDiffMerge
        '
        Me.cmdDiffMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDiffMerge.Image = CType(resources.GetObject("cmdDiffMerge.Image"), System.Drawing.Image)
        Me.cmdDiffMerge.Location = New System.Drawing.Point(400, 371)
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
        Me.cmdWinMerge.Location = New System.Drawing.Point(422, 371)
        Me.cmdWinMerge.Name = "cmdWinMerge"
        Me.cmdWinMerge.Size = New System.Drawing.Size(20, 20)
        Me.cmdWinMerge.TabIndex = 97
        Me.cmdWinMerge.UseVisualStyleBackColor = True
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(28, 369)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 112
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'cmdHome
        '
        Me.cmdHome.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHome.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHome.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdHome.Image = CType(resources.GetObject("cmdHome.Image"), System.Drawing.Image)
        Me.cmdHome.Location = New System.Drawing.Point(68, 369)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.Size = New System.Drawing.Size(28, 26)
        Me.cmdHome.TabIndex = 113
        Me.cmdHome.UseVisualStyleBackColor = False
        '
        'FrmModPlac
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 431)
        Me.Controls.Add(Me.cmdHome)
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
        Me.MinimumSize = New System.Drawing.Size(720, 470)
        Me.Name = "FrmModPlac"
        Me.Text = "GedMapPro - ModPlac"
        Me.grpGedDatei.ResumeLayout(False)
        Me.grpGedDatei.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        Me.grpOptionPlac.ResumeLayout(False)
        Me.grpOptionPlac.PerformLayout()
        Me.tabExplGen.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpGedDatei As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEditTxtN As System.Windows.Forms.Button
    Friend WithEvents cmdEditGed As System.Windows.Forms.Button
    Friend WithEvents lblGedFileNew As System.Windows.Forms.Label
    Friend WithEvents lblGedNeu As System.Windows.Forms.Label
    Friend WithEvents txtGedDatei As System.Windows.Forms.TextBox
    Friend WithEvents cmdGedLade As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents lblCopyR As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblExplain1 As System.Windows.Forms.Label
    Friend WithEvents fileLade As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdEditLog As System.Windows.Forms.Button
    Friend WithEvents tssLabelB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabBase As System.Windows.Forms.TabPage
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents cmdNeu As System.Windows.Forms.Button
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents tabExplGen As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDiffMerge As System.Windows.Forms.Button
    Friend WithEvents cmdWinMerge As System.Windows.Forms.Button
    Friend WithEvents chkPlacMisP As System.Windows.Forms.CheckBox
    Friend WithEvents fileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdHilfe As System.Windows.Forms.Button
    Friend WithEvents lblGenExpl24 As System.Windows.Forms.Label
    Friend WithEvents chkNoRefP As System.Windows.Forms.CheckBox
    Friend WithEvents fbdFolderDel As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents grpOptionPlac As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEditRefP As System.Windows.Forms.Button
    Friend WithEvents cmdRefLadeP As System.Windows.Forms.Button
    Friend WithEvents txtRefDateiP As System.Windows.Forms.TextBox
    Friend WithEvents chkSupP As System.Windows.Forms.CheckBox
    Friend WithEvents chkCsv As CheckBox
    Friend WithEvents cmdEditCsv As Button
    Friend WithEvents chkPlacSkip As CheckBox
    Friend WithEvents chkSpez As CheckBox
    Friend WithEvents chkOut As CheckBox
    Friend WithEvents grpOption As GroupBox
    Friend WithEvents txtSupP As TextBox
    Friend WithEvents lblSupP As Label
    Friend WithEvents cmdHome As Button
End Class
