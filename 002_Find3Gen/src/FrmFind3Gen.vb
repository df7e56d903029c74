' Reads a GEDCOM file and lists the living persons born in one chosen place, given either as a
' place name or as a _GOV id that is first resolved to a PLAC text. It also lists living persons
' born elsewhere whose parents or grandparents were born there, sorted into group codes 1 to 7,
' and writes the lists to a txt and a tsv file next to the ged file. The form restores and saves
' its fields through a one-line ini file and uses field colors as its validation state. A run
' counts records, parses each buffered record into column arrays indexed by record number, links
' families in CompleteData, then selects, groups and prints. Problems found while reading go to a
' log file.
Imports System.IO

Public Class FrmFind3Gen
#Region " --- class variables ---"
    Const TestLic As Boolean = True             ' aktiviert/deaktiviert Prüfung der Lizenz
    Const xDat As String = "999999"             ' Fr Realeases
    Const PgmVers As String = "2.0.0"           ' Programmversion

    ''' <summary>
    ''' Shared helper object for files, ini and license data, date parsing, charset checks and
    ''' filling the %1, %2 placeholders of the language texts through InsDat.
    ''' </summary>
    Private ReadOnly Base As New OFB_Base.OFB_Base
    Private sAppDir As String = Application.ExecutablePath
    Private sUsrDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Private ProjectLngDir As String = ""
    Private ProjectAppDir As String = ""
    Private sBaseDir As String = "C:\"

    Private ReadOnly sPgmName As String = "Find3Gen"
    Private sIniDir As String = ""
    Private sIniFile As String
    Private boIniUsrDir As Boolean

    Private sLngDir As String
    Private sLicInfo As String = ""
    Private sGedLng() As String = {"ged-de.lng"}

    ''' <summary>
    ''' Date sentinels in the sortable form yyyy.mm.dd, which is compared as plain text everywhere.
    ''' sDat0 marks an unknown date and sorts before any real date. sDat9 stands for a death given
    ''' only as "Y" and sorts after any real date.
    ''' </summary>
    Private ReadOnly sDat0 As String = "0000.00.00"
    Private ReadOnly sDat9 As String = "9999.99.99"
    ''' <summary>
    ''' Four-digit year as text. Build1DateEP compares a date's first four characters with it as
    ''' strings, which orders correctly only because both sides have four digits.
    ''' </summary>
    Private ReadOnly thisYear As String = Now.Year.ToString

    Private sMonG() As String           ' Arrays für Datumsangaben (keine MinDate in Arrays wg. Vergleichbarkeit gewünscht)
    Private sDatVG() As String
    Private bMonG() As Integer
    Private bDatVG() As Integer
    Private iDatV2And() As Integer
    Private iDatV2To() As Integer

    Private sGedTxtEdit As String
    Private sLogTxtEdit As String

    Private boUtf8 As Boolean
    Private sFiLog As String
    Private ReadOnly sIniFiNa As String = "\" & sPgmName & ".ini"

    ''' <summary>
    ''' Lines of the record being read. Item 0 is its level-0 header and the rest are its deeper
    ''' lines. FindRtyp clears and reseeds it at each new level-0 line, and the Prep and Get
    ''' routines walk it by index.
    ''' </summary>
    Private aBuff As ArrayList = New ArrayList
    Private cRtyp As Char

    Private sFrst As String                         ' 1. Satz (Typ 0) eines Records
    Private xRef As String                          ' Ref-Nr des Records

    Private sGedFile As String
    Private sTsvFile As String
    Private sTxtFile As String
    Private sTxt As String

    Private iCntGed As Integer                      ' # der gelesenen Sätze
    Private iCntGedMax As Integer

    Private aInR As ArrayList = New ArrayList       ' Indis unsortiert
    Private aFaR As ArrayList = New ArrayList       ' Family Records
    Private aFamC As ArrayList = New ArrayList      ' Liste der Eltern als FAMC aus INDI
    Private aFamCI As ArrayList = New ArrayList     ' idem, INDI... 
    Private aInRso As ArrayList = New ArrayList     ' Sortierte Indi Refs

    Private iIndi(,) As Integer = New Integer(1, 0) {}
    Private iFnd As Integer
    Private iRecI As Integer
    Private iRecF As Integer
    Private iErrD As Integer
    Private aErrP As ArrayList = New ArrayList
    Private boErr As Boolean
    ''' <summary>
    ''' Count per group code 0 to 7 as held in iDaI row 0. Code 0 means not listed, 1 generation 0,
    ''' 2 and 3 the parent groups, 4 to 7 the grandparent groups. The index matches sGenGrpTxt and
    ''' sGenGrpTsv.
    ''' </summary>
    Private iGenGrp() As Integer

    ' DaI-(Indikatoren-Array)-Daten - wird in PrepIndiData gefüllt
    Private Const bsDaI As Integer = 9
    ''' <summary>
    ''' Rows per person: 0 given name, 1 surname, 2 birth date, 3 birth place, 4 death date, 5 id.
    ''' Rows 6 and 7 hold the ;-joined record indices of parents and grandparents, rows 8 and 9 the
    ''' parent and partner names. Rows 6 to 9 are filled in CompleteData.
    ''' </summary>
    Private sDaI(,) As String = New String(bsDaI, 0) {}
    Private Const bsDaF As Integer = 2

    ''' <summary>
    ''' Row 0 holds each person's group code from BuildGenGroup (0 to 7). PrepIndiData resets it to
    ''' 0 for every record it reads.
    ''' </summary>
    Private iDaI(,) As Integer = New Integer(0, 0) {}           ' Status
    Private Const biDaI As Integer = 0                          ' FGruppe
    ''' <summary>
    ''' Row 0 means selected, 1 born in the selected place, 2 living and 3 dead; the rows are set in
    ''' PrepIndiData, CompleteData (2, and 3 widened by the year limits) and SelectProband.
    ''' </summary>
    Private boDaI(,) As Boolean = New Boolean(3, 0) {}
    Private Const bboDaI As Integer = 3

    ' Familien Record
    Private sDaF(,) As String = New String(2, 0) {}


    Private boGedErr As Boolean
    Private boRun As Boolean
    Private boGov As Boolean
    Private sSelPlac As String

    ''' <summary>
    ''' Output table built by PrepOut. PrtOut sorts it in place in one order for the txt file and in
    ''' another for the tsv file.
    ''' </summary>
    Private sOut(,) As String = New String(0, 0) {}
    Private iOut As Integer
    ''' <summary>
    ''' Cut-off dates in yyyy.mm.dd form: the current month and day, with the year lowered by
    ''' nudPersYrP and nudPersYrE. A person born on or after sPersYrP counts as living. A person
    ''' without a birth date counts as living if a parent was born on or after sPersYrE.
    ''' </summary>
    Private sPersYrP As String
    Private sPersYrE As String

    Private ReadOnly sGenSubTit As String = vbCrLf & "*** %1 Anteil Wurzeln / Share of roots in %2"
    ''' <summary>
    ''' Indexed by group code. Code 2 means both parents were born in the place (2/2) and 3 means
    ''' one parent. Codes 4 to 7 mean four down to one grandparent. sGenGrpTsv gives the short code
    ''' for the tsv group column.
    ''' </summary>
    Private ReadOnly sGenGrpTxt() As String = {"", "1/1", "2/2", "1/2", "4/4", "3/4", "2/4", "1/4"}
    Private ReadOnly sGenGrpTsv() As String = {"", "0", "1a", "1b", "2a", "2b", "2c", "2d"}
    ''' <summary>
    ''' Headings written in the txt file before group 1, before group 2 and before group 4.
    ''' </summary>
    Private ReadOnly sGenKopf() As String = {"0. Erlebnisgeneration / generation of experience", "1. Nachkommengeneration / 1st progeny generation", "2. Nachkommengeneration / 2nd progeny generation"}

    Private oFiR As System.IO.StreamReader
    Private oFiW As System.IO.StreamWriter
    Private oFiLog As System.IO.StreamWriter

    ''' <summary>
    ''' Language texts, filled by GetLngData before any other use. A leading !, ?, | or $ in them
    ''' steers WriteTss.
    ''' </summary>
    Private lMs(20) As String       'für Messages
    Private lMb(40) As String       'für MessageBox
    Private lMl(11) As String       'für LicenseDialog
    Private lOu(10) As String       'für Oberfläche
    Private lFd(2) As String        'für filedialog

#End Region

#Region " --- Form Events ---"
    ''' <summary>
    ''' The order matters. The folders and ini path come first. GetLngData then fills the lMl and
    ''' lMb texts before the title, tooltip and status bar use them. InitFormData puts the fields
    ''' into a known state before the saved ini line overwrites them.
    ''' </summary>
    Private Sub FrmFind3Gen_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim sTitelAdd As String = ""

        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' The program folder (on Windows and under Mono).
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        ' The user data subfolder is chosen by whether a certain executable sits in the program
        ' folder; the license file name below uses the same test.
        sUsrDir &= IIf(System.IO.File.Exists(sAppDir & "\OFB.exe"), "\OFB", "\GedcomSerPro")
        Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "g"c)
        sIniFile = sIniDir & sIniFiNa
        cmdGedLade.Focus()

        GetLngData(True)
        Base.GetBaseSettingMap(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, , sTitelAdd)
        ' If the base settings give no extra title text, the title shows lMl(11) instead.
        Me.Text &= "  -  " & IIf(sTitelAdd = "", lMl(11), sTitelAdd)          'keine Zusatzinfos => Freeware
        lblVersion.Text = "Version:   " & PgmVers

        sGedFile = ""
        sFiLog = ""
        sTxtFile = ""
        sTsvFile = ""
        InitFormData()
        ' An empty result from Get1LineIniFile makes TransIniData fall back to InitFormData.
        TransIniData(Base.Get1LineIniFile(sIniFile, sAppDir & sIniFiNa))

        sLicInfo = Base.GetLicInfo(sIniDir & IIf(System.IO.File.Exists(sAppDir & "\OFB.exe"), "\ofb.lic", "\gsp.lic"), lMl(7), lMl(8))
        ToolTip1.SetToolTip(cmdInfo, Base.InsDat(lMl(10), sAppDir, sIniDir) & sLicInfo)

        ' The status bar is cleared if Start ended up enabled after the ini restore. Otherwise it
        ' asks the user to load a ged file.
        If cmdStart.Enabled Then
            WriteTss("")
        Else
            WriteTss(lMb(20))
        End If

    End Sub

    ''' <summary>
    ''' Restores the form from one ini line with ¤-separated fields: 0 header and version, 1 ged
    ''' path, 2 place, 3 GOV id, 4 and 5 the two year limits. Appending nine ¤ guarantees at least
    ''' ten parts, so a short or older line never fails on indexing. Setting the texts fires the
    ''' TextChanged handlers. Because txtGov is set after txtPlac, a saved GOV id clears the place
    ''' name.
    ''' </summary>
    Private Sub TransIniData(sTxt As String)
        Dim saTxt() As String

        ' An empty line resets the form. InitFormData calls back here with a non-empty line, so
        ' the recursion stops after one step.
        If sTxt.Length = 0 Then
            InitFormData()
            Return
        End If
        saTxt = (sTxt & "¤¤¤¤¤¤¤¤¤").Split("¤"c)             ' enthält ini- + ged-Name
        txtGedDatei.Text = saTxt(1)
        sGedFile = saTxt(1)
        GedFileInit()
        txtPlac.Text = saTxt(2)
        txtGov.Text = saTxt(3)
        ' Empty year fields fall back to 100 and 125 years.
        If saTxt(4) = "" Then saTxt(4) = "100"
        nudPersYrP.Value = CType(saTxt(4), Integer)
        If saTxt(5) = "" Then saTxt(5) = "125"
        nudPersYrE.Value = CType(saTxt(5), Integer)
    End Sub

    ''' <summary>
    ''' Passes nine bare separators so that every text field becomes empty and the year limits get
    ''' their defaults. It then marks the required fields pink, which IsReady4Start reads as "not
    ''' valid".
    ''' </summary>
    Private Sub InitFormData()
        TransIniData("¤¤¤¤¤¤¤¤¤")
        lblTsvFile.Text = ""
        lblTxtFile.Text = ""
        txtGedDatei.BackColor = Color.Pink
        txtPlac.BackColor = Color.Pink
        txtGov.BackColor = Color.Pink
    End Sub

    ''' <summary>
    ''' Writes the same field layout that TransIniData reads, with the form's current values, and
    ''' the field order must stay in step with it. If the file cannot be created, a message is shown
    ''' and nothing is saved.
    ''' </summary>
    Private Sub WriteIniFile()
        Dim oFiW As IO.StreamWriter

        Try
            oFiW = New IO.StreamWriter(sIniFile, False, System.Text.Encoding.Default)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "WriteIniFile", "New Streamwriter") & vbCrLf & ex.Message & vbCrLf & lMb(8), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        oFiW.WriteLine(lMb(18) & "2.0.0¤" & sGedFile & "¤" & txtPlac.Text & "¤" & txtGov.Text & "¤" & nudPersYrP.Value & "¤" & nudPersYrE.Value)
        oFiW.Close()
    End Sub

    Private Sub CmdLoePlac_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLoePlac.Click
        txtPlac.Text = ""
        txtGov.Text = ""
        SetFieldColor()
    End Sub

    Private Sub CmdEditLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEditLog.Click
        Base.EditFile(sFiLog, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Saves the settings before closing; End then terminates the whole program.
    ''' </summary>
    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        WriteIniFile()
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Only marks the field invalid. Turning it valid again is left to CheckGedFileExists and
    ''' CmdGedLade_Click.
    ''' </summary>
    Private Sub TxtGedDatei_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGedDatei.TextChanged
        If Not IsGedFolderOk() Then
            WriteTss(lMb(5))
            txtGedDatei.BackColor = Color.Pink
        End If
    End Sub

    ''' <summary>
    ''' Place name and GOV id exclude each other: entering one clears the other. The cleared field's
    ''' own handler then only recolors, because its text is empty.
    ''' </summary>
    Private Sub TxtGov_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGov.TextChanged
        If txtGov.Text.Length > 0 Then txtPlac.Text = ""
        SetFieldColor()
    End Sub

    Private Sub TxtPlac_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPlac.TextChanged
        If txtPlac.Text.Length > 0 Then txtGov.Text = ""
        SetFieldColor()
    End Sub

    ''' <summary>
    ''' The two blocks together make both place fields Window-colored when either holds text, and
    ''' both pink when both are empty. CheckGedFileExists runs first, so the ged field color and the
    ''' Start button are refreshed on every place edit.
    ''' </summary>
    Private Sub SetFieldColor()
        CheckGedFileExists()
        If txtGov.Text.Length > 0 Then
            txtPlac.BackColor = SystemColors.Window
            txtGov.BackColor = SystemColors.Window
        Else
            If txtGov.Text.Length = 0 AndAlso txtPlac.Text.Length = 0 Then
                txtPlac.BackColor = Color.Pink
                txtGov.BackColor = Color.Pink
            End If
        End If

        If txtPlac.Text.Length > 0 Then
            txtGov.BackColor = SystemColors.Window
            txtPlac.BackColor = SystemColors.Window
        Else
            If txtGov.Text.Length = 0 AndAlso txtPlac.Text.Length = 0 Then
                txtPlac.BackColor = Color.Pink
                txtGov.BackColor = Color.Pink
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the dialog in the folder of the current file, with the filter from lFd(0). Cancelling
    ''' disables Start. GedFileInit enables Start even for a refused folder, but IsReady4Start still
    ''' blocks the run because the field stays pink.
    ''' </summary>
    Private Sub CmdGedLade_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGedLade.Click
        If txtGedDatei.Text.Length > 0 Then
            fileLade.FileName = txtGedDatei.Text
            fileLade.InitialDirectory = IO.Path.GetDirectoryName(txtGedDatei.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lFd(0)

        If fileLade.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtGedDatei.Text = fileLade.FileName
            txtGedDatei.BackColor = If(IsGedFolderOk(), SystemColors.Control, Color.Pink)
            GedFileInit()
        Else
            WriteTss(lMb(3))
            cmdStart.Enabled = False
        End If
    End Sub

    Private Sub GedFileInit()
        ' The Replace calls ignore case, so "c:\Fam\Tree.GED" gives Tree_f3g.log, Tree_f3g.tsv and
        ' Tree_f3g.txt in the same folder.
        sGedFile = txtGedDatei.Text
        sFiLog = Regex.Replace(sGedFile, "\.ged", "_f3g.log", RegexOptions.IgnoreCase)
        lblTsvFile.Text = Regex.Replace(sGedFile, "\.ged", "_f3g.tsv", RegexOptions.IgnoreCase)
        sTsvFile = lblTsvFile.Text
        lblTxtFile.Text = Regex.Replace(sGedFile, "\.ged", "_f3g.txt", RegexOptions.IgnoreCase)
        sTxtFile = lblTxtFile.Text

        cmdStart.Enabled = True
    End Sub

    Private Sub CmdEditGed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEditGed.Click
        Base.EditFile(sGedFile, sGedTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    Private Sub CmdEditTsv_Click(sender As Object, e As EventArgs) Handles cmdEditTsv.Click
        Base.EditFile(sTsvFile, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    Private Sub CmdEditTxt_Click(sender As Object, e As EventArgs) Handles cmdEditTxt.Click
        Base.EditFile(sTxtFile, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    ''' <summary>
    ''' A right click opens the ged file with a viewer executable from the program folder, or else
    ''' from a build output path under the project folder. If neither file exists nothing happens,
    ''' and any exception is swallowed.
    ''' </summary>
    Private Sub CmdEditGed_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdEditGed.MouseDown
        Dim sGedShow As String

        If e.Button = MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    sGedShow = sAppDir & "\GedShow.exe"
                    If File.Exists(sGedShow) Then
                        Base.EditFile(sGedFile, sGedShow, lMb(2), lMb(1) & vbCrLf)
                    Else
                        sGedShow = ProjectAppDir & "\Util\GedShow\GedShow\bin\Release\GedShow.exe"
                        If File.Exists(sGedShow) Then
                            Base.EditFile(sGedFile, sGedShow, lMb(2), lMb(1) & vbCrLf)
                        End If
                    End If
                    Return
                End If
            Catch ex As Exception
            End Try
        End If

        Return
    End Sub

    Private Sub CheckGedFileExists()                                ' komplette Inputdaten prüfen
        Dim sTxt As String = ""

        ' The checks run in order: no name given, file missing, folder refused. The first failing
        ' check's text goes to the status bar. An empty text colors the field Control and enables
        ' Start.
        If txtGedDatei.Text.Length = 0 Then
            sTxt = lMb(16)
        Else
            If Not File.Exists(txtGedDatei.Text) Then sTxt = lMb(17)
            If sTxt = "" AndAlso Not IsGedFolderOk() Then sTxt = lMb(5)
        End If
        WriteTss(sTxt)
        txtGedDatei.BackColor = IIf(sTxt.Length > 0, Color.Pink, SystemColors.Control)
        cmdStart.Enabled = (sTxt.Length = 0)
    End Sub

    ''' <summary>
    ''' The help file name is the program name plus the extension in lMb(12). A copy in the ini
    ''' folder is preferred over one in the program folder. If neither exists, a red status message
    ''' names the ini folder path.
    ''' </summary>
    Private Sub CmdHilfe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHilfe.Click
        Dim sHelpFile = sPgmName & lMb(12)
        Dim sAppHelp = sAppDir & "\" & sHelpFile
        Dim sIniHelp = sIniDir & "\" & sHelpFile

        If File.Exists(sIniHelp) Then
            Process.Start(sIniHelp)
        Else
            If File.Exists(sAppHelp) Then
                Process.Start(sAppHelp)
            Else
                WriteTss("!" & sIniHelp & lMb(13))
            End If
        End If
    End Sub

    Private Sub CmdHome_Click(sender As Object, e As EventArgs) Handles cmdHome.Click
        Dim prog As String = "https://ofb.example/" & lMb(27)

        Try
            Process.Start(prog)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & prog & ")") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        MessageBox.Show(Base.InsDat(lMl(10), sAppDir, sIniDir) & sLicInfo, Base.InsDat(lMl(9), "GSP"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub



    ''' <summary>
    ''' boRun blocks a second run started by a click processed inside Application.DoEvents while
    ''' reading. The checks run in order: field colors, the UTF-8 conversion check whose result
    ''' decides how later readers open the file, and the header and charset check. InitStart then
    ''' resolves the place, and a GOV id without a matching PLAC stops the run before the log is
    ''' opened.
    ''' </summary>
    Private Sub CmdStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStart.Click
        If boRun Then Return
        WriteTss("")
        If IsReady4Start() Then
            boUtf8 = Base.CheckAndConvert2Utf8N(sGedFile)
            If ReadHeaderData() Then
                MessageBox.Show(lMb(23), lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            InitStart()
            If boGov AndAlso sSelPlac = "" Then
                WriteTss(lMs(1))
                Return
            End If
            boRun = True
            ' Finally resets boRun even when processing throws.
            Try
                ReadAndProcess()
            Finally
                boRun = False
            End Try
        Else
            WriteTss(lMb(15))
        End If
    End Sub

#End Region       '--- Form Events ---

#Region " --- Process Procedures ---"

    ''' <summary>
    ''' Runs the steps in the order each one needs. The log must be open before ReadGedData writes
    ''' to it. CompleteData, called at the end of ReadGedData, must finish before SelectProband
    ''' reads boDaI rows 1 and 3. BuildGenGroup fills iGenGrp, which PrepOut uses to size sOut and
    ''' PrtOut uses to slice it. Each early exit closes the log.
    ''' </summary>
    Private Sub ReadAndProcess()
        OpenLog()
        boErr = False
        ReadGedData()                 ' display Errors in log
        Err2Log()
        If boErr Then
            oFiLog.Close()
            WriteTss(lMb(3))
            Return
        End If

        SelectProband()
        If iFnd = 0 Then
            oFiLog.Close()
            Return
        End If

        BuildGenGroup()
        PrepOut()                   'bereitet txt + tsv-Daten auf
        If boErr Then
            oFiLog.Close()
            Return
        End If

        PrtOut()
        oFiLog.WriteLine(vbCrLf & Now & lMb(36))
        oFiLog.Close()

        ' The final status shows the counted date problems (iErrD) and the FAM members not found
        ' (aErrP).
        WriteTss(lMs(19) & " - " & Base.InsDat(lMs(2), iErrD.ToString("#,##0"), aErrP.Count.ToString("#,##0")))
    End Sub

    ''' <summary>
    ''' Start is allowed only when the ged field is Control-colored and both place fields are
    ''' Window-colored, so the colors set by CheckGedFileExists and SetFieldColor carry the
    ''' validation result.
    ''' </summary>
    Private Function IsReady4Start() As Boolean
        Dim boErg As Boolean

        boErg = (txtGedDatei.BackColor.Name = "Control" AndAlso txtPlac.BackColor.Name = "Window" AndAlso txtGov.BackColor.Name = "Window")
        Return boErg
    End Function

    Private Function IsGedFolderOk() As Boolean
        Dim boOk As Boolean = True

        ' Files under program folders, or whose folder ends in \Desktop\ or \Windows\ or equals
        ' the program folder, are refused.
        Dim sDir As String = txtGedDatei.Text.Substring(0, txtGedDatei.Text.LastIndexOf("\") + 1)
        ' The comparisons are case-sensitive. An empty path gives LastIndexOf -1 and Substring(0,
        ' 0), so sDir is empty and only the two program-folder text checks can apply.
        If txtGedDatei.Text.IndexOf("\Programme\") > -1 _
            OrElse txtGedDatei.Text.IndexOf("\Program Files\") > -1 _
            OrElse sDir.EndsWith("\Desktop\") _
            OrElse sDir.EndsWith("\Windows\") _
            OrElse sDir = sAppDir & "\" Then
            boOk = False
        End If

        Return boOk
    End Function

    ''' <summary>
    ''' Must run before ReadGedData, because PrepIndiData compares each birth place with sSelPlac.
    ''' Double quotes become apostrophes, the same change GetSubLvlBC makes to places read from the
    ''' file, so equal places still compare equal.
    ''' </summary>
    Private Sub InitStart()

        boGov = txtGov.Text.Length > 0
        If boGov Then
            sSelPlac = TransGov2Plac().Trim().Replace("""", "'")
        Else
            sSelPlac = txtPlac.Text.Trim().Replace("""", "'")
        End If
    End Sub

    ''' <summary>
    ''' Scans the ged file for the first 2 PLAC inside an individual or family record whose 3 _GOV
    ''' sub-line equals txtGov exactly, and returns that PLAC text. It returns an empty string if
    ''' nothing matches. It uses the same buffered reading as ReadGedData: lines collect in aBuff,
    ''' and a record is examined when the next level-0 line arrives.
    ''' </summary>
    Private Function TransGov2Plac() As String                                  ' passendes Plac zu Gov finden

        Dim iB As Integer
        Dim sTag As String = "", sMer As String = ""
        Dim sGov As String

        sGov = ""
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
        sTxt = oFiR.ReadLine                                 ' lies 1. Header Line
        aBuff.Add(sTxt)                                      ' und Ablegen letzter Satz in Puffer 
        cRtyp = "H"                                          ' Merker 1. Char vom letzten Satz
        sFrst = sTxt                                         ' 1. Satz (Typ 0) eines Records

        sTxt = oFiR.ReadLine
        Do While Not sTxt Is Nothing
            If sTxt.Length = 0 Then GoTo Lesezeile_verarb           'Leerzeile überspringen
            ' Lines not shaped as one digit, a space and then @, _ or an upper-case letter are
            ' ignored, for example lines with a two-digit level.
            If Not sTxt Like "# [@_A-Z]*" Then GoTo Lesezeile_verarb

            If sTxt.StartsWith("0") Then                          ' Zeilentyp 0: Rec-Typ Header
                sFrst = sTxt                                      ' 1. Satz (Typ 0) eines Records
                Select Case cRtyp
                    Case "H", "X"                                ' Weiterlesen wg. 1. Header- oder Ignore Record
                    Case "T"
                        Exit Do
                    Case Else

                        ' Verarbeitung des letzten Pers-Typ-Records
                        For iB = 1 To aBuff.Count() - 1
                            Base.SplitTagMerkmal(sTag, sMer, aBuff.Item(iB), True)
                            Select Case sTag
                                Case "2 PLAC"                                   'PLAC = _GOV ?
                                    ' GetPlac_Gov moves iB past the PLAC's sub-lines through the
                                    ' ByRef For variable, so the loop resumes after them. A match
                                    ' with an empty PLAC text is not taken.
                                    If GetPlac_Gov(CChar("3"), iB) = txtGov.Text AndAlso sMer <> "" Then
                                        sGov = sMer
                                        GoTo ende
                                    End If
                            End Select
                        Next iB
                End Select

                cRtyp = FindRtyp()

            Else                                                ' muß Zeile die ein reguläres Gedcom-Tag enthält sein
                aBuff.Add(sTxt)
            End If
Lesezeile_verarb:
            sTxt = oFiR.ReadLine

        Loop
ende:
        oFiR.Close()
        Return sGov
    End Function

    ''' <summary>
    ''' Makes two passes over the file. GetRecsOfFile counts lines and INDI/FAM headers to size the
    ''' arrays, then the records are parsed. A buffered record is handled only when the next level-0
    ''' line is read. So the record before 0 TRLR is processed on that line, and a record with no
    ''' level-0 line after it is not processed.
    ''' </summary>
    Private Sub ReadGedData()
        Dim iPosA As Integer                                            ' für @ in Header + Fußzeile

        Base.GetDateTexte(True, sDatVG, sMonG, bDatVG, bMonG, iDatV2And, iDatV2To)
        ' For example, in month 3 on day 9 sTxt is ".03.09". Subtracting nudPersYrP from the
        ' current year and padding to four digits gives a cut-off in the same yyyy.mm.dd form as
        ' the birth dates.
        sTxt = "." & Now.Month.ToString.PadLeft(2, CChar("0")) & "." & Now.Day.ToString.PadLeft(2, CChar("0"))
        sPersYrP = (CDec(Now.Year) - nudPersYrP.Value).ToString.PadLeft(4, CChar("0")) & sTxt
        sPersYrE = (CDec(Now.Year) - nudPersYrE.Value).ToString.PadLeft(4, CChar("0")) & sTxt

        iGenGrp = New Integer(7) {}
        iRecI = 0                                                       ' zur Bestimmung des benötigten Array-Speichers
        iRecF = 0
        iCntGedMax = 0
        iErrD = 0
        aBuff.Clear()
        aInR.Clear()
        aFaR.Clear()
        aFamC.Clear()
        aFamCI.Clear()
        aErrP.Clear()

        oFiLog.WriteLine(Base.InsDat(lMb(29), sGedFile, System.IO.File.GetLastWriteTime(sGedFile)))
        oFiLog.WriteLine(Base.InsDat(lMb(31), lblTxtFile.Text, lblTsvFile.Text))
        '---------------------- lese gesamtes Gedcom und bestimme Feldarraylänge: -------------------
        GetRecsOfFile(sGedFile, iCntGedMax)
        oFiLog.WriteLine(Base.InsDat(lMs(4), iRecI.ToString("#,##0"), iRecF.ToString("#,##0")))
        oFiLog.WriteLine(lMs(0) & vbCrLf & "-".PadRight(80, CChar("-")))
        ' The arrays are sized by the counting pass, so every INDI or FAM header that FindRtyp
        ' later accepts must also have been counted there. The counters are then reset so they
        ' serve as write positions.
        ReDim sDaI(bsDaI, iRecI - 1)        'Indi Info Arrays
        ReDim sDaF(bsDaF, iRecF - 1)        'Fam Info
        ReDim iDaI(0, iRecI - 1)            'Indi-Status
        ReDim boDaI(bboDaI, iRecI - 1)      'Indi-Flags (DeadOK)
        iRecI = 0                           'wieder rücksetzen für Info Array
        iRecF = 0

        ' The progress bar appears only for files over 100,000 lines. It is updated every 100
        ' lines together with DoEvents so the window keeps responding.
        prbMain.Visible = (iCntGedMax > 100000)
        prbMain.Maximum = iCntGedMax
        prbMain.Value = 0
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
        sTxt = oFiR.ReadLine                                 ' lies 1. Header Line
        aBuff.Add(sTxt)                                      ' und Ablegen Satz in Puffer 
        iCntGed = 1                                          ' des gesamten Files
        cRtyp = "H"
        sFrst = sTxt                                         ' 1. Satz (Typ 0) eines Records

        sTxt = oFiR.ReadLine
        Do While Not sTxt Is Nothing
            iCntGed += 1
            If iCntGed Mod 100 = 0 Then
                prbMain.Value = Math.Min(iCntGed, prbMain.Maximum)
                Application.DoEvents()
            End If
            If sTxt.Length = 0 Then GoTo Lesezeile_verarb           'Leerzeile überspringen
            If Not sTxt Like "# [@_A-Z]*" Then GoTo Lesezeile_verarb
            '---------------------------------------------------------------------------------------
            If sTxt.StartsWith("0") Then                          ' Zeilentyp 0: Rec-Typ Header
                sFrst = sTxt                                      ' 1. Satz (Typ 0) eines Records
                ' xRef comes from the header of the buffered record, which is still in aBuff(0)
                ' before FindRtyp replaces it. Example: in "0 @I12@ INDI", "@ " is at 6, so
                ' Substring(2, 5) gives "@I12@" with both @ signs. A header with "@ " missing or
                ' before position 2 gets an empty xRef.
                iPosA = aBuff.Item(0).ToString.IndexOf("@ ")      ' ID als Key @nt@
                If iPosA < 2 Then
                    xRef = ""
                Else
                    xRef = aBuff.Item(0).ToString.Substring(2, iPosA - 1)
                End If

                Select Case cRtyp
                    Case "T"
                        Exit Do
                    Case "H", "X"                                   ' Weiterlesen wg. 1. Header- oder Ignore Record
                    Case "I"                                        ' Verarbeitung des letzten Indi-Records

                        ' iRecI advances only after PrepIndiData, so the record's data lands at
                        ' the current index.
                        PrepIndiData()
                        iRecI += 1

                    Case "F"                                        ' Verarbeitung des letzten Fam-Records

                        PrepFamData()
                        iRecF += 1

                End Select

                cRtyp = FindRtyp()

            Else                                                ' muß Zeile die ein reguläres Gedcom-Tag enthält sein
                aBuff.Add(sTxt)
            End If

Lesezeile_verarb:
            sTxt = oFiR.ReadLine

        Loop

        oFiR.Close()

        ' CompleteData needs every person and family read, so it runs after the file is closed.
        CompleteData()
        prbMain.Visible = False
    End Sub

    ''' <summary>
    ''' Completes the read data: the sorted id index (aInRso, iIndi) for FindIndexOf; per person the
    ''' ";"-joined record indices of the parents (sDaI(6), from the first FAMC family, at most 2) and
    ''' of the grandparents (sDaI(7), each counted once, at most 4); the texts of parents (sDaI(8)) and
    ''' partners (sDaI(9), each once); boDaI(2) "lebend" by the criteria of lMs(10) and boDaI(3) = gestorben.
    ''' FAM members not found go to aErrP as "family;person".
    ''' </summary>
    Private Sub CompleteData()
        Dim iB As Integer, iFa As Integer, iC As Integer, iX As Integer
        Dim aPar As New List(Of Integer), aChi As New List(Of Integer), aPartners As New HashSet(Of String)
        Dim PersName = Function(i As Integer) sDaI(1, i) & ", " & sDaI(0, i)
        Dim SplitRefs = Function(sRefs As String, c As Char) sRefs.Split(New Char() {c}, StringSplitOptions.RemoveEmptyEntries)

        ' Example: aInR {"@I2@", "@I1@"} sorts to {"@I1@", "@I2@"}. That gives iIndi(0,0) = 1 and
        ' iIndi(0,1) = 0, so FindIndexOf("@I1@") returns record 1.
        aInRso = CType(aInR.Clone, ArrayList)
        aInRso.Sort()
        ReDim iIndi(1, iRecI - 1)
        For iB = 0 To iRecI - 1
            iIndi(0, aInRso.BinarySearch(aInR(iB))) = iB
        Next iB

        For iFa = 0 To iRecF - 1
            aPar.Clear()
            aChi.Clear()
            For iC = 0 To 1                                             ' 0: HUSB/WIFE, 1: CHIL
                ' RemoveEmptyEntries makes an empty member list produce no iterations.
                For Each sRef As String In SplitRefs(sDaF(iC, iFa), "¤"c)
                    iB = FindIndexOf(sRef)
                    If iB < 0 Then
                        aErrP.Add(sDaF(2, iFa) & ";" & sRef)
                    ElseIf iC = 1 Then
                        aChi.Add(iB)
                    ElseIf Not aPar.Contains(iB) Then
                        aPar.Add(iB)
                    End If
                Next
            Next iC
            ' Each ordered pair goes into aPartners once, so a couple that appears in several FAM
            ' records is still named only once per partner.
            For Each iB In aPar                                         ' Partner
                For Each iC In aPar
                    If iC <> iB AndAlso aPartners.Add(iB & ";" & iC) Then sDaI(9, iB) &= IIf(sDaI(9, iB) = "", "", "; ") & PersName(iC)
                Next
            Next
            ' Parents come from the child's first family: a family listed in aFamC for this child
            ' (2nd or later FAMC, e.g. adoptive) is left out, and any family after the first too.
            iX = aFamC.IndexOf(sDaF(2, iFa))
            For Each iB In aChi
                If sDaI(6, iB) = "" AndAlso (iX < 0 OrElse Array.IndexOf(aFamCI(iX).ToString.Split(";"c), sDaI(5, iB)) < 0) Then
                    ' An empty aPar joins to "", which leaves sDaI(6) empty so that a later family
                    ' can still supply the parents.
                    sDaI(6, iB) = String.Join(";", aPar)
                    sDaI(8, iB) = String.Join("; ", aPar.Select(PersName))
                End If
            Next
        Next iFa

        ' Grandparents need every sDaI(6) filled, hence this separate loop after all families are
        ' done.
        For iB = 0 To iRecI - 1
            aPar.Clear()
            For Each sRef As String In SplitRefs(sDaI(6, iB), ";"c)
                For Each sGp As String In SplitRefs(sDaI(6, CInt(sRef)), ";"c)
                    If Not aPar.Contains(CInt(sGp)) Then aPar.Add(CInt(sGp))     ' gemeinsamer Großelternteil nur 1x
                Next
            Next
            sDaI(7, iB) = String.Join(";", aPar)
            ' lebend: kein DEAT/BURI und BIRT/CHR ab sPersYrP, ohne Geburtsdatum ein Elternteil ab sPersYrE
            If sDaI(2, iB) <> sDat0 Then
                boDaI(2, iB) = Not boDaI(3, iB) AndAlso sDaI(2, iB) >= sPersYrP
            Else
                boDaI(2, iB) = Not boDaI(3, iB) AndAlso SplitRefs(sDaI(6, iB), ";"c).Any(Function(sRef) sDaI(2, CInt(sRef)) >= sPersYrE)
            End If
            boDaI(3, iB) = Not boDaI(2, iB)
        Next iB
    End Sub

    ''' <summary>
    ''' Binary search over the sorted ids, mapped back to a record index through iIndi. It returns
    ''' -1 for an id that is not among the INDI records read. aInRso and iIndi must first be built
    ''' by CompleteData.
    ''' </summary>
    Private Function FindIndexOf(ByVal value As String) As Integer
        Dim iPos As Integer = aInRso.BinarySearch(value)

        If iPos > -1 Then
            FindIndexOf = iIndi(0, iPos)
        Else
            FindIndexOf = -1
        End If
    End Function

    Private Sub GetRecsOfFile(ByVal fina As String, ByRef iCnt As Integer)
        Dim TestReader As New System.IO.StreamReader(fina, System.Text.Encoding.Default)
        Dim ZeilLies As String = TestReader.ReadLine

        Do While ZeilLies IsNot Nothing
            iCnt += 1
            ZeilLies = ZeilLies.Trim
            If ZeilLies.StartsWith("0 @") Then       'muß neuer Record sein
                If ZeilLies.EndsWith("INDI") Then
                    iRecI += 1
                ElseIf ZeilLies.EndsWith("FAM") Then
                    iRecF += 1
                End If
            End If
            ZeilLies = TestReader.ReadLine
        Loop

        TestReader.Close()
    End Sub

    ''' <summary>
    ''' Fills column iRecI of the person arrays from aBuff. The column is reset first, with birth
    ''' and death dates set to sDat0, because the arrays are reused. The id is also appended to aInR
    ''' at the same index for the later id lookup.
    ''' </summary>
    Private Sub PrepIndiData()
        Dim iC As Integer, iB As Integer
        Dim iAnz As Integer = 0
        Dim sTag As String = "", sMer As String = ""
        Dim saDatOrt1() As String = {"", ""}, saDatOrt2() As String = {"", ""}
        Dim sDatDeat As String = ""

        For iC = 0 To bsDaI
            sDaI(iC, iRecI) = ""
        Next iC
        sDaI(2, iRecI) = sDat0
        sDaI(4, iRecI) = sDat0
        For iC = 0 To bboDaI
            boDaI(iC, iRecI) = False
        Next
        For iC = 0 To biDaI
            iDaI(iC, iRecI) = 0
        Next iC

        sDaI(5, iRecI) = xRef
        aInR.Add(xRef)

        For iB = 1 To aBuff.Count() - 1

            Base.SplitTagMerkmal(sTag, sMer, aBuff.Item(iB), True)
            Select Case sTag
                Case "1 NAME"
                    BuildName(sMer)
                Case "1 BIRT"
                    ' GetSubLvlBC moves iB over the event's sub-lines through the ByRef For
                    ' variable.
                    saDatOrt1 = GetSubLvlBC("2"c, sTag, iB)
                Case "1 CHR", "1 BAPM"
                    ' Christening or baptism is read only while the birth date or place is still
                    ' missing. Afterwards it only fills the field that BIRT left empty.
                    If saDatOrt1(0) = "" OrElse saDatOrt1(1) = "" Then
                        saDatOrt2 = GetSubLvlBC("2"c, sTag, iB)
                    End If
                Case "1 DEAT"
                    ' A DEAT value of Y means dead without a date and stores sDat9. With no DATE
                    ' sub-line sDatDeat stays empty, so a following BURI can still supply the
                    ' date.
                    boDaI(3, iRecI) = True
                    If sMer.ToUpper = "Y" Then
                        sDatDeat = sDat9
                    Else
                        sDatDeat = GetDateDB("2"c, sTag, iB)
                    End If
                Case "1 BURI"
                    If sDatDeat = "" Then
                        boDaI(3, iRecI) = True
                        If sMer.ToUpper = "Y" Then
                            sDatDeat = sDat9
                        Else
                            sDatDeat = GetDateDB("2"c, sTag, iB)
                        End If
                    End If
                ' The first FAMC is taken as the parent family. Each further FAMC family id goes
                ' into aFamC, with this person's id joined by ; into aFamCI at the same index, so
                ' CompleteData takes no parents from that family for this person.
                Case "1 FAMC"
                    iAnz += 1
                    If iAnz > 1 Then
                        iC = aFamC.IndexOf(sMer)
                        If iC < 0 Then
                            aFamC.Add(sMer)
                            aFamCI.Add(xRef)
                        Else
                            aFamCI(iC) &= ";" & xRef
                        End If
                    End If
            End Select
        Next iB

        For iC = 0 To 1
            If saDatOrt1(iC) <> "" Then
                sDaI(iC + 2, iRecI) = saDatOrt1(iC)
            ElseIf saDatOrt2(iC) <> "" Then
                sDaI(iC + 2, iRecI) = saDatOrt2(iC)
            End If
        Next iC
        ' Exact, case-sensitive match with the sSelPlac set in InitStart.
        boDaI(1, iRecI) = (sDaI(3, iRecI) = sSelPlac)
        If sDatDeat <> "" Then sDaI(4, iRecI) = sDatDeat
    End Sub

    ''' <summary>
    ''' Reads DATE and PLAC below a level-1 event. It moves the caller's iB through every following
    ''' line whose level character is at least cLvl, so lines at '2' and deeper belong to the event
    ''' and the next level-1 line stops the walk. It returns {date, place}, each empty when absent;
    ''' a present but unusable date gives sDat0.
    ''' </summary>
    Private Function GetSubLvlBC(ByVal cLvl As Char, ByVal sLvl As String, ByRef iB As Integer) As String()
        Dim sTag As String = "", sMer As String = ""
        Dim saErg() As String = {"", ""}

        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString.Chars(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sMer, aBuff.Item(iB), True)
            Select Case sTag
                Case "2 DATE"
                    saErg(0) = Build1DateEP(sMer, sLvl, iB)
                Case "2 PLAC"
                    saErg(1) = sMer.Trim.Replace("""", "'")
            End Select
        Loop

        Return saErg
    End Function

    ''' <summary>
    ''' Same walk as GetSubLvlBC, returning only the 2 DATE value, or empty when there is none.
    ''' </summary>
    Private Function GetDateDB(ByVal cLvl As Char, ByVal sLvl As String, ByRef iB As Integer) As String
        Dim sTag As String = "", sMer As String = ""
        Dim sDat As String = ""

        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString.Chars(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sMer, aBuff.Item(iB), True)
            If sTag = "2 DATE" Then
                sDat = Build1DateEP(sMer, sLvl, iB)
            End If
        Loop

        Return sDat
    End Function

    ''' <summary>
    ''' Walks the lines under a 2 PLAC, at level '3' and deeper, and returns the first 3 _GOV value
    ''' found, or empty.
    ''' </summary>
    Private Function GetPlac_Gov(ByVal cLvl As Char, ByRef iB As Integer) As String
        Dim sTag As String = "", sMer As String = ""
        Dim sGov As String = ""

        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString.Chars(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sMer, aBuff.Item(iB), True)
            If sTag = cLvl & " _GOV" Then
                sGov = sMer
                Exit Do
            End If
        Loop

        Return sGov
    End Function

    ''' <summary>
    ''' Normalizes the date text through Base and lets Build2Date produce two yyyy.mm.dd values. The
    ''' first is taken unless it is sDat0, in which case the second is used. Anything not of the
    ''' form ####.##.## becomes sDat0. Unusable dates are logged, and a year after the current one
    ''' is logged too but kept.
    ''' </summary>
    Private Function Build1DateEP(ByVal sDat As String, ByVal sLvl As String, ByVal iB As Integer) As String
        Dim iDat(3) As Integer
        Dim saDat() As String = {"", "", ""}
        Dim boOk As Boolean
        Dim sDatE As String
        Dim sErg As String = sDat0

        If sDat.Length > 0 Then
            sDat = Base.Rem1Parenthesis(Base.BuildDate_Corr(sDat))
            Base.Build2Date(iDat, saDat, boOk, sDat, "E"c, sDat0, sDatVG, sMonG, bDatVG, bMonG, True)
            sDatE = saDat(IIf(saDat(0) = sDat0, 1, 0))
            If Not sDatE Like "####.##.##" Then sDatE = sDat0
            If Not boOk Then
                ' Line number of aBuff(iB) in the file. iCntGed is the level-0 line just read,
                ' which follows the last buffered line. Example: with five buffered lines and
                ' iCntGed 105, aBuff(4) sits at 105 - (5 - 4) = 104.
                LogWrite(iCntGed - (aBuff.Count - iB), xRef, sLvl, aBuff(iB).ToString & lMs(3) & sDatE & IIf(sDatE = sDat0, " ##", ""), GetName())
            End If
            If sDatE.Substring(0, 4) > thisYear Then
                LogWrite(iCntGed - (aBuff.Count - iB), xRef, sLvl, aBuff(iB).ToString & " (>" & thisYear & ")", GetName())
            End If
            If sDatE <> sDat0 Then sErg = sDatE
        End If

        Return sErg
    End Function

    ''' <summary>
    ''' Splits a name at its slashes into given name (row 0) and surname (row 1). "Given /Family/"
    ''' gives "Given" and "Family". "/Family/" gives "" and "Family". A name without a slash is all
    ''' given name. An empty surname becomes "_".
    ''' </summary>
    Private Sub BuildName(ByVal att As String)
        Dim iPos As Integer

        iPos = att.IndexOf("/")
        If iPos < 0 Then
            sDaI(0, iRecI) = att.Trim.Replace("""", "'")
            sDaI(1, iRecI) = ""
        Else
            If iPos = 0 Then
                sDaI(0, iRecI) = ""
            Else
                sDaI(0, iRecI) = att.Substring(0, iPos).Trim.Replace("""", "'")
            End If
            att = att.Substring(iPos + 1)

            iPos = att.IndexOf("/")
            If iPos < 0 Then
                sDaI(1, iRecI) = att.Replace("""", "'")
            Else
                sDaI(1, iRecI) = att.Substring(0, iPos).Replace("""", "'")
            End If
        End If
        If sDaI(1, iRecI) = "" Then sDaI(1, iRecI) = "_"
    End Sub

    ''' <summary>
    ''' Raw text of the first 1 NAME line, in square brackets, for log lines; it is empty outside
    ''' individual records.
    ''' </summary>
    Private Function GetName() As String
        Dim sNam As String = ""

        If cRtyp = "I" Then
            For iB As Integer = 1 To aBuff.Count - 1
                If aBuff(iB).ToString.StartsWith("1 NAME ") Then
                    sNam = "  [" & aBuff(iB).ToString.Substring(7) & "]"
                    Exit For
                End If
            Next iB
        End If

        Return sNam
    End Function

    Private Sub PrepFamData()
        Dim iB As Integer

        Dim sTag As String = "", sMer As String = ""
        Dim saTxt() As String = New String(1) {"", ""}

        For iB = 0 To bsDaF
            sDaF(iB, iRecF) = ""
        Next iB

        sDaF(2, iRecF) = xRef
        aFaR.Add(xRef)

        For iB = 1 To aBuff.Count - 1
            Base.SplitTagMerkmal(sTag, sMer, aBuff.Item(iB), True)
            Select Case sTag
                Case "1 HUSB", "1 WIFE"
                    saTxt(0) &= "¤" & sMer
                Case "1 CHIL"
                    saTxt(1) &= "¤" & sMer
            End Select
        Next iB

        sDaF(0, iRecF) = saTxt(0).Trim("¤"c)
        sDaF(1, iRecF) = saTxt(1).Trim("¤"c)

    End Sub

    ''' <summary>
    ''' Starts the buffer for the new record with its header line and classifies that line; INDI is
    ''' tested before FAM.
    ''' </summary>
    Private Function FindRtyp() As Char
        Dim c As Char

        aBuff.Clear()
        aBuff.Add(sFrst)                                     'Satz des Gedcom, der den neuen Recordtyp einleitet
        If sFrst Like "0 @*@ INDI*" Then
            c = "I"
        ElseIf sFrst Like "0 @*@ FAM*" Then
            c = "F"
        ElseIf sFrst.StartsWith("0 TRLR") Then
            c = "T"
        Else
            c = "X"                                       'alle anderen Sätze am Anfang oder Ende 
        End If
        Return c

    End Function

    ''' <summary>
    ''' Selected persons are those born in the place and living, and boErr is set when none match.
    ''' The count is shown for confirmation. Answering No sets iFnd to 0, so ReadAndProcess stops
    ''' without output.
    ''' </summary>
    Private Sub SelectProband()
        Dim iB As Integer
        Dim iErg As DialogResult

        iFnd = 0

        ' Prüfung des Kriterienabgleichs
        For iB = 0 To iRecI - 1
            ' Selected means born in the place and living (boDaI(3) from CompleteData holds the lMs(10) criteria).
            boDaI(0, iB) = boDaI(1, iB) AndAlso Not boDaI(3, iB)     ' Plac + lebend
            If boDaI(0, iB) Then iFnd += 1
        Next iB
        oFiLog.WriteLine(Base.InsDat(lMs(10), sPersYrP, sPersYrE))
        oFiLog.WriteLine(vbCrLf & iFnd & Base.InsDat(lMs(9), sSelPlac))
        If iFnd = 0 Then
            WriteTss(lMs(5))
            boErr = True
            Return
        End If

        iErg = MessageBox.Show(iFnd & lMs(6), lMs(7), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If iErg = DialogResult.No Then
            WriteTss(lMs(8))
            iFnd = 0
        End If
    End Sub

    ''' <summary>
    ''' Assigns group codes in iDaI row 0 in three passes whose order sets precedence. Selected
    ''' persons get 1. Living persons not born in the place and not yet grouped get 3 or 2 for one
    ''' or two parents born there. Those still ungrouped get 7, 6, 5 or 4 for one to four
    ''' grandparents born there. The ancestors' own living status is not checked. Finally every
    ''' person, code 0 included, is counted into iGenGrp and the counts are logged.
    ''' </summary>
    Private Sub BuildGenGroup()
        Dim iB As Integer, iGr As Integer
        Dim iAnz As Integer
        Dim saRefs1() As String, saRefs2() As String

        For iB = 0 To iRecI - 1
            If boDaI(0, iB) Then iDaI(0, iB) = 1                                            ' Generation 0
        Next
        For iB = 0 To iRecI - 1
            If iDaI(0, iB) = 0 AndAlso boDaI(2, iB) AndAlso Not boDaI(1, iB) AndAlso sDaI(6, iB) <> "" Then       'GenGruppe 2 (bis zu 4)
                iAnz = 0
                saRefs1 = sDaI(6, iB).Split(CChar(";"))
                For iGr = 0 To saRefs1.Length - 1
                    If boDaI(1, CInt(saRefs1(iGr))) Then
                        iAnz += 1
                    End If
                Next iGr
                If iAnz > 0 Then
                    ' Example: two parents born in the place give index 1, which is code 2 (2/2);
                    ' one parent gives code 3 (1/2).
                    iDaI(0, iB) = (New Integer() {3, 2})(iAnz - 1)
                End If
            End If
        Next iB

        For iB = 0 To iRecI - 1
            If iDaI(0, iB) = 0 AndAlso boDaI(2, iB) AndAlso Not boDaI(1, iB) AndAlso sDaI(7, iB) <> "" Then       'GenGruppe 3 (bis zu 4)
                iAnz = 0
                saRefs2 = sDaI(7, iB).Split(CChar(";"))
                For iGr = 0 To saRefs2.Length - 1
                    If boDaI(1, CInt(saRefs2(iGr))) Then
                        iAnz += 1
                    End If
                Next iGr
                If iAnz > 0 Then
                    ' Example: three grandparents born in the place give index 2, which is code 5
                    ' (3/4).
                    iDaI(0, iB) = (New Integer() {7, 6, 5, 4})(iAnz - 1)
                End If
            End If
        Next iB

        ' Zählen der Indis in Gruppe
        For iB = 0 To iRecI - 1
            iGenGrp(iDaI(0, iB)) += 1
        Next iB

        oFiLog.WriteLine(Base.InsDat(lMs(11), iGenGrp(1).ToString, iGenGrp(2).ToString, iGenGrp(3).ToString) _
                        & Base.InsDat(lMs(12), iGenGrp(4).ToString, iGenGrp(5).ToString, iGenGrp(6).ToString, iGenGrp(7).ToString))

    End Sub

    ''' <summary>
    ''' Fills sOut for PrtOut with exactly the persons of groups 1 to 7, iOut rows: 0 xref, 1 given
    ''' name, 2 surname, 3 birth date yyyy.mm.dd ("" if unknown), 4 birth place, 5 group code,
    ''' 6 parents, 7 partners.
    ''' </summary>
    Private Sub PrepOut()
        ' Sized by SumGenGrp(1, 7), the number of persons with a code above 0, so every row gets
        ' filled.
        ReDim sOut(7, SumGenGrp(1, 7) - 1)
        iOut = 0
        For iB As Integer = 0 To iRecI - 1
            If iDaI(0, iB) > 0 Then
                sOut(0, iOut) = sDaI(5, iB)
                sOut(1, iOut) = sDaI(0, iB)
                sOut(2, iOut) = sDaI(1, iB)
                sOut(3, iOut) = IIf(sDaI(2, iB) = sDat0, "", sDaI(2, iB))
                sOut(4, iOut) = sDaI(3, iB)
                sOut(5, iOut) = iDaI(0, iB).ToString
                sOut(6, iOut) = sDaI(8, iB)
                sOut(7, iOut) = sDaI(9, iB)
                iOut += 1
            End If
        Next iB
    End Sub

    ''' <summary>
    ''' Writes the txt file first, then the tsv file, both from sOut. Each file is opened in a retry
    ''' loop, and Cancel leaves the method, so the tsv file is not written if the txt file could not
    ''' be opened. The id column width comes from the last person's id length.
    ''' </summary>
    Private Sub PrtOut()
        Dim boNotok As Boolean                  'FileAccess in Fehlerfall wiederholen
        Dim sTxt As String
        Dim iL As Integer
        Dim iE As Integer                       'Index von Generation 1
        Dim sFina As String
        Dim jB As Integer
        Dim j As Integer

        Dim iLenRef As Byte = sDaI(5, iRecI - 1).Length
        For jB = 0 To 1                                                                 'für txt + tsv-Datei
            sFina = (New String() {sTxtFile, sTsvFile})(jB)

            Try
                ' Closes a writer left open from the previous file. On the first pass oFiW is
                ' Nothing, and the exception that raises is ignored.
                oFiW.Close()
            Catch ex As Exception
            End Try

            Do
                boNotok = False
                Try
                    oFiW = New IO.StreamWriter(sFina, False, System.Text.Encoding.UTF8)
                Catch ex As Exception
                    Dim iErg = MessageBox.Show(Base.InsDat(lMb(1), "Öffnen " & (New String() {"txt", "tsv"})(jB) & "-Datei", sFina) & ex.Message & lMb(10) & lMb(9), lMb(2), MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                    If iErg = DialogResult.Cancel Then Return
                    boNotok = True
                End Try
            Loop While boNotok
            '------------------------------------------------------
            If jB = 0 Then
                ' Sorting by group code first makes each group a contiguous block in order 1 to 7.
                ' The codes are single digits, so text order equals numeric order.
                Base.SortString_4Z(sOut, 0, iOut - 1, 5, 2, 1, 3)        'Gen, Name, geb-DAt (tsv Sortierung)
                iE = -1
                sTxt = "IndiId".PadLeft(iLenRef) & "  Name".PadRight(20) & "  Geb-Dat     Geb-Ort"
                oFiW.WriteLine(Base.InsDat(lMb(29), sGedFile, System.IO.File.GetLastWriteTime(sGedFile)))
                oFiW.WriteLine("")
                oFiW.WriteLine(sTxt)
                oFiW.WriteLine("-".PadRight(70, CChar("-")))
                For iL = 1 To 7
                    If iL = 1 Then oFiW.WriteLine(vbCrLf & sGenKopf(0))
                    If iL = 2 Then oFiW.WriteLine(vbCrLf & sGenKopf(1))
                    If iL = 4 Then oFiW.WriteLine(vbCrLf & sGenKopf(2))

                    oFiW.WriteLine(Base.InsDat(sGenSubTit, sGenGrpTxt(iL), sSelPlac))    '31.03.2019
                    oFiW.WriteLine("")
                    ' iE becomes the last row index of group iL. Example: groups 1, 2 and 3 with
                    ' 3, 0 and 2 persons give rows 0 to 2 (iE 2), then none (the loop runs from 3
                    ' to 2), then rows 3 and 4 (iE 4).
                    iE += iGenGrp(iL)
                    For j = iE - (iGenGrp(iL) - 1) To iE
                        sTxt = sOut(0, j).Trim(CChar("@")).PadLeft(iLenRef) & "  " & sOut(2, j) & ", " & sOut(1, j) & "  " & FormDatum(sOut(3, j)) & "  " & sOut(4, j)
                        oFiW.WriteLine(sTxt)
                    Next j
                    oFiW.WriteLine(vbCrLf & lMs(13) & iGenGrp(iL).ToString)
                    ' Subtotals: the first progeny generation is groups 2 and 3, the second is
                    ' groups 4 to 7.
                    If iL = 3 Then oFiW.WriteLine(lMs(14) & "1: " & SumGenGrp(2, 3))
                    If iL = 7 Then oFiW.WriteLine(lMs(14) & "2: " & SumGenGrp(4, 7))

                Next iL

                oFiW.WriteLine(vbCrLf & lMs(18) & SumGenGrp(1, 7))
            Else

                ' The tsv list is re-sorted by surname, given name and birth date only, so the
                ' groups are mixed and shown in their own column.
                Base.SortString_3Z(sOut, 0, iOut - 1, 2, 1, 3)        'Gen, Name, geb-DAt (tsv Sortierung)
                sTxt = "IndiId" & vbTab & "Name" & vbTab & "Geb-Dat" & vbTab & "Geb-Ort" & vbTab & "Gruppe" & vbTab & "Eltern" & vbTab & "Partner"
                oFiW.WriteLine(sTxt)
                For iL = 0 To iOut - 1
                    sTxt = sOut(0, iL).Trim(CChar("@")) & vbTab & sOut(2, iL) & ", " & sOut(1, iL) & vbTab & FormDatum(sOut(3, iL)) & vbTab & sOut(4, iL) & vbTab & sGenGrpTsv(CInt(sOut(5, iL))) & vbTab & sOut(6, iL) & vbTab & sOut(7, iL)
                    oFiW.WriteLine(sTxt)
                Next iL
            End If

            oFiW.Close()
        Next jB
    End Sub

    ''' <summary>
    ''' Turns yyyy.mm.dd into dd.mm.yyyy; an empty text or one of any other length is returned
    ''' unchanged.
    ''' </summary>
    Private Function FormDatum(ByVal sDat As String) As String
        Dim sOut As String = sDat

        If sDat.Length = 10 Then
            sOut = sDat.Substring(8, 2) & "." & sDat.Substring(5, 2) & "." & sDat.Substring(0, 4)
        End If

        Return sOut
    End Function

    ''' <summary>
    ''' Sum of iGenGrp over the inclusive range iVon to iBis.
    ''' </summary>
    Private Function SumGenGrp(ByVal iVon As Byte, ByVal iBis As Byte) As Integer
        Dim iAnz As Integer = 0
        Dim i As Byte

        For i = iVon To iBis
            iAnz += iGenGrp(i)
        Next i

        Return iAnz
    End Function

#Region " --- Log File Procedures ---e"

    Private Sub LogWrite(ByVal i As Integer, ByVal sRef As String, ByVal n As String, ByVal rec As String,
                         ByVal sNam As String, Optional ByVal c As String = "-")
        Dim sTxt As String

        sTxt = " " & c & "> "                                     'Sentinel erst vor Ort einfügen

        ' bewußt Überflüssige Spalte 1 entfernt
        n = IIf(n.Length = 0, "", sTxt & n) & IIf(i = 0 AndAlso rec.Length = 0, "", sTxt)
        If i > 0 Then                                       'FamErr mit vorher. Sentinel
            oFiLog.WriteLine(i.ToString.PadLeft(7, CChar(" ")) & ":  " & sRef & n & rec & sNam)
            iErrD += 1
        Else                                                'INDI-Err mit vorher. Sentinel
            oFiLog.WriteLine("I: " & sRef & n & rec & sNam)
            iErrD += 1
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the file cannot be processed. That happens if the first line does not
    ''' start with 0 HEAD, or if Base.GetHeadData leaves bCs at 9, which is reported with the
    ''' charset text from the header. A bCs of 0 switches boUtf8 on for the later readers.
    ''' </summary>
    Private Function ReadHeaderData() As Boolean
        Dim sZei As String, boHeadErr As Boolean
        Dim sVers As String = "", eChar As String = ""
        Dim bCs As Byte = 9
        Dim oFiR As StreamReader

        boHeadErr = False
        eChar = ""

        ' ChrSet muß entweder ASCII or UTF-8
        oFiR = New IO.StreamReader(sGedFile, System.Text.Encoding.Default)
        sZei = oFiR.ReadLine()
        If sZei Is Nothing Then
            boHeadErr = True
        Else
            If Not sZei.StartsWith("0 HEAD") Then boHeadErr = True
        End If

        If boHeadErr Then
            WriteTss(lMb(25))
            oFiR.Close()
        Else
            oFiR.Close()
            Base.GetHeadData(sGedFile, bCs, sVers, eChar)
            If bCs = 3 Then
                bCs = 1
            ElseIf bCs = 9 Then
                WriteTss(Base.InsDat(lMb(40), sVers))
                boHeadErr = True
                Me.Refresh()
            ElseIf bCs = 0 AndAlso Not boUtf8 Then
                boUtf8 = True
            End If
        End If

        Return boHeadErr
    End Function

    ''' <summary>
    ''' Deletes any earlier log so each run starts a fresh file. The header line carries the start
    ''' time and the program version.
    ''' </summary>
    Private Sub OpenLog()
        If System.IO.File.Exists(sFiLog) Then System.IO.File.Delete(sFiLog)
        oFiLog = Base.FileOpen4Write(sFiLog)
        oFiLog.WriteLine(lMb(28) & Now & Base.InsDat(lMb(19), sPgmName, PgmVers))
    End Sub

    ''' <summary>
    ''' Writes the date problem count, then each aErrP entry split at ; into family id and person id
    ''' for lMs(15), then the number of those entries.
    ''' </summary>
    Private Sub Err2Log()
        If iErrD > 0 Then oFiLog.WriteLine(iErrD.ToString("#,##0") & lMs(16))             'Gesamtergebnis summieren
        If aErrP.Count > 0 Then
            oFiLog.WriteLine(lMs(17) & vbCrLf & "-".PadRight(60, CChar("-")))
            For iLoop As Integer = 0 To aErrP.Count - 1
                Dim saTxt() As String = aErrP.Item(iLoop).ToString.Split(CChar(";"))
                oFiLog.WriteLine(Base.InsDat(lMs(15), saTxt(0), saTxt(1)))
            Next iLoop
            oFiLog.WriteLine(aErrP.Count.ToString("#,##0") & lMs(16))             'Gesamtergebnis summieren
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Status bar output steered by the first character. ! shows red and ? shows highlighted in
    ''' tssLabel. | shows red and $ shows highlighted in tssLabelB, with tssLabel hidden. Other text
    ''' is shown plainly, and an empty text just clears both labels.
    ''' </summary>
    Private Sub WriteTss(ByVal sTxt As String)
        tssLabel.Visible = True
        tssLabelB.Visible = False
        tssLabel.Text = ""
        tssLabel.ForeColor = SystemColors.ControlText
        tssLabelB.Text = ""
        tssLabelB.ForeColor = SystemColors.ControlText

        If sTxt.Length > 0 Then
            If sTxt.StartsWith("!") Then
                tssLabel.ForeColor = Color.Red
                tssLabel.Text = " " & sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("?") Then
                tssLabel.ForeColor = SystemColors.Highlight
                tssLabel.Text = " " & sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("|") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = Color.Red
                tssLabelB.Text = " " & sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("$") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = SystemColors.Highlight
                tssLabelB.Text = " " & sTxt.Remove(0, 1)
            Else
                tssLabel.Text = " " & sTxt
            End If
        End If
    End Sub

#End Region    'Process Procedures

#Region " --- zentrale Dienste ---"


    ''' <summary>
    ''' Fills the German texts for controls, tooltips and the lMs, lMb, lMl and lFd tables. Only the
    ''' boDe branch exists, so a call with False changes nothing, and entries not assigned here stay
    ''' Nothing.
    ''' </summary>
    Private Sub GetLngData(ByVal boDe As Boolean)
        If boDe Then                                        'deutsche Texte direkt hier als Muster
            Me.Text = "Map Dienste - " & sPgmName

            tabBase.Text = " Basis Daten "
            tabExplain.Text = " Erklärungen "
            grpGedDatei.Text = "Verarbeitung der ged-Datei"

            cmdClose.Text = "S&chließen"

            ToolTip1.SetToolTip(cmdGedLade, "Öffnet Standard Dialog zum Laden einer ged-Datei")
            ToolTip1.SetToolTip(cmdEditGed, "Editieren der ged-Datei mittels Texteditor bzw. GedShow")
            ToolTip1.SetToolTip(cmdEditTsv, "Editieren der tsv-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdEditTxt, "Editieren der txt-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdEditLog, "Editieren der log-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdStart, "Startet der Analyse")

            ToolTip1.SetToolTip(cmdClose, "Schließt das Programm")
            ToolTip1.SetToolTip(cmdInfo, "Zeigt Speicherort der ini-Datei an")

            ' lMs:  Meldungen und Fehler
            lMs(0) = vbCrLf & "Zeile-Nr: @Datensatz@ -> Gedcom-Tag/Merkmal bemängelt => Selektierter Ersatzwert"
            lMs(1) = "!Für GOV wurde kein gültiges PLAC gefunden - bitte korrigieren"
            lMs(2) = "Fehler: %1 Datum + %2 Personen nicht gefunden"
            lMs(3) = " => Selekt: "
            lMs(4) = "Anzahl Datensätze - INDI: %1, FAM: %2"
            lMs(5) = "!Keine Personen gefunden"
            lMs(6) = " Personen als Basismenge gefunden." & vbCrLf & "Soll die Verarbeitung fortgesetzt werden?"
            lMs(7) = "Sicherheitsabfrage"
            lMs(8) = "!Abbruch! Neue Definition erforderlich"
            lMs(9) = " Personen lebend + geboren in ""%1"""
            ' %1 and %2 receive sPersYrP and sPersYrE in SelectProband.
            lMs(10) = vbCrLf & "Kriterien ""gestorben"":" & vbCrLf & _
                      "  1. Tag DEAT/BURI vorhanden" & vbCrLf & _
                      "  2. Kein DEAT/BURI, aber BIRT vor %1" & vbCrLf & _
                      "  3. Kein BIRT/CHR/DEAT/BURI, aber Elter BIRT vor %2" & vbCrLf & _
                      """Lebend"" = nicht gestorben"
            lMs(11) = "Anzahl in Gruppe 0 = %1, 1a = %2, 1b = %3, "
            lMs(12) = "2a = %1, 2b = %2, 2c = %3, 2d = %4"
            lMs(13) = "*** Total "
            lMs(14) = "**** Summe Generation "
            lMs(15) = "FAM %1: Person %2 nicht gefunden"
            lMs(16) = " Einträge in Liste"
            lMs(17) = vbCrLf & "Folgende Personen nicht gefunden"
            lMs(18) = "Personen in Liste: "
            lMs(19) = " Erstellung abgeschlossen"
            lMs(20) = ""

            ' lMb:  MsgBoxen
            lMb(0) = "Programm Nachricht"
            ' %1 takes the module name and %2 the failing action, as passed by the Catch blocks.
            lMb(1) = "Fehlernachricht in Modul [ %1 ] bei" & vbCrLf & """%2"":"
            lMb(2) = "Info über Ausnahmefehler / Datei Fehler"
            lMb(3) = "! Aktion abgebrochen"
            lMb(4) = ""
            lMb(5) = "!Dieses ged-Verzeichnis ist nicht erlaubt!"
            lMb(8) = "Datei konnte nicht gespeichert werden."
            lMb(9) = vbCrLf & vbCrLf & "Geben Sie die Datei durch Schließen des entsprechenden Programms (Editor, Browser, ...) frei und versuchen Sie es danach erneut." & vbCrLf & """Abbrechen"" beendet das Programm !"

            lMb(10) = vbCrLf & "Datei konnte nicht geöffnet werden."
            lMb(12) = ".pdf"
            lMb(13) = " nicht gefunden"
            lMb(15) = "!Fehler in Definitionen - Korrigiere rote Felder"
            lMb(16) = "ged-Datei nicht angegeben"
            lMb(17) = "ged-Datei nicht gefunden"

            ' Start of the ini line. WriteIniFile appends the version to it, so TransIniData finds
            ' both in field 0.
            lMb(18) = "// ini-Datei von " & sPgmName & ", Version "
            lMb(19) = " - %1 Version: %2"
            lMb(20) = "Lade eine ged-Datei + wähle Definitionen"
            lMb(23) = "!Die ged-Datei muss utf-8 kodiert sein. Bitte mit dem Konverter korrigieren!"
            lMb(25) = "!1. Zeile der ged-Datei muß mit ""0 HEAD"" beginnen"
            lMb(26) = ""
            lMb(27) = "gedserpro_d.html"
            lMb(28) = "Erstellt am: "
            lMb(29) = "Basis: ""%1"" vom %2"
            lMb(30) = ""
            lMb(31) = "Ergebnisdateien:" & vbCrLf & _
                      "  %1" & vbCrLf & _
                      "  %2"

            lMb(36) = " Erstellung abgeschlossen"
            lMb(39) = ""
            lMb(40) = "!Zeichensatz ist ""%1"". Nur ASCII, ANSEL, ANSI + UTF-8 verarbeitbar."

            ' lizenzen
            lMl(0) = "Wegen fehlender Lizenz keine Ausgabe möglich"
            lMl(1) = "nicht lizenziert"
            lMl(2) = "Diese Version von ""%1"" ist nicht mehr lauffähig." & vbCrLf & "Bitte besorgen Sie sich eine neue Version"
            lMl(3) = "Kein gültiger Lizenzschlüssel für dieses Programm gefunden." & vbCrLf & _
                     "Die Ausgabe wird daher limitiert!"
            lMl(4) = "Die maximale Anzahl Testläufe ohne Lizenz ist überschritten !" & vbCrLf & _
                     "Ohne gültigen Lizenzschlüssel kann das Programm nicht mehr ausgeführt werden."
            lMl(5) = "Fehlende Lizenz für "
            lMl(6) = "  -  Lizenz fehlt"
            lMl(7) = vbCrLf & "Gespeicherte Lizenzen:"
            lMl(8) = vbCrLf & "Keine Lizenz gefunden"
            lMl(9) = "%1 Ordner + Lizenzen"
            lMl(10) = "Programmordner:" & vbCrLf & "%1" & vbCrLf & "Datenordner:" & vbCrLf & "%2"
            lMl(11) = "Freeware"

            ' file dialogs (Laden)
            lFd(0) = "Datendateien (*.ged)|*.ged"
            lFd(1) = ""
            lFd(2) = ""
        End If

    End Sub

#End Region        'zentrale Dienste

End Class
