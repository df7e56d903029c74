' Rewrites the place (PLAC) lines of a UTF-8 GEDCOM file from a tab-separated reference table, and
' writes a new "_mpl.ged" file with one or two logs and an optional CSV. Load reads the language
' file first, then the settings, which are one ini line split on "¤". The background colours of
' the input boxes decide whether a run may start. A run goes StartSearch, StartConvert, then
' ReadGedData, which opens the log, loads the table through ReadRefFile and streams the GEDCOM,
' gathering each level-0 record's lines joined by "¤" in sBuf; PrepAusPlac and ModPlac then
' rewrite the record and GedAus writes it. InitReadGed resets the counters in iModO and iOth and
' the parallel ArrayLists, the run fills them, and AusStat reports them and closes the reader and
' writer.
Imports System.IO

Public Class FrmModPlac
    Const TestLic As Boolean = True

    Const xDat As String = "999999"
    Const PgmVers As String = "2.0.0"
    Private ReadOnly Base As New OFB_Base.OFB_Base

    ''' <summary>
    ''' Load replaces this with the program folder before the value is read anywhere.
    ''' </summary>
    Dim sAppDir As String = Application.ExecutablePath            ' ..\Prog
    ''' <summary>
    ''' Roaming application-data folder; Load appends "\GedMapPro" before passing it to
    ''' DefineDirs_Lng.
    ''' </summary>
    Dim sUsrDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Dim ProjectLngDir As String = ""
    Dim ProjectAppDir As String = ""
    ''' <summary>
    ''' Stays "C:\" unless Load finds the project folder; it is passed on to GetBaseSettingMap.
    ''' </summary>
    Dim sBaseDir As String = "C:\"

    ReadOnly sPgmName As String = "ModPlac"
    Dim sLicInfo As String = ""

    Dim sIniDir As String = ""
    Dim sIniFile As String
    Dim boIniUsrDir As Boolean
    Dim boDevEnv As Boolean
    Dim sLngDir As String
    ''' <summary>
    ''' GetLngData opens sLngDir &amp; sMapLng(0), and Load sets boLngDe by comparing this entry
    ''' with the German file name.
    ''' </summary>
    Dim sMapLng() As String = {"map-de.lng"}
    Dim sGedTxtEdit As String
    Dim sLogTxtEdit As String
    ''' <summary>
    ''' Set by a "/q" argument. Load then runs StartSearch at once and ends the process. StartSearch
    ''' clears the flag when the form is not ready, so the window stays open instead.
    ''' </summary>
    Dim boQuiet As Boolean

    ''' <summary>
    ''' The input GEDCOM; the output, log and CSV names below are all derived from it in
    ''' GedFileInit.
    ''' </summary>
    Dim sGedFiNaO As String
    Dim sGedFiNaN As String
    Dim sFiLog1 As String
    Dim sFiLog2 As String
    Dim sFiCsv As String
    Dim boLngDe As Boolean
    ''' <summary>
    ''' Starts with a backslash so it can be appended straight to a folder path, as in sIniDir &amp;
    ''' sIniFiNa.
    ''' </summary>
    ReadOnly sIniFiNa As String = "\" & sPgmName & ".ini"
    ''' <summary>
    ''' Set by IsCharUtf8 and passed as the encoding flag when the GEDCOM, the log and the CSV are
    ''' opened.
    ''' </summary>
    Dim boGedUtf8 As Boolean

    Private sRefFiNaP As String
    ''' <summary>
    ''' Lines read from the input, lines written to the output, and the input's total line count
    ''' used for progress text.
    ''' </summary>
    Private iCntGedO As Integer
    Private iCntGedN As Integer
    Private iCntGedT As Integer
    ''' <summary>
    ''' Progress is shown every 100 input lines, each time with a DoEvents so the window stays
    ''' responsive.
    ''' </summary>
    Private Const iStep As Integer = 100
    Private sWinMergePath As String
    Private sDiffMergePath As String
    ''' <summary>
    ''' sBuf split at "¤"; GedAus and the header branch fill it before writing or amending the
    ''' lines.
    ''' </summary>
    Private sBuff(0) As String
    ''' <summary>
    ''' Lines of the pending record, joined by "¤" and starting with its level-0 line. FindRtyp
    ''' restarts it, PrepAusPlac rewrites it and GedAus writes it out.
    ''' </summary>
    Private sBuf As String
    Private iBuff As Integer
    ''' <summary>
    ''' Level-0 line of the pending record; ReadGedData reads its cross-reference before replacing
    ''' it with the next level-0 line.
    ''' </summary>
    Private sFrst As String
    Private xRef As String
    ''' <summary>
    ''' Type of the pending record: "H" header, "I" individual, "F" family, "T" trailer, "X"
    ''' anything else.
    ''' </summary>
    Private cRtyp As Char
    Private boGedOk As Boolean

    ''' <summary>
    ''' Column 1 of the reference table, indexed by the zero-based file line. Slots for the header
    ''' line, blank lines and rows without column 2 stay Nothing, which AusStat uses to leave them
    ''' out of the unused count.
    ''' </summary>
    Private sPlacOri() As String
    ''' <summary>
    ''' Columns 2 to 7 for the same line index: row 0 the new place text, 1 the _GOV id, 2 latitude,
    ''' 3 longitude, and 5 a note that lists the row as special.
    ''' </summary>
    Private sRef(5, 0) As String
    ''' <summary>
    ''' aPlacMis and aPlacMisTxt run in parallel: a place text not found in the table, and its
    ''' display entry with every referencing record appended.
    ''' </summary>
    Private aPlacMis As New ArrayList
    Private aPlacMisTxt As New ArrayList
    ''' <summary>
    ''' aPlacSkip and aPlacSkipTxt hold GEDCOM place texts whose table row lacks column 2.
    ''' aPlacSkipRef and aPlacSkipZei hold those table rows themselves: their text, and "line¤column
    ''' 6".
    ''' </summary>
    Private aPlacSkip As New ArrayList
    Private aPlacSkipRef As New ArrayList
    Private aPlacSkipTxt As New ArrayList
    Private aPlacSkipZei As New ArrayList
    ''' <summary>
    ''' Specials in parallel: the returned place text, and its display entry with line number, note
    ''' and references.
    ''' </summary>
    Private aSpez As New ArrayList
    Private aSpezTxt As New ArrayList
    Private boMis As Boolean
    Private boPlacSkip As Boolean
    Private boNoRef As Boolean
    Private boSupP As Boolean
    ''' <summary>
    ''' One flag per table line, set by ModPlac when the row is used.
    ''' </summary>
    Private boRefUse() As Boolean
    Private boSpez As Boolean
    ''' <summary>
    ''' The suppression list wrapped in semicolons by InitReadGed, or "" when suppression is off.
    ''' </summary>
    Private sSupP As String
    Private boCsv As Boolean

    ''' <summary>
    ''' Declared before iModO, so the array gets four slots, 0 to 3: PLAC replaced, _GOV inserted,
    ''' MAP inserted and DATE changed.
    ''' </summary>
    ReadOnly iModOAnz As Integer = 3
    Dim iModO(iModOAnz) As Integer
    ''' <summary>
    ''' Five slots: 0 missing-place occurrences, 1 table rows without column 2, 2 unused table rows
    ''' (computed in AusStat), 3 skipped occurrences, 4 special occurrences.
    ''' </summary>
    ReadOnly iOthAnz As Integer = 4
    Dim iOth(iOthAnz) As Integer
    ''' <summary>
    ''' Shared reader used in turn by GetLngData, ReadRefFile and ReadGedData; each closes it before
    ''' the next one opens it.
    ''' </summary>
    Private oFiR As StreamReader
    Private oFiW As StreamWriter
    Private oFiCsv As StreamWriter
    ''' <summary>
    ''' Opened by ReadGedData for the first log and by AusStat for the second.
    ''' </summary>
    Private oFiLog As StreamWriter

    ''' <summary>
    ''' Language texts. GetLngData resizes each array from its section header, so these first sizes
    ''' hold only until the language file is read.
    ''' </summary>
    Dim lMs(10) As String
    Dim lMb(40) As String
    Dim lMl(10) As String
    Dim lFd() As String

    Private Sub FrmModPlac_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim sIniParam As String = ""
        Dim sApp As String = ""
        Dim sLng As String = ""
        Dim sTxt As String = ""

        boQuiet = False

        ' The external comparison tool is looked for under both program-files folders, and its
        ' button is shown only when the executable exists.
        sDiffMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\SourceGear\Common\DiffMerge\sgdm.exe"
        If Not File.Exists(sDiffMergePath) Then
            sDiffMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\SourceGear\Common\DiffMerge\sgdm.exe"
        End If
        cmdDiffMerge.Visible = File.Exists(sDiffMergePath)

        ' Same search for the second comparison tool; its button is enabled only when the file
        ' exists.
        sWinMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\WinMerge\WinMergeU.exe"
        If Not File.Exists(sWinMergePath) Then
            sWinMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\WinMerge\WinMergeU.exe"
        End If
        cmdWinMerge.Enabled = File.Exists(sWinMergePath)

        ' Fills ProjectAppDir and ProjectLngDir, which later decide development mode and the
        ' fallback viewer path.
        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' The program folder, without a trailing separator.
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        sUsrDir &= "\GedMapPro"

        ' Resolves sIniDir and sLngDir; sIniFile can only be built after this call because it
        ' needs sIniDir.
        Call Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sMapLng, "m"c)
        sIniFile = sIniDir & sIniFiNa

        ' Each argument is classified by its ending: a quoted path ending in .ini" overrides the
        ' settings file, a quoted path ending in \" replaces the program folder, "/q" turns on
        ' quiet mode, and anything else is collected in sLng.
        Dim aComArg As String() = Base.GetCommandLineArgs()

        For i = 0 To aComArg.Length - 1
            If aComArg(i).ToLower.EndsWith(".ini""") Then ' sIni statt sInp !
                sIniParam = aComArg(i).Trim(""""c)
            ElseIf aComArg(i).EndsWith("\""") Then
                sApp = aComArg(i).Trim(" "c).Trim(""""c).Trim("\"c)
            ElseIf aComArg(i).EndsWith("/q") Then
                boQuiet = True
            Else
                sLng &= aComArg(i)
            End If
        Next

        ' The folder from the command line replaces the program folder only if it exists.
        If Directory.Exists(sApp) Then
            sAppDir = sApp
        End If

        cmdGedLade.Focus()

        ' Running from below the project folder counts as development mode, which also turns on
        ' warnings about unknown names in the language file.
        boDevEnv = sAppDir.StartsWith(ProjectAppDir)
        If boDevEnv OrElse (Directory.Exists(ProjectAppDir) AndAlso Directory.Exists(ProjectAppDir)) Then
            sBaseDir = ProjectAppDir
        End If

        ' The language arrays must be filled before the lMl and lMb lookups below. TransIniData
        ' also needs them, because its text change can show lMb(21).
        Call GetLngData()
        ' True only when the language file name equals the German one; it selects the language
        ' order of the two logs.
        boLngDe = sMapLng(0) = "map-de.lng"
        Base.GetBaseSettingMap(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, False, sTxt)

        ' The title gets "  -  " plus a suffix; ReadGedData later searches for that marker to
        ' insert the version into the GEDCOM header.
        Text &= "  -  " & IIf(sTxt = "", lMl(11), sTxt)
        lblVersion.Text = "Version:   " & PgmVers

        sGedFiNaO = ""
        sGedFiNaN = ""
        sFiLog1 = ""
        sFiLog2 = ""
        sFiCsv = ""

        ' The ini file from the command line is used only if it ends in .ini and exists; the
        ' surrounding quotes were already trimmed in the argument loop.
        If sIniParam.ToLower.EndsWith(".ini") AndAlso IO.File.Exists(sIniParam) Then
            sIniFile = sIniParam
        End If

        ' The form is cleared first, so fields missing from the settings line stay empty. An empty
        ' settings line makes TransIniData call InitFormData again.
        Call InitFormData()
        ' Passes sIniFile and a file of the same name in the program folder to
        ' Base.Get1LineIniFile; the single line it returns holds all saved settings.
        TransIniData(Base.Get1LineIniFile(sIniFile, sAppDir & sIniFiNa, False))

        ' The license text is added both to the info button's tooltip and to the info box.
        sLicInfo = Base.GetLicInfo(sIniDir & "\map.lic", lMl(7), lMl(8))

        ToolTip1.SetToolTip(cmdInfo, Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo)
        If cmdStart.Enabled Then
            Call WriteTss("")
        Else
            Call WriteTss(lMb(20))
        End If

        ' Quiet mode ends the process directly after the run, so WriteIniFile is not called and
        ' the settings are not saved.
        If boQuiet Then
            Call StartSearch()
            If boQuiet Then
                End
            End If
        End If

    End Sub

    ''' <summary>
    ''' Field 0 holds program name and version, 1 the GEDCOM path, 2 the reference path, 3 five
    ''' option flags, 4 two output flags, and 5 the suppression list.
    ''' </summary>
    Private Sub TransIniData(sTxt As String)

        Const sTrenn As String = "¤"
        Dim s() As String
        Dim i As Integer

        If sTxt.Length = 0 Then
            Call InitFormData()
        Else
            ' Six extra separators keep indexes 1 to 5 in range for a short line; for example
            ' "h¤a.ged" splits into eight parts, with s(2) to s(5) empty.
            s = (sTxt & sTrenn & sTrenn & sTrenn & sTrenn & sTrenn & sTrenn).Split(sTrenn)

            ' {1} = *App&LngG* 
            txtGedDatei.Text = s(1)
            sGedFiNaO = s(1)
            ' GedFileInit derives the output names and deletes old logs and CSV next to this file,
            ' so loading settings already removes them.
            Call GedFileInit()

            ' {2} = *Plac, Gov, Map* 
            txtRefDateiP.Text = s(2)
            sRefFiNaP = txtRefDateiP.Text

            ' Missing flag characters are padded with "0", so a short field leaves those boxes
            ' unchecked; for example "11" becomes "11000".
            sTxt = s(3).PadRight(5, "0"c)
            chkPlacMisP.Checked = ("1" = sTxt(0))
            chkNoRefP.Checked = ("1" = sTxt(1))
            chkSupP.Checked = ("1" = sTxt(2))
            chkPlacSkip.Checked = ("1" = sTxt(3))
            chkSpez.Checked = ("1" = sTxt(4))

            ' {4} = *Options*
            sTxt = s(4).PadRight(2, "0"c)
            chkCsv.Checked = ("1" = sTxt(0))
            chkOut.Checked = ("1" = sTxt(1))
            txtSupP.Text = s(5).ToLower

        End If

    End Sub

    Private Sub InitFormData()

        ' Nine separators form an all-empty settings line, so TransIniData clears every field
        ' through its non-empty branch and does not come back here.
        Call TransIniData("¤¤¤¤¤¤¤¤¤")
        lblGedFileNew.Text = ""

        ' Pink marks a field as not ready; IsReady4Start reads these colours. txtSupP follows the
        ' suppression boxes as their handlers set it, so a fresh form can start.
        txtGedDatei.BackColor = Color.Pink
        txtRefDateiP.BackColor = Color.Pink
        ' chkSupP is usable only with the missing-places option. Calling its handler directly
        ' brings txtSupP's state and colour in line even when no event fires.
        chkSupP.Enabled = chkPlacMisP.Checked
        Call ChkSupP_CheckedChanged(chkSupP, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Writes the fields in the order TransIniData reads them back; header field 0 comes from
    ''' lMb(18) with program name and version.
    ''' </summary>
    Private Sub WriteIniFile()

        Dim oFile As StreamWriter

        ' If the file cannot be created, a message is shown and the settings are simply not saved.
        Try
            oFile = New StreamWriter(sIniFile, False, System.Text.Encoding.Default)

        Catch exIo As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "WriteIniFile", "New Streamwriter", "", "") & vbCrLf & exIo.Message & vbCrLf & lMb(8), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' Flags are written as "1" or "0" characters in checkbox order. The suppression list is
        ' lowercased and stripped of its outer semicolons, since InitReadGed adds them back.
        oFile.WriteLine(Base.InsDat(lMb(18), sPgmName, PgmVers, "", "") & "¤" _
                            & sGedFiNaO & "¤" _
                            & txtRefDateiP.Text & "¤" _
                            & IIf(chkPlacMisP.Checked, "1", "0") _
                            & IIf(chkNoRefP.Checked, "1", "0") _
                            & IIf(chkSupP.Checked, "1", "0") _
                            & IIf(chkPlacSkip.Checked, "1", "0") _
                            & IIf(chkSpez.Checked, "1", "0") _
                            & "¤" _
                            & IIf(chkCsv.Checked, "1", "0") _
                            & IIf(chkOut.Checked, "1", "0") _
                            & "¤" _
                            & txtSupP.Text.ToLower.Trim(";"c))

        oFile.Close()

    End Sub

    Private Sub CmdEditGed_Click(sender As Object, e As EventArgs) Handles cmdEditGed.Click
        Base.EditFile(txtGedDatei.Text, sGedTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub
    Private Sub CmdEditRefP_Click(sender As Object, e As EventArgs) Handles cmdEditRefP.Click
        Base.EditFile(txtRefDateiP.Text, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub
    ''' <summary>
    ''' Opens the CSV through Process.Start with the file path; if no CSV exists, only a status
    ''' message appears.
    ''' </summary>
    Private Sub CmdEditCsv_Click(sender As Object, e As EventArgs) Handles cmdEditCsv.Click
        Dim sCsv As String = sFiCsv

        If File.Exists(sCsv) Then
            Try
                Process.Start(sCsv)
            Catch exp As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "csv-Edit", "Process.Start(" & sCsv & ")", "", "") & exp.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Call WriteTss(Base.InsDat(lMb(7), sCsv, "", "", ""))
        End If

    End Sub
    ''' <summary>
    ''' A right-click opens the input GEDCOM in a viewer from the program folder, or else from the
    ''' project build folder. If neither exists nothing happens, and any error is ignored.
    ''' </summary>
    Private Sub CmdEditGed_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdEditGed.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    Dim sApp As String = sAppDir & "\GedShow.exe"
                    If File.Exists(sApp) Then
                        Base.EditFile(txtGedDatei.Text, sApp, lMb(2), lMb(1) & vbCrLf)
                    Else
                        sApp = ProjectAppDir & "\Util\GedShow\GedShow\bin\Release\GedShow.exe"
                        If File.Exists(sApp) Then
                            Base.EditFile(txtGedDatei.Text, sApp, lMb(2), lMb(1) & vbCrLf)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub CmdEditTxtN_Click(sender As Object, e As EventArgs) Handles cmdEditTxtN.Click
        Base.EditFile(lblGedFileNew.Text, sGedTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub
    ''' <summary>
    ''' Same right-click viewer lookup as for the input file, applied to the output file named in
    ''' lblGedFileNew.
    ''' </summary>
    Private Sub CmdEditTxtN_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdEditTxtN.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    Dim sApp As String = sAppDir & "\GedShow.exe"
                    If File.Exists(sApp) Then
                        Base.EditFile(lblGedFileNew.Text, sApp, lMb(2), lMb(1) & vbCrLf)
                    Else
                        sApp = ProjectAppDir & "\Util\GedShow\GedShow\bin\Release\GedShow.exe"
                        If File.Exists(sApp) Then
                            Base.EditFile(lblGedFileNew.Text, sApp, lMb(2), lMb(1) & vbCrLf)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the first log, and the second one only when chkOut is checked, since only then does
    ''' AusStat write it.
    ''' </summary>
    Private Sub CmdEditLog_Click(sender As Object, e As EventArgs) Handles cmdEditLog.Click
        Call Base.EditFile(sFiLog1, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
        cmdStart.Focus()
        If chkOut.Checked Then
            Call Base.EditFile(sFiLog2, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
        End If
    End Sub

    Private Sub CmdWinMerge_Click(sender As Object, e As EventArgs) Handles cmdWinMerge.Click
        If File.Exists(sGedFiNaO) AndAlso File.Exists(sGedFiNaN) Then
            ' Both paths are quoted so the external program receives them as two arguments even
            ' when they contain spaces.
            Dim sPar As String = """" & sGedFiNaO & """ """ & sGedFiNaN & """"
            If sWinMergePath.Length > 0 Then
                Dim oWinMerg As New Process
                oWinMerg.StartInfo.FileName = sWinMergePath
                oWinMerg.StartInfo.Arguments = sPar
                oWinMerg.Start()
            Else
                Try
                    Process.Start(sPar)
                Catch exe As Exception
                    MessageBox.Show(Base.InsDat(lMb(2), "WinMerge", "Process.Start(" & sPar & ")", "", "") & exe.Message, lMb(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            Call WriteTss(lMb(14))
        End If

    End Sub

    Private Sub CmdDiffMerge_Click(sender As Object, e As EventArgs) Handles cmdDiffMerge.Click
        If File.Exists(sGedFiNaO) AndAlso File.Exists(sGedFiNaN) Then
            ' Same quoted pair of input and output paths as for the other comparison tool.
            Dim sPar As String = """" & sGedFiNaO & """ """ & sGedFiNaN & """"
            If sDiffMergePath.Length > 0 Then
                Dim oDiffMerg As New Process
                oDiffMerg.StartInfo.FileName = sDiffMergePath
                oDiffMerg.StartInfo.Arguments = sPar
                oDiffMerg.Start()
            Else
                Try
                    Process.Start(sPar)
                Catch exe As Exception
                    MessageBox.Show(Base.InsDat(lMb(2), "DiffMerge", "Process.Start(" & sPar & ")", "", "") & exe.Message, lMb(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            Call WriteTss(lMb(14))
        End If

    End Sub

    ''' <summary>
    ''' Settings are saved only here, before End stops the process.
    ''' </summary>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        WriteIniFile()
        Me.Close()
        End
    End Sub

    Private Sub CmdGedLade_Click(sender As Object, e As EventArgs) Handles cmdGedLade.Click

        Dim drResult As DialogResult

        Call WriteTss("")
        If txtGedDatei.Text.Length > 0 Then
            fileLade.FileName = txtGedDatei.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(txtGedDatei.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lFd(0)

        ' After a confirmed choice, GedFileInit derives the output names; the text change also
        ' recolours the box through SetBgColor.
        drResult = fileLade.ShowDialog()  ' Show the dialog.
        If drResult = DialogResult.OK Then
            txtGedDatei.Text = fileLade.FileName
            sGedFiNaO = txtGedDatei.Text
            Call GedFileInit()
        Else
            Call WriteTss(lMb(3))
        End If

    End Sub

    Private Sub CmdRefLadeP_Click(sender As Object, e As EventArgs) Handles cmdRefLadeP.Click

        Dim drResult As DialogResult

        Call WriteTss("")
        If txtRefDateiP.Text.Length > 0 Then
            fileLade.FileName = txtRefDateiP.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(txtRefDateiP.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        ' The dialog filter comes from the language file, a different entry from the one used for
        ' the GEDCOM dialog.
        fileLade.Filter = lFd(1)

        drResult = fileLade.ShowDialog()  ' Show the dialog.
        If drResult = DialogResult.OK Then
            txtRefDateiP.Text = fileLade.FileName
            sRefFiNaP = txtRefDateiP.Text
        Else
            Call WriteTss(lMb(3))
        End If

    End Sub

    Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click

        ' The manual's name is the program name plus a suffix from the language file; a copy in
        ' the settings folder is preferred over one in the program folder.
        Dim sDocuNam As String = sPgmName & lMb(12)
        Dim sDocuApp As String = sAppDir & "\" & sDocuNam
        Dim sDocuUsr As String = sIniDir & "\" & sDocuNam

        If File.Exists(sDocuUsr) Then
            Process.Start(sDocuUsr)
        ElseIf File.Exists(sDocuApp) Then
            Process.Start(sDocuApp)
        Else
            Call WriteTss("!" & sDocuUsr & lMb(13))
        End If

    End Sub

    Private Sub CmdHome_Click(sender As Object, e As EventArgs) Handles cmdHome.Click
        ' The home-page address comes from the language file and is opened through Process.Start.
        Dim sInternet As String = lMb(43)
        Try
            Process.Start(sInternet)
        Catch exe As Exception
            MessageBox.Show(Base.InsDat(lMb(6), "Browser", "Process.Start(" & sInternet & ")", "", "") & exe.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CmdNeu_Click(sender As Object, e As EventArgs) Handles cmdNeu.Click
        ' Clears the form to an empty settings line, which again leaves both path boxes pink.
        Call InitFormData()
        Call WriteTss("")
    End Sub

    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        MessageBox.Show(Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo, Base.InsDat(lMl(9), "Map", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ChkPlacMis_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlacMisP.CheckedChanged

        ' Suppression only applies together with the missing-places list, so chkSupP follows
        ' chkPlacMisP, and its EnabledChanged event then updates txtSupP.
        chkSupP.Enabled = chkPlacMisP.Checked

    End Sub
    ''' <summary>
    ''' Also runs on EnabledChanged. txtSupP is editable only when chkSupP is both checked and
    ''' enabled, and a disabled or filled box turns white, which IsReady4Start counts as ready.
    ''' </summary>
    Private Sub ChkSupP_CheckedChanged(sender As Object, e As EventArgs) Handles chkSupP.CheckedChanged, chkSupP.EnabledChanged

        txtSupP.Enabled = chkSupP.Checked AndAlso chkSupP.Enabled
        txtSupP.BackColor = IIf(txtSupP.Text.Length > 0 OrElse Not txtSupP.Enabled, SystemColors.Window, Color.Pink)

    End Sub
    Private Sub TxtSupP_TextChanged(sender As Object, e As EventArgs) Handles txtSupP.TextChanged

        ' Same colour rule as in ChkSupP_CheckedChanged: an empty, enabled box stays pink and
        ' blocks a start.
        txtSupP.BackColor = IIf(txtSupP.Text.Length > 0 OrElse Not txtSupP.Enabled, SystemColors.Window, Color.Pink)

    End Sub
    Private Sub TxtGedDatei_TextChanged(sender As Object, e As EventArgs) Handles txtGedDatei.TextChanged

        ' A GEDCOM in a rejected folder turns the box pink, which blocks a start, and shows
        ' lMb(21); SetBgColor handles the same event as well.
        If Not IsGedFolderOk() Then
            Call WriteTss(lMb(21))
            txtGedDatei.BackColor = Color.Pink
        End If

    End Sub

    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        Call StartSearch()
    End Sub

    Private Sub StartSearch()

        Call WriteTss("")

        If IsReady4Start() Then
            Call StartConvert()
        Else
            ' In quiet mode a failed check clears the flag, so Load keeps the window open and the
            ' message can be seen.
            If boQuiet Then
                boQuiet = False
            End If
            Call WriteTss(lMb(15))
        End If

    End Sub

    Private Function IsReady4Start() As Boolean

        Dim boRdy As Boolean

        ' Readiness is read from colour names. SetBgColor sets SystemColors.Control only for an
        ' existing file, and the suppression handlers set SystemColors.Window; Pink blocks the
        ' start.
        boRdy = (txtGedDatei.BackColor.Name = "Control") AndAlso
                (txtRefDateiP.BackColor.Name = "Control") AndAlso
                (txtSupP.BackColor.Name = "Window")

        Return boRdy

    End Function

    Private Sub StartConvert()

        Call WriteTss("")

        ' Result buttons are disabled during a run and enabled again once both input files exist
        ' and ReadGedData has returned.
        cmdWinMerge.Enabled = False
        cmdDiffMerge.Enabled = False
        cmdEditLog.Enabled = False
        cmdEditCsv.Enabled = False

        Call InitReadGed()
        If IsGedThere() AndAlso IsRefThere() Then
            Call ReadGedData()
            cmdWinMerge.Enabled = File.Exists(sWinMergePath)
            cmdDiffMerge.Enabled = True
            cmdEditLog.Enabled = True
            cmdEditCsv.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Must run before each pass, or counters and lists from a previous run in the same session
    ''' would carry over. Checkbox states are copied here, so changing them during a run has no
    ''' effect on it.
    ''' </summary>
    Private Sub InitReadGed()
        Dim i As Integer

        For i = 0 To iModOAnz
            iModO(i) = 0
        Next

        For i = 0 To iOthAnz
            iOth(i) = 0
        Next

        aPlacMis.Clear()
        aPlacMisTxt.Clear()
        aPlacSkipRef.Clear()
        aPlacSkip.Clear()
        aPlacSkipTxt.Clear()
        aPlacSkipZei.Clear()
        aSpez.Clear()
        aSpezTxt.Clear()

        boMis = chkPlacMisP.Checked
        boPlacSkip = chkPlacSkip.Checked
        boSpez = chkSpez.Checked
        boNoRef = chkNoRefP.Checked
        ' Suppression is active only together with the missing-places list.
        boSupP = boMis AndAlso chkSupP.Checked

        boCsv = chkCsv.Checked

        sSupP = ""
        If boSupP Then
            ' Surrounding semicolons allow lookups of whole entries. For example "berlin;paris"
            ' becomes ";berlin;paris;", and ModPlac searches for ";paris;".
            sSupP = ";" & txtSupP.Text.Trim(";"c) & ";"
        End If

    End Sub

    Private Sub GedFileInit()

        ' Example: "D:\Tree.GED" gives "D:\Tree_mpl.ged", the logs "D:\Tree_mpl-de.log" and
        ' "D:\Tree_mpl-en.log", and the CSV "D:\Tree_mpl.csv". The first Replace ignores case, so
        ' ".GED" also matches.
        sGedFiNaN = Regex.Replace(sGedFiNaO, "\.ged", "_mpl.ged", RegexOptions.IgnoreCase)

        ' The first log is in the interface language and the second in the other one; AusStat
        ' fills them in the same order.
        If boLngDe Then
            sFiLog1 = sGedFiNaN.Replace(".ged", "-de.log")
            sFiLog2 = sGedFiNaN.Replace(".ged", "-en.log")
        Else
            sFiLog1 = sGedFiNaN.Replace(".ged", "-en.log")
            sFiLog2 = sGedFiNaN.Replace(".ged", "-de.log")
        End If
        sFiCsv = Regex.Replace(sGedFiNaO, "\.ged", "_mpl.csv", RegexOptions.IgnoreCase)

        ' Old results are deleted as soon as a GEDCOM is chosen or loaded from the settings, not
        ' only when a run starts.
        If IO.File.Exists(sFiLog1) Then Call IO.File.Delete(sFiLog1)
        If IO.File.Exists(sFiLog2) Then Call IO.File.Delete(sFiLog2)
        If IO.File.Exists(sFiCsv) Then Call IO.File.Delete(sFiCsv)

        lblGedFileNew.Text = sGedFiNaN
        ' Output names now exist, so the start button may be used; the colours still decide in
        ' IsReady4Start.
        cmdStart.Enabled = True

    End Sub

    Private Function IsGedThere() As Boolean

        ' An empty path or a missing file shows lMb(6) filled with "ged" and stops the run in
        ' StartConvert.
        Dim boTrue As Boolean = txtGedDatei.Text.Length > 0 AndAlso
                                IO.File.Exists(txtGedDatei.Text)
        If Not boTrue Then
            Call WriteTss(Base.InsDat(lMb(6), "ged", "", "", ""))
        End If

        Return boTrue

    End Function

    ''' <summary>
    ''' Rejects GEDCOM paths in program-files folders, directly in a Desktop or Windows folder, or
    ''' in the program folder itself. For example, "C:\Users\x\Desktop\a.ged" gives sDir
    ''' "C:\Users\x\Desktop\" and fails; a path without any backslash gives an empty sDir.
    ''' </summary>
    Private Function IsGedFolderOk() As Boolean

        Dim boTrue As Boolean = True
        ' es gibt Leute, die wollen aus Programm(e) / Program Files arbeiten ...
        Dim sDir As String = txtGedDatei.Text.Substring(0, txtGedDatei.Text.LastIndexOf("\") + 1)
        If txtGedDatei.Text.IndexOf("\Programme\") > -1 OrElse
            txtGedDatei.Text.IndexOf("\Program Files\") > -1 OrElse
            sDir.EndsWith("\Desktop\") OrElse
            sDir.EndsWith("\Windows\") OrElse
            sDir = sAppDir & "\" Then
            boTrue = False
        End If
        Return boTrue

    End Function

    Private Function IsRefThere() As Boolean

        ' Same check as IsGedThere for the reference table, with "PLAC-Ref" in the message.
        Dim boTrue As Boolean = txtRefDateiP.Text.Length > 0 AndAlso
                                IO.File.Exists(txtRefDateiP.Text)
        If Not boTrue Then
            Call WriteTss(Base.InsDat(lMb(6), "PLAC-Ref", "", "", ""))
        End If

        Return boTrue

    End Function

    ''' <summary>
    ''' Loads the tab-separated reference table into sPlacOri, sRef and boRefUse, all sized to the
    ''' file's line count so the zero-based line number serves as index. The first line must start
    ''' with lFd(2), and any "¤" aborts, because that character separates record lines internally.
    ''' Returns False on either problem.
    ''' </summary>
    Private Function ReadRefFile() As Boolean

        Dim boTrue As Boolean = True
        Dim sBufR As String
        Dim sFld() As String
        Dim iCnt As Integer
        Dim i As Integer
        ' xMax is the last zero-based line index; a 101-line file gives arrays 0 to 100.
        Dim xMax As Integer = Base.GetLinesOfFile(sRefFiNaP) - 1

        ReDim sPlacOri(xMax)
        ReDim sRef(5, xMax)
        ReDim boRefUse(xMax)

        ' sRef slots become "" so ModPlac can test their length; sPlacOri stays Nothing, which
        ' marks lines without a usable row.
        For i = 0 To xMax
            boRefUse(i) = False
            For j As Integer = 0 To 5
                sRef(j, i) = ""
            Next
        Next

        ' The table is always opened with True as the encoding flag. It writes into oFiLog, so
        ' ReadGedData must open the log before calling it.
        oFiR = Base.FileOpen4Read(sRefFiNaP, True)
        oFiLog.WriteLine(vbCrLf & Now & Base.InsDat(lMb(32), "Ref Plac", "", "", ""))

        iCnt = -1
        sBufR = oFiR.ReadLine
        If sBufR.StartsWith(lFd(2)) Then
            sBufR = oFiR.ReadLine
            iCnt += 1
            Do Until sBufR Is Nothing
                sBufR = sBufR.TrimStart
                iCnt += 1
                ' Progress every 50 lines, always against the total line count.
                If iCnt Mod 50 = 0 Then
                    Call WriteTss(lMb(33) & iCnt.ToString("#,##0") & " (=> " & (xMax + 1).ToString("#,##0") & ")")
                    Application.DoEvents()
                End If

                ' Empty lines are skipped, but they still advance iCnt, so indexes keep matching
                ' file lines.
                If sBufR.Length = 0 Then
                    ' Trenner in Ref-Datei
                ElseIf -1 < sBufR.IndexOf("¤") Then
                    Call WriteTss(lMb(3))
                    MessageBox.Show(lMs(3) & (iCnt + 1), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    boTrue = False
                    Call oFiR.Close()
                    Exit Function
                Else

                    sFld = sBufR.Split(vbTab)

                    ' Rows with an empty or missing column 2 are kept out of sPlacOri. Column 6 is
                    ' shown in the skip list; a row without it shows an empty text.
                    If sFld.Length < 2 OrElse sFld(1) = "" Then
                        ' Rows without column 2 are only listed: their text and "line¤column 6"
                        ' are kept, so ModPlac can later send matching places to the skip list.
                        iOth(1) += 1
                        aPlacSkipRef.Add(sFld(0))
                        aPlacSkipZei.Add((iCnt + 1).ToString & "¤" & If(sFld.Length > 5, sFld(5), ""))

                    Else
                        ' Column 1 is the place text as it appears in the GEDCOM; columns 2 onward
                        ' are trimmed and go to sRef rows 0 upward.
                        sPlacOri(iCnt) = sFld(0)
                        For i = 1 To sFld.Length - 1
                            sRef(i - 1, iCnt) = sFld(i).Trim
                        Next

                    End If

                End If
                sBufR = oFiR.ReadLine

            Loop
        Else
            Call WriteTss(lMb(3))
            ' With a wrong first line, the column-count hint appears only when that line does not
            ' have seven tab-separated fields; five fields, for example, add lMb(60) filled with 5
            ' and 7.
            sFld = sBufR.Split(vbTab)

            sBufR = IIf(sFld.Length = 7, "", vbCrLf & Base.InsDat(lMb(60), sFld.Length, "7", "", ""))
            MessageBox.Show(Base.InsDat(lMs(8), sRefFiNaP, lFd(2), "", "") & sBufR, lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            boTrue = False

        End If
        Call oFiR.Close()

        ' iCnt here is the zero-based index of the last line read, written before the lMs(6) text.
        oFiLog.WriteLine(iCnt & lMs(6))

        Return boTrue

    End Function

    ''' <summary>
    ''' Runs one pass: it checks the UTF-8 header, opens the CSV and the first log, loads the table,
    ''' then streams the GEDCOM. A record is written only when the next level-0 line arrives, so
    ''' sBuf holds at most one record. A failed check closes the open streams and returns with
    ''' boGedOk set to False.
    ''' </summary>
    Private Sub ReadGedData()

        ' Anhand des Referenz-Textes soll jeweils ein PLAC voll formatiert ausgegeben werden

        If IO.File.Exists(sGedFiNaN) Then IO.File.Delete(sGedFiNaN)

        ' Only GEDCOM files that declare UTF-8 are processed; otherwise the run ends with a status
        ' message before any output file is opened.
        boGedUtf8 = IsCharUtf8(sGedFiNaO)

        If Not boGedUtf8 Then
            Call WriteTss(lMb(23))
            Exit Sub
        End If

        iCntGedT = Base.GetLinesOfFile(sGedFiNaO)
        Call WriteTss("")

        boGedOk = True

        ' On a write error the user may choose retry, which opens the file again, or cancel, which
        ' turns the CSV off for the rest of this run.
        If boCsv Then
            Dim boNoCsv As Boolean
            Do
                boNoCsv = False
                Try
                    oFiCsv = Base.FileOpen4Write(sFiCsv, boGedUtf8)
                    oFiCsv.WriteLine("INDI Id,NAME,BIRT.DATE")
                Catch ex As Exception
                    ' existierendes Ziel aber Error
                    Dim drResult As DialogResult
                    drResult = MessageBox.Show(Base.InsDat(lMb(1), lMb(11), sFiCsv, "", "") & ex.Message & lMb(10) & lMb(9), lMb(2), MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                    If drResult = Windows.Forms.DialogResult.Cancel Then
                        boCsv = False
                        boNoCsv = False
                    Else
                        boNoCsv = True
                    End If

                End Try
            Loop Until Not boNoCsv
        End If

        ' Opened before ReadRefFile, because that function writes its progress lines into this
        ' log.
        oFiLog = Base.FileOpen4Write(sFiLog1, boGedUtf8)

        oFiLog.WriteLine(lMb(28) & Now & " - " & sPgmName & "-Version: " & PgmVers)
        oFiLog.WriteLine(Base.InsDat(lMb(29), sGedFiNaO, File.GetLastWriteTime(sGedFiNaO), "", ""))
        oFiLog.WriteLine(Base.InsDat(lMb(31), sGedFiNaN, "", "", ""))

        If ReadRefFile() Then

            oFiLog.WriteLine(Now & Base.InsDat(lMb(32), "ged", "", "", ""))
            If boGedOk Then
                oFiR = Base.FileOpen4Read(sGedFiNaO, boGedUtf8)

                Dim sBufR As String

                ' An empty input file is reported in the status bar and the log, and nothing is
                ' written.
                sBufR = oFiR.ReadLine
                If sBufR Is Nothing Then
                    Call WriteOutLT(lMb(24))
                    Call oFiR.Close()
                    Call oFiLog.Close()
                    If boCsv Then Call oFiCsv.Close()
                    boGedOk = False
                    Exit Sub
                End If

                sBufR = sBufR.TrimStart
                iCntGedO = 1

                ' The file must begin with "0 HEAD", which becomes the first pending record, typed
                ' "H".
                If sBufR.StartsWith("0 HEAD") Then
                    cRtyp = "H"c
                    sFrst = sBufR
                    sBuf = sFrst
                Else
                    Call WriteOutLT(lMb(25))
                    Call oFiR.Close()
                    Call oFiLog.Close()
                    If boCsv Then Call oFiCsv.Close()
                    boGedOk = False
                    Exit Sub
                End If

                oFiW = Base.FileOpen4Write(sGedFiNaN, boGedUtf8)
                iCntGedN = 0

                sBufR = oFiR.ReadLine()
                Do While Not sBufR Is Nothing
                    sBufR = sBufR.TrimStart
                    iCntGedO += 1
                    ' Every input line counts, empty ones included, so the progress total matches
                    ' GetLinesOfFile.
                    If iCntGedO Mod iStep = 0 Then
                        Call WriteTss(lMb(33) & iCntGedO.ToString("#,##0") & " (=> " & iCntGedT.ToString("#,##0") & ")")
                        Application.DoEvents()
                    End If

                    If sBufR.Length = 0 Then
                        ' Trenner in ged-Datei
                    ElseIf Not sBufR Like "# [@_A-Z]*" Then
                        If sBufR.Length > 10 Then
                            sBufR = sBufR.Substring(0, 10) & ".."
                        End If
                        Call WriteOutLT(Base.InsDat(lMs(1), iCntGedO.ToString("#,##0"), sBufR, "", ""))
                        Call oFiR.Close()
                        Call oFiW.Close()
                        Call oFiLog.Close()
                        If boCsv Then Call oFiCsv.Close()
                        boGedOk = False
                        Exit Sub
                    ElseIf -1 < sBufR.IndexOf("¤") Then
                        Call WriteTss(lMb(3))
                        MessageBox.Show(lMb(22), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call oFiR.Close()
                        Call oFiW.Close()
                        Call oFiLog.Close()
                        If boCsv Then Call oFiCsv.Close()
                        boGedOk = False
                        Exit Sub
                    ElseIf sBufR.StartsWith("0") Then
                        ' A new level-0 line closes the pending record, whose cross-reference is
                        ' taken from sFrst before it is overwritten. For "0 @I12@ INDI",
                        ' IndexOf("@ ") is 6, so Substring(2, 5) gives "@I12@"; "0 HEAD" has no "@
                        ' " and gives "".
                        Dim iRef As Integer = sFrst.IndexOf("@ ")
                        If iRef < 2 Then
                            xRef = ""
                        Else
                            xRef = sFrst.Substring(2, iRef - 1)
                        End If
                        sFrst = sBufR
                        ' Individuals and families get their places rewritten, the header gets
                        ' info lines added, and the old trailer is dropped; any other record is
                        ' copied unchanged.
                        Select Case cRtyp
                            Case "I"c
                                ' The CSV row is taken before PrepAusPlac changes sBuf, and the
                                ' cross-reference loses its @ signs, giving rows like "I12,Anna
                                ' /Meier/,3 MAR 1900".
                                If boCsv Then
                                    oFiCsv.WriteLine(xRef.Trim("@"c) & "," & GetName() & "," & GetBirtDate())
                                End If
                                Call PrepAusPlac()
                                Call GedAus()
                            Case "F"c
                                Call PrepAusPlac()
                                Call GedAus()
                            Case "H"c
                                sBuff = sBuf.Split("¤")
                                iBuff = sBuff.Length
                                ' The window title contains "  -  " from Load, and the version is
                                ' inserted right before it, so "Title  -  X" becomes "Title V
                                ' 2.0.0  -  X".
                                iRef = Text.IndexOf("  - ")
                                If iRef > -1 Then
                                    Call Base.HeaderAddInfoS(sBuff, iBuff, Base.InsDat(lMb(34), Text.Insert(iRef, " V " & PgmVers), "", "", ""), Base.InsDat(lMb(35), txtGedDatei.Text, "", "", "") & File.GetLastWriteTime(sGedFiNaO))
                                Else
                                    Call Base.HeaderAddInfoS(sBuff, iBuff, Base.InsDat(lMb(34), Text & "  - V " & PgmVers, "", "", ""), Base.InsDat(lMb(35), txtGedDatei.Text, "", "", "") & File.GetLastWriteTime(sGedFiNaO))
                                End If
                                sBuf = Join(sBuff, "¤")

                                Call GedAus()
                            Case "T"c
                                ' Trailer
                            Case Else
                                Call GedAus()
                        End Select
                        ' FindRtyp also restarts sBuf with the new level-0 line.
                        cRtyp = FindRtyp()
                    Else
                        ' Level-2 DATE lines may be rewritten by ModDate before they join the
                        ' record.
                        If sBufR.StartsWith("2 DATE") Then
                            sBufR = ModDate(sBufR)
                        End If
                        sBuf &= "¤" & sBufR
                    End If
                    sBufR = oFiR.ReadLine
                Loop
                ' Letzter Satz 
                Call GedAus("0 TRLR")
                ' AusStat closes the GEDCOM reader and writer and writes the statistics into the
                ' logs.
                Call AusStat()
                cmdEditLog.Focus()
            Else
                Exit Sub
            End If
        Else
            ' If the table could not be loaded, only a note goes to the log and no output GEDCOM
            ' is created.
            Call oFiLog.WriteLine(lMs(4))
            Call oFiLog.Close()
        End If
        If boCsv Then Call oFiCsv.Close()

    End Sub

    ''' <summary>
    ''' Writes statistics and lists into the first log and, with chkOut, a copy in the other
    ''' language into sFiLog2; iCntA picks German (0) or English (1) from each two-element text
    ''' pair. It must run after all records, because sorting the display lists breaks their index
    ''' link to aPlacMis, aPlacSkip and aSpez, which ModPlac relies on.
    ''' </summary>
    Private Sub AusStat()

        Dim iCnt As Integer
        Dim iLng As Integer
        Dim iCntA As Integer
        Dim iCntB As Integer
        Dim iCntT As Integer
        Dim iCntZ As Integer
        Dim i1 As Integer = 0

        Call oFiR.Close()
        Call oFiW.Close()

        For i1 = 0 To iModOAnz
            iCnt += iModO(i1)
        Next

        ' One pass, or two with chkOut. Pass 0 uses the interface language and writes to the
        ' still-open first log; pass 1 uses the other language in a newly opened second log.
        For iLng = 0 To IIf(chkOut.Checked, 1, 0)
            If iLng = 0 AndAlso boLngDe Then
                iCntA = 0
            Else
                iCntA = 1
            End If

            If iLng = 1 Then
                iCntA = IIf(boLngDe, 1, 0)
                ' The second log gets its own header here, since ReadGedData wrote the header only
                ' into the first log.
                oFiLog = Base.FileOpen4Write(sFiLog2, boGedUtf8)
                oFiLog.WriteLine(CType(New String() {"Erstellt am: ", "Created on: "}, String())(iCntA) &
                                   Now & " - " & sPgmName & "-Version: " & PgmVers)
                oFiLog.WriteLine(CType(New String() {"Basis: """, "Base: """}, String())(iCntA) &
                                     sGedFiNaO &
                                     CType(New String() {""" vom: ", """ from: "}, String())(iCntA) &
                                     File.GetLastWriteTime(sGedFiNaO))
                oFiLog.WriteLine(CType(New String() {"Ergebnis-Datei: """, "Modified file: """}, String())(iCntA) &
                                     sGedFiNaN & """")
            End If

            ' The modification block appears only when at least one of the four counters is above
            ' zero.
            If iCnt > 0 Then
                oFiLog.WriteLine(vbCrLf &
                    iCnt.ToString("#,##0") &
                    CType(New String() {" Änderungen:", " Modifications:"}, String())(iCntA))
                If iModO(0) > 0 Then
                    oFiLog.WriteLine(iModO(0).ToString("#,##0").PadLeft(7) &
                        CStr(CType(New String() {" PLAC ", " PLAC "}, String())(iCntA) &
                        CType(New String() {"alt/neu Austausch", "old/new exchange"}, String())(iCntA)))
                End If
                If iModO(1) > 0 Then
                    oFiLog.WriteLine(iModO(1).ToString("#,##0").PadLeft(7) &
                        CStr(CType(New String() {" _GOV ", " _GOV "}, String())(iCntA) &
                        CType(New String() {"eingefügt", "inserted"}, String())(iCntA)))
                End If
                If iModO(2) > 0 Then
                    oFiLog.WriteLine(iModO(2).ToString("#,##0").PadLeft(7) &
                        CStr(CType(New String() {" MAP.LATI/LONG ", " MAP.LATI/LONG "}, String())(iCntA) &
                        CType(New String() {"eingefügt", "inserted"}, String())(iCntA)))
                End If
                If iModO(3) > 0 Then
                    oFiLog.WriteLine(iModO(3).ToString("#,##0").PadLeft(7) &
                        CStr(CType(New String() {" DATE ", " DATE "}, String())(iCntA) &
                        CType(New String() {"geändert", "modified"}, String())(iCntA)))
                End If
            End If

            oFiLog.WriteLine(vbCrLf & CType(New String() {"Listeneinträge:", "List entries:"}, String())(iCntA))
            If iOth(0) > 0 Then
                ' The first number counts distinct missing texts and the one in parentheses counts
                ' their occurrences in the GEDCOM.
                oFiLog.WriteLine(aPlacMisTxt.Count.ToString("#,##0").PadLeft(7) &
                    CStr(CType(New String() {" PLAC nicht in Ref-Datei (", " PLAC not in Ref-file ("}, String())(iCntA) &
                        iOth(0).ToString("#,##0") &
                        CType(New String() {" Einträge in ged-Datei)", " Entries in ged-file)"}, String())(iCntA)))
            End If
            If iOth(1) > 0 Then
                oFiLog.WriteLine(iOth(1).ToString("#,##0").PadLeft(7) &
                    CStr(CType(New String() {" kein Text in PLAC Zeile",
                    " no text in PLAC line"}, String())(iCntA)))
            End If
            If iOth(3) > 0 Then
                oFiLog.WriteLine(aPlacSkipTxt.Count.ToString("#,##0").PadLeft(7) &
                    CStr(CType(New String() {" PLAC Zeilen ausgelassen (", " PLAC lines omitted ("}, String())(iCntA) &
                    iOth(3).ToString("#,##0") &
                    CType(New String() {" Einträge in ged-Datei)", " Entries in ged-file)"}, String())(iCntA)))
            End If

            iOth(2) = 0
            ' Unused table rows are lines never matched whose sPlacOri slot holds text; header,
            ' blank and column-2-less lines are Nothing and are not counted. Each pass recomputes
            ' the same value.
            For iCntT = 0 To boRefUse.Length - 1
                If (Not boRefUse(iCntT)) AndAlso
                   (Not sPlacOri(iCntT) Is Nothing) Then
                    iOth(2) += 1
                End If
            Next
            If iOth(2) > 0 Then
                oFiLog.WriteLine(iOth(2).ToString("#,##0").PadLeft(7) &
                    CStr(CType(New String() {" nicht verwendete PLAC Zeilen",
                    " unused PLAC lines"}, String())(iCntA)))
            End If
            If iOth(4) > 0 Then
                oFiLog.WriteLine(iOth(4).ToString("#,##0").PadLeft(7) &
                    CStr(CType(New String() {" Spezielles in PLAC Zeilen",
                    " Specials in PLAC lines"}, String())(iCntA)))
            End If

            If boMis AndAlso (aPlacMisTxt.Count > 0) Then
                ' Entries start with the place text, so the sort orders them alphabetically by
                ' place.
                aPlacMisTxt.Sort()
                oFiLog.WriteLine(vbCrLf &
                    CType(New String() {"Folgende PLAC Texte der ged-Datei wurden in der PLAC Referenzdatei nicht gefunden:",
                    "Following PLAC texts of the ged file were not found in the PLAC reference file:"}, String())(iCntA) _
                            & vbCrLf &
                            New String("-"c, 82))
                For iCntT = 0 To aPlacMis.Count - 1
                    oFiLog.WriteLine((iCntT + 1).ToString.PadLeft(5) & ": " & aPlacMisTxt(iCntT))
                Next
            End If

            iCntZ = 0
            If boNoRef Then
                ' Lists each unused row with a running number, its one-based line in the table,
                ' and its column-1 text.
                For iCntT = 0 To boRefUse.Length - 1
                    If (Not boRefUse(iCntT)) AndAlso
                    (Not sPlacOri(iCntT) Is Nothing) Then
                        If iCntZ = 0 Then
                            oFiLog.WriteLine(vbCrLf & "##########")
                            oFiLog.WriteLine(vbCrLf &
                        CType(New String() {"Folgende Zeilen der PLAC Referenzdatei wurden nicht verwendet:",
                        "Following lines of the PLAC reference file were not used:"}, String())(iCntA) _
                            & vbCrLf &
                            New String("-"c, 62))
                        End If

                        iCntZ += 1
                        oFiLog.WriteLine(iCntZ.ToString.PadLeft(5) & ": " & (iCntT + 1).ToString.PadLeft(6) & ": " & sPlacOri(iCntT))
                    End If
                Next
            End If

            If boPlacSkip AndAlso (aPlacSkip.Count > 0) Then
                ' Entries start with the line number padded to six places, so the text sort orders
                ' them by line number up to six digits.
                aPlacSkipTxt.Sort()
                oFiLog.WriteLine(vbCrLf & "##########")
                oFiLog.WriteLine(vbCrLf &
                    CType(New String() {"Folgende Zeilen der PLAC Referenzdatei wurden ausgelassen - Spalte 6:",
                    "Following lines of the PLAC reference file have been omitted - column 6:"}, String())(iCntA) _
                            & vbCrLf &
                            New String("-"c, 58))
                For iCntT = 0 To aPlacSkipTxt.Count - 1
                    oFiLog.WriteLine((iCntT + 1).ToString.PadLeft(5) & ": " & aPlacSkipTxt(iCntT))
                Next
            End If

            If boSpez AndAlso aSpez.Count > 0 Then
                aSpezTxt.Sort()
                oFiLog.WriteLine(vbCrLf & "##########")
                oFiLog.WriteLine(vbCrLf &
                    CType(New String() {"Folgende Zeilen der PLAC Referenzdatei beschreiben Spezielles/Tippfehler - Spalte 7:",
                    "Following lines of the PLAC reference file describe specials/typo errors - column 7:"}, String())(iCntA) _
                            & vbCrLf &
                            New String("-"c, 73))
                For iCntT = 0 To aSpezTxt.Count - 1
                    oFiLog.WriteLine((iCntT + 1).ToString.PadLeft(5) & ": " & aSpezTxt(iCntT))
                Next
            End If

            oFiLog.WriteLine("")
            ' The end-time line from lMb(36) is written only into the German-language log.
            If iCntA = 0 Then
                oFiLog.WriteLine(Now & lMb(36))
            End If
            ' iCntGedO counts every line read, including the header and empty lines; iCntGedN
            ' counts every line written, including the new trailer.
            oFiLog.WriteLine(iCntGedO.ToString("#,##0") &
                                 CType(New String() {" - Zeilen gelesen aus Basis-Datei",
                                 " - Lines read from Base file"}, String())(iCntA))
            oFiLog.WriteLine(iCntGedN.ToString("#,##0") &
                                 CType(New String() {" - Zeilen geschrieben in Ergebnis-Datei",
                                 " - Lines written to Modified file"}, String())(iCntA))
            Call oFiLog.Close()
        Next iLng

        ' The status bar shows the total of changes and the number of unused table rows from the
        ' last pass.
        Call WriteTss(Base.InsDat(lMs(2), iCnt.ToString("#,##0"), iOth(2).ToString("#,##0"), "", ""))

    End Sub

    ''' <summary>
    ''' Scans the header for its first "1 CHAR" line, reading with the system default encoding, and
    ''' returns True only if Base.GetMerkmal of that line gives "UTF-8". The first line is skipped,
    ''' and a level-0 line before any CHAR line, or the end of the file, gives False.
    ''' </summary>
    Private Function IsCharUtf8(fina As String) As Boolean

        Dim sBufR As String
        Dim boTrue As Boolean = False
        Dim oFiRc As StreamReader

        oFiRc = New StreamReader(fina, System.Text.Encoding.Default)
        sBufR = oFiRc.ReadLine
        sBufR = oFiRc.ReadLine
        Do Until sBufR Is Nothing
            sBufR = sBufR.Trim
            If sBufR.Length > 0 Then
                If sBufR.StartsWith("0") Then
                    Exit Do
                ElseIf sBufR.StartsWith("1 CHAR") Then
                    boTrue = (Base.GetMerkmal(sBufR.Trim.ToUpper) = "UTF-8")
                    Exit Do
                End If
            End If
            sBufR = oFiRc.ReadLine()
        Loop
        Call oFiRc.Close()

        Return boTrue

    End Function

    Private Function FindRtyp() As Char

        sBuf = sFrst

        If sFrst Like "0 @*@ INDI*" Then
            Return "I"c
        ElseIf sFrst Like "0 @*@ FAM*" Then
            Return "F"c
        ElseIf sFrst.StartsWith("0 TRLR") Then
            Return "T"c
        Else
            Return "X"c
        End If

    End Function

    ''' <summary>
    ''' Rebuilds sBuf piece by piece. SplitRecX cuts off the text before each "¤2 PLAC" line, which
    ''' is kept as is in sBuP, the PLAC line with its deeper lines (sRemain), and the rest (sNext),
    ''' which is searched again. The loop ends when no PLAC is left, and the remaining tail is
    ''' appended.
    ''' </summary>
    Private Sub PrepAusPlac()

        Dim sRec As String = ""
        Dim sRemain As String = ""
        Dim sNext As String = ""
        Dim sPlac As String = ""
        Dim sTxt As String = ""
        Dim sBuG As String
        Dim sPers As String = ""
        Dim sTag As String
        Dim iPos As Integer
        Dim sBuP As String = ""
        Dim sOld As String = ""
        Dim sRest As String = ""

        sBuG = sBuf

        ' The bracketed name, or the spouse references for a family, only identify the record in
        ' the log lists, for example " [Anna /Meier/]" or " [H @I1@, W @I2@]".
        If cRtyp = "I"c Then
            sPers = GetName()
            If sPers.Length > 0 Then
                sPers = " [" & sPers & "]"
            End If

        ElseIf cRtyp = "F"c Then
            sPers = GetHusbWife()
            If sPers.Length > 0 Then
                sPers = " [" & sPers & "]"
            End If
        End If

        Call SplitRecX(sRec, sRemain, sNext, sBuG, "¤2 PLAC")

        sBuP = sRec
        sBuG = sNext

        Do While sRemain.Length > 0
            ' The event is the last level-1 line before the PLAC: "...¤1 BIRT¤2 DATE 1900" gives
            ' ": BIRT".
            Dim iEvt As Integer = sBuP.LastIndexOf("¤1 ")
            If iEvt > -1 Then
                sTag = ": " & GetTag(sBuP.Substring(iEvt + 3))
            Else
                sTag = ""
            End If

            ' "¤2 PLAC " is eight characters long, so the text after it is the place name; a PLAC
            ' line of eight characters or fewer is kept unchanged.
            If sRemain.Length > 8 Then
                sPlac = sRemain.Substring(8)
                ' Separates the place name from its deeper lines: "Berlin¤3 MAP¤4 LATI N52" gives
                ' sPlac "Berlin" and sTxt "¤3 MAP¤4 LATI N52".
                iPos = sPlac.IndexOf("¤")
                If iPos < 0 Then
                    sTxt = ""
                Else
                    sTxt = sPlac.Substring(iPos)
                    sPlac = sPlac.Substring(0, iPos)
                End If

                sPlac = ModPlac(sPlac.Trim, sPers, sTag)
                ' Existing _GOV and MAP lines give way to the inserted ones, so none is written twice.
                For Each sSub As String In {"¤3 _GOV", "¤3 MAP"}
                    ' SplitRecX with a "¤3" key stops at the next level 1, 2 or 3 line, so an old
                    ' MAP block also loses its LATI and LONG lines; only the first matching block
                    ' is removed.
                    If sPlac.Contains(sSub) Then
                        Call SplitRecX(sRec, sOld, sRest, sTxt, sSub)
                        sTxt = sRec & sRest
                    End If
                Next
                ' The eight-character "¤2 PLAC " prefix is kept, and the new place text with any
                ' added lines goes between it and the remaining deeper lines.
                sBuP &= sRemain.Substring(0, 8) & sPlac & sTxt

            Else
                sBuP &= sRemain
            End If
            sBuG = sNext
            Call SplitRecX(sRec, sRemain, sNext, sBuG, "¤2 PLAC")
            sBuP &= sRec

        Loop

        ' sBuG holds the text after the last PLAC block, or the whole record when it has no PLAC
        ' at all.
        sBuf = sBuP & sBuG

    End Sub
    ''' <summary>
    ''' Takes the DATE of the first "1 BIRT" in sBuf, looking only up to the next level-1 line. "¤1
    ''' BIRT¤2 DATE 3 MAR 1900¤2 PLAC X¤1 DEAT" gives "3 MAR 1900", and a missing BIRT or DATE gives
    ''' "".
    ''' </summary>
    Private Function GetBirtDate() As String

        Dim iPos As Integer = sBuf.IndexOf("1 BIRT")
        GetBirtDate = ""
        If iPos > -1 Then
            ' Mid counts from one, so iPos + 8 starts seven characters after the match, past "1
            ' BIRT" and the separator that follows it.
            Dim sTxt As String = Mid(sBuf, iPos + 8)
            iPos = sTxt.IndexOf("¤1")
            Dim sTx3 As String
            If iPos > -1 Then
                sTx3 = sTxt.Substring(0, iPos)
            Else
                sTx3 = sTxt
            End If
            iPos = sTx3.IndexOf("2 DATE ")
            If iPos > -1 Then
                sTxt = sTx3.Substring(iPos + 7)
                iPos = sTxt.IndexOf("¤")
                If iPos > -1 Then
                    sTx3 = sTxt.Substring(0, iPos)
                Else
                    sTx3 = sTxt
                End If
                GetBirtDate = sTx3
            Else
                GetBirtDate = ""
            End If
        End If

    End Function
    ''' <summary>
    ''' Text after the first "1 NAME " up to the next separator: "1 NAME Anna /Meier/" gives "Anna
    ''' /Meier/", and a record without a name gives "".
    ''' </summary>
    Private Function GetName() As String

        Dim iPos As Integer

        iPos = sBuf.IndexOf("1 NAME")
        GetName = ""
        If iPos > -1 Then
            GetName = sBuf.Substring(iPos + 7)
            iPos = GetName.IndexOf("¤")
            If iPos > -1 Then
                GetName = GetName.Substring(0, iPos)
            End If

        End If

    End Function
    Private Function GetHusbWife() As String

        Dim iHusb As Integer = sBuf.IndexOf("1 HUSB")
        Dim iWife As Integer = sBuf.IndexOf("1 WIFE")
        Dim sTxt As String
        Dim iPos As Integer

        GetHusbWife = ""
        If (iHusb > -1) OrElse (iWife > -1) Then
            If iHusb > -1 Then
                sTxt = sBuf.Substring(iHusb + 7)
                iPos = sTxt.IndexOf("¤")
                If iPos > -1 Then
                    sTxt = sTxt.Substring(0, iPos)
                End If
                GetHusbWife &= "H " & sTxt
            End If
            If iWife > -1 Then
                sTxt = sBuf.Substring(iWife + 7)
                iPos = sTxt.IndexOf("¤")
                If iPos > -1 Then
                    sTxt = sTxt.Substring(0, iPos)
                End If
                GetHusbWife &= IIf(GetHusbWife.Length > 0, ", ", "") & "W " & sTxt
            End If
        End If

    End Function

    ''' <summary>
    ''' Looks the place up by exact, case-sensitive match in column 1, where the first matching row
    ''' wins. A match returns column 2 with _GOV and MAP lines appended, marks the row used and
    ''' counts it. No match returns sDat unchanged and files it in the skip list or, unless
    ''' suppressed, in the missing list.
    ''' </summary>
    Private Function ModPlac(sDat As String, sNam As String, sTag As String) As String

        Dim i As Integer = Array.IndexOf(sPlacOri, sDat)
        Dim iD As Integer

        If i > -1 Then
            sDat = sRef(0, i)

            boRefUse(i) = True
            iModO(0) += 1

            If sRef(1, i).Length > 0 Then
                sDat &= "¤3 _GOV " & sRef(1, i)
                iModO(1) += 1
            End If
            ' MAP is added only when both latitude and longitude are filled. Row "Berlin,
            ' Deutschland", "", "N52.5", "E13.4" gives "Berlin, Deutschland¤3 MAP¤4 LATI N52.5¤4
            ' LONG E13.4".
            If (sRef(2, i).Length > 0) AndAlso
               (sRef(3, i).Length > 0) Then
                sDat &= "¤3 MAP¤4 LATI " & sRef(2, i) & "¤4 LONG " & sRef(3, i)
                iModO(2) += 1
            End If
            ' A note in column 7 lists the row as special. Entries are keyed by the returned text,
            ' so later hits only append their reference, while iOth(4) counts every hit.
            If sRef(5, i) <> "" Then
                iD = aSpez.IndexOf(sDat)
                iOth(4) += 1
                If iD > -1 Then
                    aSpezTxt(iD) &= ",  " & xRef & sNam & sTag
                Else
                    aSpez.Add(sDat)
                    aSpezTxt.Add((i + 1).ToString.PadLeft(6) & ": " & sPlacOri(i) & " - """ & sRef(5, i) & """  -> " & xRef & sNam & sTag)
                End If
            End If
        Else
            ' Without a match, text that a table row lists without column 2 goes to the skip list.
            ' Otherwise it goes to the missing list unless its lowercased form is in sSupP;
            ' "Unknown" against ";unknown;" is dropped without any count.
            iD = aPlacSkipRef.IndexOf(sDat)
            If iD > -1 Then
                ' Bearbeitung gemäß Wunsch ...
                iOth(3) += 1
                i = aPlacSkip.IndexOf(sDat)
                If i > -1 Then
                    aPlacSkipTxt(i) &= ",  " & xRef & sNam & sTag
                Else
                    aPlacSkip.Add(sDat)
                    ' aPlacSkipZei holds "line¤column 6", so "12¤doubtful" gives an entry starting
                    ' with "    12: " and showing "doubtful".
                    Dim sArr() As String = aPlacSkipZei(iD).ToString.Split("¤"c)
                    aPlacSkipTxt.Add(sArr(0).PadLeft(6) & ": " & sDat & " - """ & sArr(1) & """  -> " & xRef & sNam & sTag)
                End If

            ElseIf (Not boSupP) OrElse sSupP.IndexOf(";" & sDat.ToLower & ";") < 0 Then
                ' PLAC-Fehler in ged-Datei, soll nicht unterdrückt werden
                iOth(0) += 1
                i = aPlacMis.IndexOf(sDat)  ' Doppelte vermeiden
                If i > -1 Then
                    aPlacMisTxt(i) &= ",  " & xRef & sNam & sTag
                Else
                    aPlacMis.Add(sDat)
                    aPlacMisTxt.Add(sDat & "  -> " & xRef & sNam & sTag)
                End If
            End If
        End If

        Return sDat

    End Function

    ''' <summary>
    ''' Splits sRec at the first occurrence of such: s1 gets the text before it, s2 the matched line
    ''' with its deeper lines, and s3 the rest. A "¤2" key ends the block at the next level 1 or 2
    ''' line, and a "¤3" key also at the next level 3 line. If such is absent, s1 and s2 are empty
    ''' and s3 holds all of sRec.
    ''' </summary>
    Private Sub SplitRecX(ByRef s1 As String, ByRef s2 As String,
                          ByRef s3 As String, sRec As String, such As String)

        Dim iPos1 As Integer
        Dim iPos2 As Integer
        Dim i As Integer
        Dim iW() As Integer = {-1, -1, -1}
        Dim sT() As String = {"¤1", "¤2", "¤3"}
        Dim sTx As String = such.Substring(0, 2)

        iPos1 = sRec.IndexOf(such)
        If iPos1 < 0 Then
            s1 = ""
            s2 = ""
            s3 = sRec
            Exit Sub
        Else
            s1 = sRec.Substring(0, iPos1)
            s3 = sRec.Substring(iPos1)

            iPos2 = -1
            For i = 0 To 2
                ' The search starts two characters in, so the match's own "¤n" is not found again,
                ' and the +2 below converts back to positions in s3. 999999 stands for not found.
                iW(i) = s3.Substring(2).IndexOf(sT(i))
                If iW(i) < 0 Then iW(i) = 999999
            Next

            Select Case sTx

                Case "¤2"
                    iPos2 = Math.Min(iW(0), iW(1))

                Case "¤3"
                    iPos2 = Math.Min(iW(0), iW(1))
                    iPos2 = Math.Min(iPos2, iW(2))

            End Select
            If iPos2 = 999999 Then iPos2 = -1
            If iPos2 > -1 Then
                s2 = s3.Substring(0, iPos2 + 2)
                s3 = s3.Substring(iPos2 + 2)
            Else
                ' Without a later line of the same or a higher level, the block runs to the end of
                ' the record.
                s2 = s3
                s3 = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the word before the first separator or space: "BIRT¤2 DATE 1900" gives "BIRT", and
    ''' text with neither comes back whole.
    ''' </summary>
    Private Function GetTag(sDat As String) As String

        Dim iPo1 As Integer = sDat.IndexOf("¤")
        Dim iPo2 As Integer = sDat.IndexOf(" ")

        If (iPo1 > 0) AndAlso (iPo2 > 0) Then
            iPo1 = Math.Min(iPo1, iPo2)
        End If
        If iPo1 < 0 Then
            iPo1 = iPo2
        End If
        If iPo1 > 0 Then
            GetTag = sDat.Substring(0, iPo1).Trim
        Else
            GetTag = sDat
        End If

    End Function

    ''' <summary>
    ''' Turns a range written as "ABT x TO ABT y" into "FROM x TO y" by removing every "ABT ". "2
    ''' DATE ABT 1850 TO ABT 1860" becomes "2 DATE FROM 1850 TO 1860" and counts one change. The
    ''' changed line is uppercase, while other dates come back unchanged.
    ''' </summary>
    Private Function ModDate(sDatG As String) As String

        Dim sDat As String = sDatG.Substring(7).ToUpper
        Dim sAbs(1) As String
        ModDate = sDatG

        Dim iPos As Integer = sDat.IndexOf(" TO ABT ")
        ' iPos above 4 requires text between the leading "ABT " and " TO ABT ".
        If sDat.StartsWith("ABT ") AndAlso (iPos > 4) Then
            ModDate = "2 DATE FROM " & sDat.Replace("ABT ", "")
            iModO(3) += 1
        End If

    End Function

    ''' <summary>
    ''' Recolours both path boxes on a change in either: an existing file gives SystemColors.Control
    ''' and anything else gives Pink, which IsReady4Start reads.
    ''' </summary>
    Private Sub SetBgColor(sender As Object, e As EventArgs) Handles txtGedDatei.TextChanged, txtRefDateiP.TextChanged
        txtGedDatei.BackColor = IIf(txtGedDatei.Text.Length > 0 AndAlso
                                    IO.File.Exists(txtGedDatei.Text), SystemColors.Control, Color.Pink)
        txtRefDateiP.BackColor = IIf(txtRefDateiP.Text.Length > 0 AndAlso
                                     IO.File.Exists(txtRefDateiP.Text), SystemColors.Control, Color.Pink)
    End Sub

    ''' <summary>
    ''' Writes one fixed line and counts it for the log's line total.
    ''' </summary>
    Private Sub GedAus(sTxt As String)
        oFiW.WriteLine(sTxt)
        iCntGedN += 1
    End Sub

    ''' <summary>
    ''' Writes each "¤"-separated line of sBuf as its own output line and counts them.
    ''' </summary>
    Private Sub GedAus()
        Dim i As Integer
        sBuff = sBuf.Split("¤")
        iBuff = sBuff.Length
        If iBuff = 0 Then
        Else
            For i = 0 To iBuff - 1
                oFiW.WriteLine(sBuff(i))
                iCntGedN += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows a message in the status bar and writes it to the log without its leading marker
    ''' character, so "!Error" is logged as "Error". A failed log write, for instance after the log
    ''' is closed, is ignored.
    ''' </summary>
    Private Sub WriteOutLT(sTxt As String)

        Dim sT As String

        Call WriteTss(sTxt)
        sT = If(sTxt Like "[?|$!]*", sTxt.Substring(1), sTxt)
        Try
            oFiLog.WriteLine(sT)
        Catch exLog As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first character selects the look: "!" red and "?" highlight colour in tssLabel, "|" red
    ''' and "$" highlight colour in tssLabelB, and the marker is removed. Both labels are reset
    ''' first, so an empty text clears the status bar.
    ''' </summary>
    Private Sub WriteTss(sTxt As String)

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

    '#############################################################################################################################

    Private Sub GetLngData()

        ' Reads the language file section by section. A header "[Name](n)" selects the target and
        ' resizes it to n + 1 entries: "[MessagesP](12)" has "(" at index 11 and a count two
        ' characters long, giving lMs(12), and a header without a count gets 200. Lines starting
        ' with "//" or a space, empty lines and lines of unknown sections are skipped.
        Dim sFrom As String
        Dim sWrk As String
        Dim sMsg As String
        Dim sTxt As String
        Dim iFrm As Integer
        Dim iCnt As Integer
        Dim iAnz As Integer
        Dim LngZeile As String
        Dim boByD As Boolean = False

        ' Without this file the program has no texts, so it reports in both languages and ends.
        sFrom = sLngDir & sMapLng(0)
        If File.Exists(sFrom) Then
            sWrk = sFrom
        Else
            sMsg = "Keine Sprachdatei im Verzeichnis """ & sLngDir & """ gefunden !    " &
                vbCrLf & "Datei """ & sMapLng(0) & """ in das Verzeichnis kopieren, danach Programm neu starten.    "
            sTxt = vbCrLf & vbCrLf & "Language file not found in folder """ & sAppDir & "\lng"" !" & vbCrLf &
                "Copy file """ & sMapLng(0) & """ into folder and restart program."
            MessageBox.Show(sMsg & sTxt, "Sprachdatei Fehler / Language File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        oFiR = New StreamReader(sWrk, System.Text.Encoding.Default)

        Dim iSwitch As Int16 = 0

        LngZeile = oFiR.ReadLine()
        Do While LngZeile IsNot Nothing
            If LngZeile.StartsWith("//") OrElse LngZeile.StartsWith(" ") OrElse LngZeile.Length = 0 Then
                ' Freihalten für Kommentare und Leerzeilen
            ElseIf LngZeile.StartsWith("[") Then
                iFrm = LngZeile.IndexOf("(")
                iAnz = LngZeile.IndexOf(")") - iFrm - 1
                If (iFrm > 0) AndAlso (iAnz > 0) Then
                    sTxt = LngZeile.Substring(iFrm + 1, iAnz)
                Else
                    sTxt = "200"
                End If
                If LngZeile.StartsWith("[MessagesP]") Then
                    iSwitch = 1
                    ReDim lMs(CInt(sTxt))
                ElseIf LngZeile.StartsWith("[FormDataP]") Then
                    iSwitch = 2
                    ReDim lFd(CInt(sTxt))
                ElseIf LngZeile.StartsWith("[FormTextP]") Then
                    iSwitch = 3
                ElseIf LngZeile.StartsWith("[FormToolTipP]") Then
                    iSwitch = 4
                ElseIf LngZeile.StartsWith("[BaseMessages]") Then
                    iSwitch = 5
                    ReDim lMb(CInt(sTxt))
                ElseIf LngZeile.StartsWith("[LicMessages]") Then
                    iSwitch = 6
                    ReDim lMl(CInt(sTxt))
                Else
                    iSwitch = 0
                End If
            Else
                If iSwitch > 0 Then
                    ' Text after "%//" is a comment and is cut off before the escapes are
                    ' expanded.
                    iFrm = LngZeile.IndexOf("%//")
                    If iFrm > -1 Then
                        LngZeile = LngZeile.Substring(0, iFrm).TrimEnd
                    End If

                    ' Escapes: %b space, %s "&nbsp;", %n line break, %r "<br>".
                    LngZeile = LngZeile.Replace("%b", " ")
                    LngZeile = LngZeile.Replace("%s", "&nbsp;")
                    LngZeile = LngZeile.Replace("%n", vbCrLf)
                    LngZeile = LngZeile.Replace("%r", "<br>")

                    Select Case iSwitch
                        Case 1
                            Call Base.LngTxtBuild(LngZeile, lMs)
                        Case 2
                            Call Base.LngTxtBuild(LngZeile, lFd)
                        Case 3
                            Call LngFrmTextBuild(LngZeile)
                        Case 4
                            Call LngToolTipBuild(LngZeile)
                        Case 5
                            Call Base.LngTxtBuild(LngZeile, lMb)
                        Case 6
                            Call Base.LngTxtBuild(LngZeile, lMl)
                    End Select
                End If
            End If
            LngZeile = oFiR.ReadLine()
        Loop
        oFiR.Close()

    End Sub

    ''' <summary>
    ''' Each line has the form "control=text", and the form title gets the program name appended.
    ''' Unknown names are reported only in development mode.
    ''' </summary>
    Private Sub LngFrmTextBuild(ByVal s As String)

        Dim sFor As String = ""
        Dim sTxt As String = ""

        If s.Length > 0 Then
            Call Base.SplitNameText(sFor, sTxt, s, "="c)
            If sFor <> "" Then
                Select Case sFor
                    Case "frmModPlac"
                        Me.Text = sTxt & sPgmName

                    Case "lblTitel"
                        lblTitel.Text = sTxt

                    Case "tabBase"
                        tabBase.Text = sTxt
                    Case "tabExplGen"
                        tabExplGen.Text = sTxt
                    Case "lblExplain1"
                        lblExplain1.Text = sTxt
                    Case "grpGedDatei"
                        grpGedDatei.Text = sTxt
                    Case "lblGedNeu"
                        lblGedNeu.Text = sTxt
                    Case "grpOptionPlac"
                        grpOptionPlac.Text = sTxt
                    Case "chkPlacMisP"
                        chkPlacMisP.Text = sTxt
                    Case "chkNoRefP"
                        chkNoRefP.Text = sTxt
                    Case "chkPlacSkip"
                        chkPlacSkip.Text = sTxt
                    Case "chkSpez"
                        chkSpez.Text = sTxt
                    Case "chkSupP"
                        chkSupP.Text = sTxt
                    Case "lblSupP"
                        lblSupP.Text = sTxt
                    Case "chkCsv"
                        chkCsv.Text = sTxt
                    Case "chkOut"
                        chkOut.Text = sTxt
                    Case "cmdNeu"
                        cmdNeu.Text = sTxt
                    Case "cmdClose"
                        cmdClose.Text = sTxt
                    Case "lblGenExpl24"
                        lblGenExpl24.Text = sTxt


                    Case Else
                        If boDevEnv Then
                            MessageBox.Show("Forms-Wert / Value """ & sFor & """ nicht gefunden / not found", "Fehler in Sprachdatei / Error in Language File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same "control=text" lines as LngFrmTextBuild, set as tooltips; unknown names are reported
    ''' only in development mode.
    ''' </summary>
    Private Sub LngToolTipBuild(ByVal s As String)

        Dim sFor As String = ""
        Dim sTxt As String = ""

        If s.Length > 0 Then
            Call Base.SplitNameText(sFor, sTxt, s, "="c)
            If sFor <> "" Then
                Select Case sFor
                    Case "cmdGedLade"
                        ToolTip1.SetToolTip(cmdGedLade, sTxt)
                    Case "cmdEditGed"
                        ToolTip1.SetToolTip(cmdEditGed, sTxt)
                    Case "cmdEditTxtN"
                        ToolTip1.SetToolTip(cmdEditTxtN, sTxt)
                    Case "cmdEditRefP"
                        ToolTip1.SetToolTip(cmdEditRefP, sTxt)
                    Case "cmdNeu"
                        ToolTip1.SetToolTip(cmdNeu, sTxt)
                    Case "cmdStart"
                        ToolTip1.SetToolTip(cmdStart, sTxt)
                    Case "cmdEditLog"
                        ToolTip1.SetToolTip(cmdEditLog, sTxt)
                    Case "cmdClose"
                        ToolTip1.SetToolTip(cmdClose, sTxt)
                    Case "chkPlacMisP"
                        ToolTip1.SetToolTip(chkPlacMisP, sTxt)
                    Case "chkNoRefP"
                        ToolTip1.SetToolTip(chkNoRefP, sTxt)
                    Case "chkPlacSkip"
                        ToolTip1.SetToolTip(chkPlacSkip, sTxt)
                    Case "chkSpez"
                        ToolTip1.SetToolTip(chkSpez, sTxt)
                    Case "chkSupP"
                        ToolTip1.SetToolTip(chkSupP, sTxt)
                    Case "chkCsv"
                        ToolTip1.SetToolTip(chkCsv, sTxt)
                    Case "chkOut"
                        ToolTip1.SetToolTip(chkOut, sTxt)

                    Case Else
                        If boDevEnv Then
                            MessageBox.Show("ToolTip-Wert / Value """ & sFor & """ nicht gefunden / not found", "Fehler in Sprachdatei / Error in Language File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                End Select
            End If
        End If

    End Sub

End Class
