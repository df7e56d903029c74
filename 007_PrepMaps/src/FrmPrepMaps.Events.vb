' Starts the form by finding its directories, reading language and ini data and command-line
' arguments, restoring the list of recent .mmsd files and a .ged file, and, in quiet mode, running
' the search unattended before exiting. The remaining handlers keep control states and background
' colors consistent, with pink marking a required input that is empty, malformed or not yet
' tested. The selected index of cmbDb decides which link fields, labels and map title texts apply.
' The recent-file list lives in cmbMmsdDatei: TransIniData fills it from one semicolon-separated
' ini line, and WriteIniFile writes it back the same way on close.
Imports System.Text
Imports System.IO

Partial Public Class FrmPrepMaps
    Inherits Form

#Region "FrmPrepMaps Events"
    ''' <summary>
    ''' The order of steps matters: directories are defined before sIniFile is built, GetLngData
    ''' runs before any lMl or lMb text is read, and the ini and .mmsd data are loaded before the
    ''' .ged file is checked.
    ''' </summary>
    Private Sub FrmPrepMaps_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sSupAutor As String = ""
        Dim i As Integer
        Dim sFileAppDir As String = ""
        Dim sFileDat As String = ""
        Dim sFileOpen As String = ""
        Dim sAllArg As String = ""

        'Vorbelegung
        ' aSupAutor definiert welcher Support bei SupLevel(1-3)  "xy DirektSupport"/"xy"/"xy Forum" verwendet wird
        ' gilt aber nur für spezielle Builds.
        ' in der Ini-Datei wird diese Vorbelegung nicht geändert!
        aSupAutor.Clear()
        aSupAutor.Add("Max_Muster_Beispielstadt")
        aSupAutor.Add("Erika Beispiel, Musterort")
        aSupAutor.Sort()
        boQuiet = False

        'Initialisierung PramPrepMaps
        'Set Dirs
        Call GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' BaseDirectory ends with a separator; trimming both kinds lets later joins such as
        ' sAppDir & "\GedShow.exe" produce one backslash, e.g. "C:\Prog\" becomes "C:\Prog".
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        ' Appends to whatever sUsrDir already holds; the field is not reset here.
        sUsrDir &= "\GedMapPro"
        Call DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sMapLng, "m"c)
        ' Plain concatenation: sIniDir is joined elsewhere with names that begin with a backslash,
        ' such as "\map.lic", so the separator for this path has to come from sIniFiNa.
        sIniFile = sIniDir & sIniFiNa

        'Set TsvTitles
        Call TransTsvLng2Form(sTitTsvStd)

        'Get Arguments
        For Each s As String In GetCommandLineArgs()
            ' The trailing quote is accepted because a quoted path can keep its closing quote in
            ' the argument. A .ged file is taken up below the .mmsd handling.
            If s.ToLower.EndsWith(".mmsd""") OrElse s.ToLower.EndsWith(".mmsd") OrElse s.ToLower.EndsWith(".ged""") OrElse s.ToLower.EndsWith(".ged") Then
                ' When several arguments match, only the last one is kept; quotes at both ends are
                ' removed.
                sFileDat = s.Trim(""""c)
            ElseIf s.EndsWith("\""") Then
                ' A quoted folder such as "C:\App\" arrives as C:\App" because a backslash before
                ' a quote turns the quote into a literal character, so this branch matches it;
                ' trimming spaces, quotes and backslashes leaves C:\App.
                sFileAppDir = s.Trim(" "c).Trim(""""c).Trim("\"c)
            ElseIf s.EndsWith("/q") Then
                ' Any argument ending in /q, not only the exact text /q, turns on quiet mode.
                boQuiet = True
            Else
                ' Arguments that match no rule are joined without separators.
                sAllArg &= s
            End If
        Next

        ' A folder argument replaces sAppDir only if it exists, and only after DefineDirs_Lng has
        ' already used the base directory, so the ini and language folders are not affected by it.
        If IO.Directory.Exists(sFileAppDir) Then
            sAppDir = sFileAppDir
        End If
        ' A simple prefix match: running from any folder below ProjectAppDir counts as the
        ' development environment.
        boDevEnv = sAppDir.StartsWith(ProjectAppDir)
        ' sBaseDir is switched to the project folder when running inside it or when that folder
        ' exists on this machine; otherwise it keeps its earlier value.
        If boDevEnv OrElse (IO.Directory.Exists(ProjectAppDir) AndAlso IO.Directory.Exists(ProjectAppDir)) Then
            sBaseDir = ProjectAppDir
        End If

        Call GetLngData()

        'Pgm Vorbelegungen über Settings
        Call GetBaseSettingMap(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, iAnzDefFiles, sSupAutor)

        'Titleleiste
        Text &= "  -  " & IIf(sSupAutor = "", lMl(11), sSupAutor)     'Name PrepMaps-Maintainer
        lblVersion.Text = "Version: 2.0.0"

        ' Changing SelectedIndex raises SelectedIndexChanged only if the index actually changes,
        ' so bDbTyp is set to 0 directly on the next line for the case where the index was already
        ' 0.
        cmbDb.SelectedIndex = 0
        bDbTyp = 0

        ' No log file exists until GedFileInit derives one from the chosen .ged path.
        sFiLog = ""

        'LngTsvOpen
        If sMapLng(0) = "map-de.lng" Then
            ' An exact, case-sensitive comparison; any other value of sMapLng(0) selects English.
            rdbLngDe.Checked = True
        Else
            rdbLngEn.Checked = True
        End If

        Call InitForm()

        cmdStart.Focus()
        'FormOpen
        Call TransIniData(Get1LineIniFile(sIniFile, sAppDir & sIniFiNa, False)) 'Letzte MMSD-Dateien einlesen
        ' The licence text is appended to the info tooltip below.
        sLicInfo = GetLicInfo(sIniDir & "\map.lic", lMl(7), lMl(8)) 'Lictext
        ToolTip1.SetToolTip(cmdInfo, InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo)

        CheckAutNr2Plac()

        ' A .mmsd argument takes priority; without one, the first entry of the recent list is
        ' used, and a file that no longer exists is not added to the combo box.
        If sFileDat.ToLower.EndsWith(".mmsd") AndAlso IO.File.Exists(sFileDat) Then
            sFileOpen = sFileDat
        End If

        If sFileOpen.ToLower.EndsWith(".mmsd") AndAlso IO.File.Exists(sFileOpen) Then
            'Nothing to do
        Else
            If cmbMmsdDatei.Items.Count > 0 Then
                sFileOpen = cmbMmsdDatei.Items(0)
            End If
        End If
        If IO.File.Exists(sFileOpen) Then
            Call Add1CmbMmsdDatei(sFileOpen)
        End If
        Call TransMaskMmsdData(MskOld)

        ' A .ged argument resets the form with a second InitForm call before the path is set.
        ' Setting Text runs TxtGedDatei_TextChanged first, so the color assigned on the next line
        ' replaces any pink that handler set.
        If sFileDat.ToLower.EndsWith(".ged") AndAlso IO.File.Exists(sFileDat) Then
            Call InitForm()
            txtGedDatei.Text = sFileDat
            txtGedDatei.BackColor = SystemColors.Control
        End If
        ' Checks whatever path the box now holds, whether it came from the argument or from the
        ' earlier loading steps; without a valid .ged file the start button is disabled.
        If IO.File.Exists(txtGedDatei.Text) AndAlso txtGedDatei.Text.ToLower.EndsWith(".ged") Then
            Call GedFileInit()
        Else
            cmdStart.Enabled = False
        End If
        ' The status line stays empty when a search can start; otherwise it shows a hint and focus
        ' moves to the load button.
        If cmdStart.Enabled Then
            Call WriteTss("")
            cmdStart.Focus()
        Else
            Call WriteTss(lMb(20))
            cmdGedLade.Focus()
        End If
        ' In quiet mode the search runs straight away. boQuiet is read again after StartSearch, so
        ' the process ends only if the flag is still set. End stops the process without the normal
        ' close path, so WriteIniFile is not called.
        If boQuiet Then
            Call StartSearch()
            If boQuiet Then
                End
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when no usable licence is found: result 0 from GetLizenz adds the licence name
    ''' (or a default text) to the title, 1 shows a notice and then depends on VerifyRegCount, and
    ''' any other value shows an error. Without a declared return type the result is an Object.
    ''' </summary>
    Private Function LizenzFehlt()
        Dim sFileDir() As String = {""}
        Dim i As Integer
        Dim sLic As String = ""
        LizenzFehlt = False
        Select Case GetLizenz(sLic, xDat, True, {sIniDir, sAppDir})
            Case 0
                Text &= "  -  " & IIf(sLic = "", lMl(11), sLic)     'Name PrepMaps-Maintainer
            Case 1
                cmdInfo.Visible = True
                MessageBox.Show(lMl(3), lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim lArg() As Integer = {-9, 21, 3}
                If VerifyRegCount("codem", "bw", lArg, 18, 28) Then ''Version
                    Text &= lMl(6)   'PrepMaps Testversion
                Else
                    MessageBox.Show(lMl(4), lMl(5) & sPgmName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return True
                End If
            Case Else
                MessageBox.Show(InsDat(lMl(2), Text, "", "", ""), lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Reads one line from GedMap.lic, first in sDir(0) and with sDir(1) as the second path given
    ''' to Get1LineIniFile, and returns it through sLic. sDir must hold at least two entries. As
    ''' written, the result stays 0.
    ''' </summary>
    Private Function GetLizenz(ByRef sLic As String, xDat As String, boTestLic As Boolean, sDir() As String) As Integer
        Dim sFileDir() As String = {""}
        Dim i As Integer
        GetLizenz = 0
        sLic = Get1LineIniFile(sDir(0) & "\GedMap.lic", sDir(1) & "\GedMap.lic", False)

    End Function
#End Region

    ''' <summary>
    ''' Expects at least four parts separated by ¤, in the order OSM German, GOM German, OSM
    ''' English, GOM English; fewer parts raise an index error. Semicolons become line breaks, e.g.
    ''' "a;b¤c¤d¤e" puts "a" and "b" on two lines in txtTextOsmDe.
    ''' </summary>
    Private Sub TransTsvLng2Form(sTxt As String)
        Dim s() As String = sTxt.Split("¤"c)
        txtTextOsmDe.Text = s(0).Replace(";", vbCrLf)
        txtTextGomDe.Text = s(1).Replace(";", vbCrLf)
        txtTextOsmEn.Text = s(2).Replace(";", vbCrLf)
        txtTextGomEn.Text = s(3).Replace(";", vbCrLf)
    End Sub
    Private Sub TransIniData(sTxt As String)
        ' String.Split always returns at least one element, so the list below is cleared even for
        ' an empty line. Only paths that exist are kept, in their original order, e.g.
        ' "a.mmsd;gone.mmsd" keeps just a.mmsd.
        Dim s() As String = sTxt.Split(";"c)
        If s.Length > 0 Then
            cmbMmsdDatei.Items.Clear()
            cmbMmsdDatei.BeginUpdate()
            For i As Integer = 0 To s.Length - 1
                If IO.File.Exists(s(i)) Then
                    cmbMmsdDatei.Items.Add(s(i))
                End If
            Next
            cmbMmsdDatei.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' Writes the recent list as one semicolon-separated line, the format TransIniData reads. With
    ''' an empty list nothing is written, and the previous ini content stays unchanged.
    ''' </summary>
    Private Sub WriteIniFile()
        Dim sw As StreamWriter
        Dim sOut As String = ""

        Dim iMaxMru As Integer = cmbMmsdDatei.Items.Count
        Dim i As Integer
        Dim z As Integer = 0

        Dim iAnzWrt As Integer = iAnzDefFiles

        If iMaxMru > 0 Then
            Try
                ' Overwrites the whole file, using the system's default ANSI code page.
                sw = New StreamWriter(sIniFile, False, Encoding.Default)
            Catch ex As Exception
                ' If the file cannot be opened, the error is shown and nothing is written.
                MessageBox.Show(InsDat(lMb(1), "WriteIniFile", "New Streamwriter", "", "") & ex.Message & lMb(8), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            sOut = ""
            For i = 0 To iMaxMru - 1
                ' Empty or missing entries are skipped and do not count toward the limit.
                If cmbMmsdDatei.Items(i).ToString.Length > 0 AndAlso IO.File.Exists(cmbMmsdDatei.Items(i)) Then
                    sOut &= ";" & cmbMmsdDatei.Items(i)
                    z += 1
                    ' Example: with five entries, iAnzDefFiles = 3 and the second entry missing,
                    ' entries 1, 3 and 4 are written. If the limit is 0 or negative, z never
                    ' equals it and every existing entry is written.
                    If z = iAnzWrt Then Exit For     'Nur erste n Files aufnehmen
                End If
            Next
            ' The separator added before the first entry is trimmed here; if no entry exists, an
            ' empty line is written.
            Call sw.WriteLine(sOut.TrimStart(";"c))
            Call sw.Close()
        End If
    End Sub

    'Form Colors
    Private Sub ChkSupP_CheckedChanged(sender As Object, e As EventArgs) Handles chkSupP.CheckedChanged
        txtSupP.Enabled = chkSupP.Checked
        ' Pink appears only while the box is enabled and empty.
        txtSupP.BackColor = IIf(txtSupP.Text.Length > 0 OrElse txtSupP.Enabled = False, SystemColors.Window, Color.Pink)
    End Sub
    Private Sub TxtSupP_TextChanged(sender As Object, e As EventArgs) Handles txtSupP.TextChanged
        txtSupP.BackColor = IIf(txtSupP.Text.Length > 0 OrElse txtSupP.Enabled = False, SystemColors.Window, Color.Pink)
    End Sub

    ''' <summary>
    ''' Resets the search fields; checking rdbIndi and clearing the boxes also raise their own
    ''' change handlers before SetFieldColor recolors everything.
    ''' </summary>
    Private Sub CmdLoeTag_Click(sender As Object, e As EventArgs) Handles cmdLoeTag.Click
        rdbIndi.Checked = True
        chkVorf.Checked = True
        chkNachk.Checked = False
        txtIndi.Text = ""
        txtPlac.Text = ""
        txtGov.Text = ""
        txtDate.Text = ""
        Call SetFieldColor()
    End Sub
    Private Sub CmdEditLog_Click(sender As Object, e As EventArgs) Handles cmdEditLog.Click
        Call EditFile(sFiLog, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub
    ''' <summary>
    ''' Any unsaved .mmsd data is checked and the recent list is written before closing; End then
    ''' stops the process.
    ''' </summary>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Call Check4SaveMmsd()
        Call WriteIniFile()
        Close()
        End
    End Sub
    Private Sub TxtGedDatei_TextChanged(sender As Object, e As EventArgs) Handles txtGedDatei.TextChanged
        ' This handler only ever sets pink; the normal color is restored where the file is chosen.
        If Not IsGedFolderOk() Then
            Call WriteTss(lMb(21))
            txtGedDatei.BackColor = Color.Pink
        End If
    End Sub
    Private Sub TxtIndi_TextChanged(sender As Object, e As EventArgs) Handles txtIndi.TextChanged
        ' Needs at least one character between the two @ signs, e.g. "@I12@" passes while "@@"
        ' stays pink.
        If txtIndi.Text.Length > 2 AndAlso txtIndi.Text.StartsWith("@") AndAlso txtIndi.Text.EndsWith("@") Then
            txtIndi.BackColor = SystemColors.Window
        Else
            txtIndi.BackColor = Color.Pink
        End If
    End Sub
    Private Sub TxtGov_TextChanged(sender As Object, e As EventArgs) Handles txtGov.TextChanged
        ' Place and GOV identifier are mutually exclusive. Clearing the other box raises its
        ' TextChanged, which finds it empty and only recolors, so the two handlers do not loop.
        If txtGov.Text.Length > 0 Then txtPlac.Text = ""
        SetFieldColor()
    End Sub
    Private Sub TxtPlac_TextChanged(sender As Object, e As EventArgs) Handles txtPlac.TextChanged
        If txtPlac.Text.Length > 0 Then txtGov.Text = ""
        SetFieldColor()
    End Sub
    Private Sub RdbIndi_CheckedChanged(sender As Object, e As EventArgs) Handles rdbIndi.CheckedChanged
        ' boIndi records the individual mode; the individual and group modes enable opposite sets
        ' of fields.
        boIndi = rdbIndi.Checked
        txtIndi.Enabled = boIndi
        txtPlac.Enabled = Not boIndi
        txtGov.Enabled = Not boIndi
        txtDate.Enabled = Not boIndi
        If boIndi AndAlso txtIndi.Text.Length = 0 Then
            txtIndi.BackColor = Color.Pink
        Else
            txtIndi.BackColor = SystemColors.Window
        End If
    End Sub
    Private Sub RdbGroup_CheckedChanged(sender As Object, e As EventArgs) Handles rdbGroup.CheckedChanged
        txtIndi.Enabled = Not rdbGroup.Checked
        txtPlac.Enabled = rdbGroup.Checked
        txtGov.Enabled = rdbGroup.Checked
        txtDate.Enabled = rdbGroup.Checked
        If rdbGroup.Checked Then
            Call SetFieldColor()
            Call SetDateColor()
        Else
            txtPlac.BackColor = SystemColors.Window
            txtGov.BackColor = SystemColors.Window
            txtDate.BackColor = SystemColors.Window
        End If
    End Sub
    Private Sub ChkLngTsvDe_CheckedChanged(sender As Object, e As EventArgs) Handles chkLngTsvEn.CheckedChanged, chkLngTsvDe.CheckedChanged, chkVorf.CheckedChanged, chkNachk.CheckedChanged, chkOsm.CheckedChanged, chkGom.CheckedChanged
        Call SetGrpColors()
    End Sub
    ''' <summary>
    ''' Only rdbLngDe is handled; radio buttons in the same container uncheck each other, so
    ''' choosing English also changes rdbLngDe and reaches this handler.
    ''' </summary>
    Private Sub ChkLngDe_CheckedChanged(sender As Object, e As EventArgs) Handles rdbLngDe.CheckedChanged, chkNr2PlacOsm.CheckedChanged
        Call SetLng_Maps()
    End Sub
    Private Sub SetLng_Maps()
        ' The title set depends on cmbDb.SelectedIndex, not on bDbTyp: 2 to 4 use sTitTsvT1, 5
        ' uses sTitTsvT2, and everything else uses the standard set. The language then decides
        ' which pair of text boxes is shown.
        Select Case cmbDb.SelectedIndex
            Case 1
                Call TransTsvLng2Form(sTitTsvStd)
            Case 2, 3, 4
                Call TransTsvLng2Form(sTitTsvT1)
            Case 5
                Call TransTsvLng2Form(sTitTsvT2)
            Case Else
                Call TransTsvLng2Form(sTitTsvStd)
        End Select
        If rdbLngEn.Checked Then
            lblLngOsm.Text = "-en"
            lblLngGom.Text = "-en"
            txtTextOsmEn.Visible = True
            txtTextGomEn.Visible = True
            txtTextOsmDe.Visible = False
            txtTextGomDe.Visible = False
        Else
            lblLngOsm.Text = "-de"
            lblLngGom.Text = "-de"
            txtTextOsmDe.Visible = True
            txtTextGomDe.Visible = True
            txtTextOsmEn.Visible = False
            txtTextGomEn.Visible = False
        End If
    End Sub
    Private Sub CmbDb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDb.SelectedIndexChanged
        ' Clamps the index to the range 0 to bAnzDb, so -1 (no selection) becomes 0, and 7 becomes
        ' 5 when bAnzDb is 5. sLink must therefore hold bAnzDb + 1 entries.
        bDbTyp = Math.Min(bAnzDb, Math.Max(0, cmbDb.SelectedIndex))

        lblDb.Visible = (bDbTyp = 1)
        chkNr2PlacOsm.Enabled = (bDbTyp = 5)    'Osm-AutoNummer
        txtOfbVerz.Visible = False  'use ofbVerz OFB
        lblOfbVerz.Visible = False  'use ofbVerz OFB
        chkLogOfb.Enabled = False
        chkAddResi.Enabled = False
        lblLink.Text = sLink(bDbTyp)
        lblDbSelect1.Text = cmbDb.Text

        ToolTip1.SetToolTip(txtStbKenn, "")

        SetLng_Maps()
        Select Case bDbTyp
            Case 1  'OFB
                pnlDb1.Enabled = True
                pnlStbKenn.Enabled = False
                txtLinkUrl.Visible = False
                txtLinkOfb.Visible = True
                chkLinkOrt.Enabled = True
                lblStbKenn.Text = ""
            Case 2, 3   'FDB, GenWiki
                pnlDb1.Enabled = True
                pnlStbKenn.Enabled = True
                txtLinkOfb.Visible = False
                txtLinkUrl.Visible = True
                chkLinkOrt.Enabled = True
                ' FDB and GenWiki use lFd(3) and lFd(4), matching the SelectedIndex + 1 rule in
                ' ChkLinkName_CheckedChanged. That handler also runs on cmbDb changes and sets the
                ' label and pnlStbKenn.Enabled again, there depending on whether a link option is
                ' checked.
                lblStbKenn.Text = lFd(bDbTyp + 1)
            Case 4      'VFB
                pnlDb1.Enabled = True
                pnlStbKenn.Enabled = True
                txtLinkOfb.Visible = False
                txtLinkUrl.Visible = True
                chkLinkOrt.Enabled = False
                lblStbKenn.Text = lFd(5)

            Case 5      'Ofb-ty
                pnlDb1.Enabled = True
                pnlStbKenn.Enabled = True
                txtLinkOfb.Visible = False
                txtLinkUrl.Visible = True
                chkLinkOrt.Enabled = True
                txtOfbVerz.Visible = True   'use ofbVerz OFB
                lblOfbVerz.Visible = True   'use ofbVerz OFB
                chkLogOfb.Enabled = True
                chkAddResi.Enabled = True
                lblStbKenn.Text = lFd(6)
                ToolTip1.SetToolTip(txtStbKenn, lMs(39))    ''Base-Url OfB-Europe

            Case Else
                pnlDb1.Enabled = False
                pnlStbKenn.Enabled = False
                txtLinkUrl.Visible = False
                txtLinkOfb.Visible = True
                chkLinkOrt.Enabled = True
                lblStbKenn.Text = ""
        End Select

        Call SetStbKennColors()
        Call SetDbColors()
    End Sub
    Private Sub ChkLinkName_CheckedChanged(sender As Object, e As EventArgs) Handles chkLinkName.CheckedChanged, chkLinkOrt.CheckedChanged, cmbDb.SelectedIndexChanged
        ' Both link flags are forced off while no database (index 0) is selected.
        boLinkName = chkLinkName.Checked AndAlso cmbDb.SelectedIndex > 0
        boLinkOrt = chkLinkOrt.Checked AndAlso cmbDb.SelectedIndex > 0
        pnlDb2.Enabled = (boLinkName OrElse boLinkOrt)  'Partikel mit Datenbanklink

        Select Case cmbDb.SelectedIndex
            Case 2 To 5 'FDB, GenWiki, VFB
                lblStbKenn.Text = lFd(cmbDb.SelectedIndex + 1)
                pnlStbKenn.Enabled = pnlDb2.Enabled
            Case Else
                lblStbKenn.Text = ""
                pnlStbKenn.Enabled = False
        End Select
        Call SetDbColors()
    End Sub
    Private Sub TxtLinkOfb_CheckedChanged(sender As Object, e As EventArgs) Handles txtLinkOfb.TextChanged
        ' Any edit marks the name as untested; SetDbColors then recolors it from boDbTested.
        txtLinkOfb.BackColor = Color.Pink
        Call SetDbColors()
    End Sub
    Private Sub TxtLinkTng_CheckedChanged(sender As Object, e As EventArgs) Handles txtLinkUrl.TextChanged
        ' The URL stays pink after an edit until a link test recolors it through SetDbColors.
        txtLinkUrl.BackColor = Color.Pink
    End Sub
    Private Sub TxtStbKenn_TextChanged(sender As Object, e As EventArgs) Handles txtStbKenn.TextChanged
        Call SetStbKennColors()
    End Sub
    ''' <summary>
    ''' Opens the assembled link with the default handler and asks the user whether the page loaded;
    ''' the answer is stored in boDbTested for the selected index and drives SetDbColors. For index
    ''' 0 the link is empty, Process.Start throws, and the Catch shows the error.
    ''' </summary>
    Private Sub CmdLinkTest_Click(sender As Object, e As EventArgs) Handles cmdLinkTest.Click
        Dim sLink As String
        Dim iDbIndex As Integer = cmbDb.SelectedIndex
        Select Case iDbIndex
            Case 1  'OFB
                sLink = "https://ofb.genealogy.net/" & txtLinkOfb.Text & "/"
            Case 2, 3, 5  'FDB, GenWiki, Ofb-ty
                ' Appending the slash changes the text and raises TxtLinkTng_CheckedChanged, which
                ' turns the box pink until SetDbColors runs at the end.
                txtLinkUrl.Text &= IIf(txtLinkUrl.Text.EndsWith("/"), "", "/")
                sLink = txtLinkUrl.Text
            Case 4  'VFB
                txtLinkUrl.Text &= IIf(txtLinkUrl.Text.EndsWith("/"), "", "/")
                ' Example: base "base" with identifier "/123/" becomes "base/" plus "123", giving
                ' "base/123".
                sLink = txtLinkUrl.Text & txtStbKenn.Text.Trim("/"c)
            Case Else
                sLink = ""
        End Select
        Try
            System.Diagnostics.Process.Start(sLink)
            Application.DoEvents()
            Dim Msg As DialogResult
            Msg = MessageBox.Show(InsDat(lMs(bsDaI), sLink, "", "", ""), lMs(32), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Msg = DialogResult.Yes Then
                boDbTested(cmbDb.SelectedIndex) = True
                Call WriteTss("")
            Else
                boDbTested(cmbDb.SelectedIndex) = False
                Call WriteTss(lMb(26))
            End If
        Catch ex As Exception
            MessageBox.Show(InsDat(lMb(1), "Browser", "Process.Start(" & sLink & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Call SetDbColors()
    End Sub

    Private Sub TxtDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDate.KeyPress
        ' Only backspace, hyphen and digits get through; setting Handled drops every other typed
        ' key.
        Select Case Asc(e.KeyChar)
            Case 8 'BackSpace
            Case 45 'Bindestrich
            Case 48 To 57 '0 bis 9
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TxtDate_TextChanged(sender As Object, e As EventArgs) Handles txtDate.TextChanged
        ' A disabled box keeps the normal color set by RdbGroup_CheckedChanged.
        If txtDate.Enabled Then SetDateColor()
    End Sub
    Private Sub SetDateColor()
        ' Requires exactly four digits, a hyphen and four digits, e.g. "1700-1850"; "1700-" stays
        ' pink.
        If txtDate.Text Like "####-####" Then
            txtDate.BackColor = SystemColors.Window
        Else
            txtDate.BackColor = Color.Pink
        End If
    End Sub
    Private Sub SetDbColors()
        ' With a link option checked, the field stays pink until the link has been confirmed by a
        ' test. For OFB the name also must not contain "/", so "abc/x" stays pink even after a
        ' successful test.
        If chkLinkName.Checked OrElse chkLinkOrt.Checked Then
            Select Case cmbDb.SelectedIndex
                Case 1  'OFB
                    txtLinkOfb.BackColor = IIf(boDbTested(1) AndAlso (txtLinkOfb.Text.IndexOf("/") < 0), SystemColors.Window, Color.Pink)
                Case 2  'FDB
                    txtLinkUrl.BackColor = IIf(boDbTested(2), SystemColors.Window, Color.Pink)
                Case 3  'GenWiki
                    txtLinkUrl.BackColor = IIf(boDbTested(3), SystemColors.Window, Color.Pink)
                Case 4  '  VFB
                    txtLinkUrl.BackColor = IIf(boDbTested(4), SystemColors.Window, Color.Pink)
                Case 5  'Ofb-ty
                    txtLinkUrl.BackColor = IIf(boDbTested(5), SystemColors.Window, Color.Pink)

                Case Else
                    txtLinkOfb.BackColor = SystemColors.Window
                    txtLinkUrl.BackColor = SystemColors.Window
            End Select
        Else
            Select Case cmbDb.SelectedIndex
                Case 1  'OFB
                    txtLinkOfb.BackColor = SystemColors.Window
                Case 2, 3, 4  'FDB, Wiki, VFB
                    txtLinkUrl.BackColor = SystemColors.Window
                Case Else
                    txtLinkOfb.BackColor = SystemColors.Window
                    txtLinkUrl.BackColor = SystemColors.Window
            End Select
        End If
    End Sub
    Private Sub SetFieldColor()
        Call CheckGedFileExists()
        Call CheckOfbOutFolderExists()
        ' In group mode both place fields turn pink only when both are empty; text in either one
        ' makes both normal.
        If rdbGroup.Checked Then
            If txtGov.Text.Length > 0 Then
                txtPlac.BackColor = SystemColors.Window
                txtGov.BackColor = SystemColors.Window
            ElseIf txtGov.Text.Length = 0 AndAlso txtPlac.Text.Length = 0 Then
                txtPlac.BackColor = Color.Pink
                txtGov.BackColor = Color.Pink
            End If
            If txtPlac.Text.Length > 0 Then
                txtGov.BackColor = SystemColors.Window
                txtPlac.BackColor = SystemColors.Window
            ElseIf txtGov.Text.Length = 0 AndAlso txtPlac.Text.Length = 0 Then
                txtPlac.BackColor = Color.Pink
                txtGov.BackColor = Color.Pink
            End If
        Else
            txtGov.BackColor = SystemColors.Window
            txtPlac.BackColor = SystemColors.Window
        End If
    End Sub
    Private Sub SetGrpColors()
        ' Each group turns pink when none of its two options is checked, because at least one is
        ' needed.
        If Not chkLngTsvDe.Checked AndAlso Not chkLngTsvEn.Checked Then
            grpLngTsv.BackColor = Color.Pink
        Else
            grpLngTsv.BackColor = SystemColors.Control
        End If
        If Not chkVorf.Checked AndAlso Not chkNachk.Checked Then
            grpVorNach.BackColor = Color.Pink
        Else
            grpVorNach.BackColor = SystemColors.Control
        End If
        If Not chkOsm.Checked AndAlso Not chkGom.Checked Then
            grpMaps.BackColor = Color.Pink
        Else
            grpMaps.BackColor = SystemColors.Control
        End If
    End Sub
    Private Sub SetStbKennColors()
        ' An empty identifier is flagged only for indexes 2 to 4; index 5 accepts it empty.
        txtStbKenn.BackColor = IIf((txtStbKenn.Text.Length = 0 AndAlso Array.IndexOf({2, 3, 4}, cmbDb.SelectedIndex) > -1), Color.Pink, SystemColors.Window)
    End Sub

    ''' <summary>
    ''' The dialog starts in the folder of the current .ged path. Cancelling disables the start
    ''' button even if a file was loaded before.
    ''' </summary>
    Private Sub CmdGedLade_Click(sender As Object, e As EventArgs) Handles cmdGedLade.Click
        If txtGedDatei.Text.Length > 0 Then
            fileLade.FileName = txtGedDatei.Text
            fileLade.InitialDirectory = IO.Path.GetDirectoryName(txtGedDatei.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lFd(0)
        If fileLade.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtGedDatei.Text = fileLade.FileName
            ' If() evaluates only the branch that is chosen, and it runs after
            ' TxtGedDatei_TextChanged has reacted to the new Text.
            txtGedDatei.BackColor = If(IsGedFolderOk(), SystemColors.Control, Color.Pink)
            Call GedFileInit()
        Else
            Call WriteTss(lMb(3))
            cmdStart.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Replace hits every ".ged" in the path, in any case. Example: "C:\Data\Tree.GED" gives
    ''' "C:\Data\Tree_pm.log" and "C:\Data\Tree_pm*.tsv".
    ''' </summary>
    Private Sub GedFileInit()
        ' sGedFile is the path the edit handlers open, so it changes only when a file is taken
        ' here.
        sGedFile = txtGedDatei.Text
        sFiLog = Regex.Replace(sGedFile, "\.ged", "_pm.log", RegexOptions.IgnoreCase)
        lblTsvFile.Text = Regex.Replace(sGedFile, "\.ged", "_pm*.tsv", RegexOptions.IgnoreCase)
        cmdStart.Enabled = True
    End Sub
    Private Sub CmdEditGed_Click(sender As Object, e As EventArgs) Handles cmdEditGed.Click
        Call EditFile(sGedFile, sGedTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub
    Private Sub CmdEditTsv_Click(sender As Object, e As EventArgs) Handles cmdEditTsv.Click
        fileLade.FileName = ""
        If txtGedDatei.Text.Length > 0 Then
            fileLade.InitialDirectory = IO.Path.GetDirectoryName(txtGedDatei.Text)
        Else
            fileLade.InitialDirectory = "C:\"
        End If
        fileLade.Filter = lFd(1)
        If fileLade.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Call EditFile(fileLade.FileName, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' A right click opens the .ged file in GedShow, looked for first next to the program and then
    ''' in the development build folder; if neither exists nothing happens, and errors are silently
    ''' ignored.
    ''' </summary>
    Private Sub CmdEditGed_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdEditGed.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    Dim sFiPa As String = sAppDir & "\GedShow.exe"
                    If IO.File.Exists(sFiPa) Then
                        Call EditFile(sGedFile, sFiPa, lMb(2), lMb(1) & vbCrLf)
                    Else
                        sFiPa = ProjectAppDir & "\Util\GedShow\GedShow\bin\Release\GedShow.exe"
                        If IO.File.Exists(sFiPa) Then
                            Call EditFile(sGedFile, sFiPa, lMb(2), lMb(1) & vbCrLf)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
