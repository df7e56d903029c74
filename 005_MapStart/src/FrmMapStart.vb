' A start window that finds helper executables and offers a button to start each one. Load runs in
' a fixed order: Base resolves the program, user and language folders. The language file is then
' read into the shared text arrays and into the captions of this form and its two dialogs. Next
' the buttons are built, and the base settings and the one-line MapStart.ini are read.
' SetSpecButton fills the shared sSpecBut/iSpecBut table from _start-map.txt and the built-in
' sSpecButton list, then styles one cmdSpecN button per used slot. The click handlers read the
' same table to start the chosen program as a new process.
Imports System.IO
Imports System.Environment

Public Class FrmMapStart

    ' Programm-Version
    Const PgmVers As String = "2.0.0"
    '* Finde Programmdateien, und bietet diese zum Start an

    Public Shared ProjectAppDir As String = ""        ' Main-OFB-Verzeichnis (für DEV-Umgebung)
    Dim ProjectLngDir As String = ""                  ' OFB-Verzeichnis mit der Sprachdatei (für DEV-Umgebung)
    ''' <summary>
    ''' Holds the executable path only until Load replaces it with the base directory without a
    ''' trailing separator, so every path below is built as sAppDir + "\name.exe".
    ''' </summary>
    Public Shared sAppDir As String = Application.ExecutablePath        ' Verzeichnis von GedFind Dateien, "...\MapStart\bin"
    ''' <summary>
    ''' Load appends the product subfolder to this roaming folder before handing it to
    ''' Base.DefineDirs_Lng.
    ''' </summary>
    Public Shared sUsrDir As String = GetFolderPath(SpecialFolder.ApplicationData)        ' Current-User-Verzeichnis für Windows-10-Apps -- wie "C:\Users\xyz\AppData\Roaming"
    ''' <summary>
    ''' Starts empty and is passed to Base.DefineDirs_Lng in Load before any path is built from it;
    ''' the ini, license, help and _start-map.txt paths all start here.
    ''' </summary>
    Public Shared sMapIniDir As String = ""          ' Current-User-Verzeichnis "...\AppData\Roaming\GedMapPro"
    ''' <summary>
    ''' One shared helper instance, used for every folder, ini, license and language-text call on
    ''' this form.
    ''' </summary>
    Public Shared Base As New OFB_Base.OFB_Base

    ' Verzeichnis für Programmstart 1+2 (Button links/rechts)
    Dim sPrePgmDir As String = ""
    ''' <summary>
    ''' Set by SetButton to the full path of ModPlac.exe when that file exists beside the program;
    ''' while it stays empty the ModPlac button is hidden and never clicked.
    ''' </summary>
    Dim sModPgmDir As String = ""
    ''' <summary>
    ''' Paths of programs taken from _start-map.txt, stored with "/" turned into "\", so the
    ''' built-in list can skip the same program.
    ''' </summary>
    Dim aSpecPgmDir As New ArrayList
    Dim aSpecButName As New ArrayList
    Dim aSpecButCol As New ArrayList

    ' Spezielle Programmstart -Buttons von Dritt-Programmen 
    Dim sSpecButton(,) As String = {{"GedShow", "\GedShow.exe", "g", "", ""},
                                    {"AddIndiTags", "\AddIndiTags.exe", "g", "", ""},
                                    {"Find3Gen", "\Find3Gen.exe", "g", "", ""},
                                    {"GovCheck", "\GovCheck.exe", "g", "", ""},
                                    {"BatchRun", "\BatchRun.exe", "g", "", ""},
                                    {"PersonSrch", "\PersonSearch.exe", "g", "", ""},
                                    {"SourPers", "\SourPerson.exe", "g", "", ""},
                                    {"TagSrch", "\GedTagSearch.exe", "g", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""},
                                    {"", "", "", "", ""}
                                   }
    ''' <summary>
    ''' Upper bound of the built-in table's first dimension: 20 rows give 19, so rows and slots run
    ''' 0..19 and match the buttons cmdSpec1..cmdSpec20.
    ''' </summary>
    Dim iMaxSpecPgm As Integer = sSpecButton.GetUpperBound(0)
    ''' <summary>
    ''' Highest column index of sSpecBut, so each slot has six columns: caption, program file, fore
    ''' colour, font, back colour, start options.
    ''' </summary>
    ReadOnly iSpecButCol As Byte = 5
    Dim sSpecBut(iMaxSpecPgm, iSpecButCol) As String
    ''' <summary>
    ''' For each row, its 1-based slot number once the row is filled, or 0 while the slot is still
    ''' free for a built-in program.
    ''' </summary>
    Dim iSpecBut(iMaxSpecPgm) As Integer
    ''' <summary>
    ''' Highest 1-based slot in use; it limits the button loop and picks the form's minimum height.
    ''' </summary>
    Dim iButMax As Integer
    Dim sStartProgFile As String
    ''' <summary>
    ''' Trimming the trailing separator lets sDownExe, which starts with "\", be appended without
    ''' doubling it.
    ''' </summary>
    ReadOnly sTempFolderPath As Object = Path.GetTempPath().TrimEnd("\"c, "/"c)
    Public Shared sDownFolder As String
    Dim sIniFile As String
    ''' <summary>
    ''' Single language file name; GetLngData builds sLngFile from it and picks the flag image by
    ''' comparing against it.
    ''' </summary>
    Dim sMapLng() As String = {"map-de.lng"}
    Dim sLngFile As String = ""
    Dim sLicInfo As String = ""
    Dim sLngDir As String
    Dim boIniUsrDir As Boolean
    ''' <summary>
    ''' True when the program runs from inside the project folder; only then do unknown keys in the
    ''' language file raise a message box.
    ''' </summary>
    Dim boDevEnv As Boolean                              ' Development-Environment -- Start In "...\AppData"

    ''' <summary>
    ''' Both dialogs are created with the form, so GetLngData can set their captions and tooltips
    ''' before they are first shown. Each ShowDialog reuses the same instance.
    ''' </summary>
    Dim SetFrm As New frmSetting 'FrmSetting
    Dim UpdFrm As New FrmUpdate       ' FrmUpdate

    ' LNG-Variable
    Public Shared lMs() As String
    ''' <summary>
    ''' Each array is resized by GetLngData to the count in its section header and filled by
    ''' Base.LngTxtBuild. lMs comes from [MessagesMS], lFd from [FormDataMS], lMb from
    ''' [BaseMessages] and lMl from [LicMessages].
    ''' </summary>
    Public Shared lFd() As String
    Public Shared lMb() As String
    Public Shared lMl() As String

    ''' <summary>
    ''' Appended to sDownFolder in Load to give sSetUpStart, the setup path that the update button
    ''' checks and starts.
    ''' </summary>
    Public Shared sDownExe As String = "\map-setup.exe"
    Public Shared sSetUpStart As String = ""
    ''' <summary>
    ''' Defaults kept unless the first field of MapStart.ini is non-empty; TransIniData then
    ''' overwrites this and sLastUpdate, and PutIniFile writes them back.
    ''' </summary>
    Public Shared sCheckUpdate As String = "20180101"
    ''' <summary>
    ''' Seven entries, filled by Base.String2Arr from the "arrMapGuide" line of the [FormTextMS]
    ''' section.
    ''' </summary>
    Public Shared arrMap() As String = {"", "", "", "", "", "", ""}
    ''' <summary>
    ''' CmdNewVers_Click clears this before showing the update dialog and starts the setup only if
    ''' it is True once the dialog closes.
    ''' </summary>
    Public Shared boInstallOk As Boolean
    Public Shared sLastUpdate As String = "20180101"
    ''' <summary>
    ''' Third field of MapStart.ini; an empty field keeps 16.
    ''' </summary>
    Public Shared iAddUpdate As Integer = 16         ' In Tagen
    ''' <summary>
    ''' Used only by GetLngData while it reads the language file.
    ''' </summary>
    Dim oFiR As StreamReader
    Dim oFiWLng As StreamWriter       ' Datei Weiterschreiben

    Public Shared boCheckUpdate As Boolean
    Public Shared sBaseSetOld As String        ' != "" -> Wert im Setting Datei ist nicht Default


    Private Sub FrmOfbMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTxt As String = ""

        ' Must come first: ProjectAppDir feeds both DefineDirs_Lng and the development-environment
        ' check below.
        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)            ' ==> "...\GedMapPro"                    (if DevEnv)
        ' BaseDirectory ends with a separator; trimming it keeps every later "sAppDir + "\..."
        ' join to a single separator.
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        sUsrDir = sUsrDir + "\GedMapPro"
        ' Start-Verzeichnisse prüfen, Lng-Dir suchen
        Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sMapIniDir, sLngDir, boIniUsrDir, New String() {""}, "m"c)
        sLngFile = sLngDir + sMapLng(0)

        ' Development-Environment pruefen
        boDevEnv = sAppDir.StartsWith(ProjectAppDir)
        ' Ends the program if the language file is missing. It must run before the lMl and lMb
        ' texts are read below and before CheckButtons, which relies on the folders set above.
        GetLngData()
        CheckButtons()

        ' Base-Setting einlesen; a count outside the dialog's range shows as the nearest value it allows
        Dim iDefFiles As Integer = SetFrm.nudDefFiles.Value
        Base.GetBaseSettingMap(sMapIniDir, sAppDir, SetFrm.txtGedTextEdit.Text,
                          SetFrm.txtLogTextEdit.Text, SetFrm.txtBaseFolder.Text, iDefFiles, SetFrm.txtUname.Text)
        ' A NumericUpDown throws ArgumentOutOfRangeException on an out-of-range Value, hence the
        ' clamp. With Minimum 1 and Maximum 10, a stored 25 gives Min(10, 25) = 10, then Max(1,
        ' 10) = 10.
        SetFrm.nudDefFiles.Value = Math.Max(SetFrm.nudDefFiles.Minimum, Math.Min(SetFrm.nudDefFiles.Maximum, iDefFiles))
        ' Snapshot of the settings right after loading, kept in the shared sBaseSetOld.
        sBaseSetOld = SetFrm.PrepSettings()
        sTxt = SetFrm.txtUname.Text
        ' IIf evaluates both branches, so lMl(11) must exist even when a user name is set. The
        ' title gets "  -  " plus the name, or that text when the name is empty.
        Me.Text &= "  -  " & IIf(sTxt = "", lMl(11), sTxt)

        ' Einstellungen einlesen und anzeigen
        sIniFile = sMapIniDir + "\MapStart.ini"
        sTxt = Base.Get1LineIniFile(sIniFile, sAppDir + "\MapStart.ini", False)

        TransIniData(sTxt)                  ' MapStart.ini, bei Bedarf ueber Default-Ini

        ' Home-Button + Version
        sLicInfo = Base.GetLicInfo(sMapIniDir + "\map.lic", lMl(7), lMl(8))

        Me.lblVersion.Text = "Version: " + PgmVers
        ' The same text that CmdInfo_Click shows in its message box, combined with the license
        ' text read just above.
        Me.ToolTip1.SetToolTip(Me.cmdInfo, Base.InsDat(lMl(10), sAppDir, sMapIniDir, "", "") + sLicInfo)


        ' If the temp folder does not exist, the setup is downloaded to the root of C:.
        If System.IO.Directory.Exists(sTempFolderPath) Then
            sDownFolder = sTempFolderPath
        Else
            sDownFolder = "C:\"
        End If
        ' For example, a temp folder "...\Temp" gives "...\Temp\map-setup.exe".
        sSetUpStart = sDownFolder + sDownExe

        Try
            ' Removing a leftover setup means the File.Exists check in CmdNewVers_Click only finds
            ' a file written after this form loaded. A failed delete, such as a locked file, is
            ' ignored so loading goes on.
            If File.Exists(sSetUpStart) Then File.Delete(sSetUpStart)
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Parses the MapStart.ini line "last;check;days", the order PutIniFile writes.
    ''' </summary>
    Public Sub TransIniData(ByVal sTxt As String)

        ' The extra ";;" guarantees at least three elements. "A;B" becomes "A;B;;" and splits into
        ' "A", "B", "", "", so the day count falls back to 16. An empty first field leaves all
        ' three defaults in place.
        Dim Aryini() As String = (sTxt + ";;").Split(";")
        If Aryini(0) <> "" Then
            sLastUpdate = Aryini(0)
            sCheckUpdate = Aryini(1)
            iAddUpdate = IIf(Aryini(2) = "", 16, Aryini(2))
        End If
    End Sub
    ''' <summary>
    ''' Overwrites MapStart.ini in the user folder with the three values in the order TransIniData
    ''' reads them. A write error is reported with lMb texts, so the language file must already be
    ''' loaded.
    ''' </summary>
    Public Sub PutIniFile()
        Dim oFiWIni As StreamWriter

        Try
            oFiWIni = New StreamWriter(sIniFile, False, System.Text.Encoding.Default)
            oFiWIni.WriteLine(sLastUpdate + ";" + sCheckUpdate + ";" & iAddUpdate)
            oFiWIni.Close()
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(6), "PutIniFile", "New Streamwriter", "", "") + ex.Message + lMb(8), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The two fixed buttons appear only when PrepMaps.exe or ModPlac.exe lies in the program
    ''' folder. The slot buttons follow from _start-map.txt and the built-in list.
    ''' </summary>
    Private Sub CheckButtons()
        SetButton(Me.cmdPrepMap, sPrePgmDir, "\PrepMaps.exe")
        SetButton(Me.cmdModPlac, sModPgmDir, "\ModPlac.exe")

        ' Zu startende Programme aus _start-map.txt oder andere Programme laden
        aSpecPgmDir.Clear()
        aSpecButName.Clear()
        aSpecButCol.Clear()
        sStartProgFile = sMapIniDir + "\_start-map.txt"
        SetSpecButton()
        ' The minimum height grows by 22 for each started group of five slots: 0 gives 274, 1..5
        ' give 300, 6..10 give 322, 11..15 give 344 and 16..20 give 366. A value of 7 stops at the
        ' third check with 322.
        If iButMax > 15 Then MinimumSize = New Size(410, 366) : Exit Sub
        If iButMax > 10 Then MinimumSize = New Size(410, 344) : Exit Sub
        If iButMax > 5 Then MinimumSize = New Size(410, 322) : Exit Sub
        If iButMax > 0 Then MinimumSize = New Size(410, 300) : Exit Sub
        MinimumSize = New Size(410, 274)
    End Sub
    ''' <summary>
    ''' Each list line is "slot;caption;program[,option];forecolour;font;backcolour". Lines starting
    ''' with "//" are skipped, and a line starting with "X" stops the built-in programs from being
    ''' added. File entries fill their named slots first; built-in programs then take the free slots
    ''' in table order.
    ''' </summary>
    Private Sub SetSpecButton()
        ' Inhalt ButtonSpalten: Caption1, Datei, Farbe, Font, Back, Start-Options
        ' Datei: bleibt leer, wenn Feld 2. Spalte leer; Start-Options sind nicht flexibel!
        Dim sSpecName() As String
        Dim sTmpAry() As String
        Dim iTmpVal As Integer = 0
        Dim lTmpVal As Boolean = True
        Dim iCnt As Integer
        Dim sLinkFile As String
        Dim sArryTxt() As String

        ' Fresh arrays and the clearing loop below make every column "" and every slot free, so a
        ' repeated call starts from nothing. Column 5 being "" also lets StartProc test its
        ' Length.
        ReDim sSpecBut(iMaxSpecPgm, iSpecButCol), iSpecBut(iMaxSpecPgm)

        iButMax = 0
        For iro = 0 To iMaxSpecPgm
            For iCol = 0 To iSpecButCol
                sSpecBut(iro, iCol) = ""
            Next
            iSpecBut(iro) = 0
        Next

        If File.Exists(sStartProgFile) Then
            sArryTxt = Base.GetMultiLineIniFile(sStartProgFile, "")
            ' A list with a single line is ignored as a whole.
            If sArryTxt.Length > 1 Then
                For iRow = 0 To sArryTxt.Length - 1
                    If Not sArryTxt(iRow).StartsWith("//") Then
                        sTmpAry = sArryTxt(iRow).Split(";")
                        iTmpVal = Math.Max(iTmpVal, sTmpAry.Length)
                    End If
                Next
                For iRow = 0 To sArryTxt.Length - 1
                    If Not sArryTxt(iRow).StartsWith("//") Then
                        ' Later file lines are still read; only the built-in list further down is
                        ' skipped.
                        If sArryTxt(iRow).StartsWith("X") Then lTmpVal = False : Continue For            ' Keine weiteren speziellen Programstarts
                        ' The two extra semicolons let a line with only four fields reach the six
                        ' elements checked next. "3;Edit;tool.exe;r" becomes six elements with
                        ' empty font and back colour, so the default font and the Control back
                        ' colour apply.
                        sTmpAry = (sArryTxt(iRow) + ";;").Split(";")
                        If sTmpAry.Length > iSpecButCol Then
                            Try
                                ' A non-numeric slot field makes CInt throw; it is caught and
                                ' becomes 0, and the line is skipped.
                                iTmpVal = CInt(sTmpAry(0))
                            Catch ex As Exception
                                iTmpVal = 0
                            End Try
                            ' Only slots 1..20 are accepted (iMaxSpecPgm + 1 = 20).
                            If iTmpVal > 0 AndAlso iTmpVal <= iMaxSpecPgm + 1 Then
                                ' Text before the first comma is the program and the text after it
                                ' is the start option. Anything after a second comma is dropped.
                                sSpecName = sTmpAry(2).Split(",")
                                sSpecName(0) = sSpecName(0).Trim(Chr(34))          ' = """
                                ' A bare file name has no directory part, so it is taken from the
                                ' program folder: "Tool.exe" becomes sAppDir + "\Tool.exe".
                                If sSpecName(0) <> "" AndAlso Path.GetDirectoryName(sSpecName(0)) = "" Then sSpecName(0) = sAppDir + "\" + sSpecName(0)
                                ' A program that does not exist leaves its slot free for the
                                ' built-in list. A later line naming the same slot overwrites an
                                ' earlier one.
                                If IO.File.Exists(sSpecName(0)) Then
                                    iButMax = Math.Max(iButMax, iTmpVal)
                                    iCnt = iTmpVal - 1
                                    iSpecBut(iCnt) = iTmpVal
                                    sSpecBut(iCnt, 0) = sTmpAry(1)                   ' Button-Txt
                                    sSpecBut(iCnt, 1) = sSpecName(0)                 ' Program-Name
                                    sSpecBut(iCnt, 2) = sTmpAry(3)                   ' Farbe
                                    sSpecBut(iCnt, 3) = sTmpAry(4)                   ' Font
                                    sSpecBut(iCnt, 4) = sTmpAry(5)                   ' Back-Col
                                    ' Quotes are trimmed and added again, so the option always has
                                    ' exactly one pair: file.ged and "file.ged" both become
                                    ' "file.ged".
                                    If sSpecName.Length > 1 Then sSpecBut(iCnt, 5) = Chr(34) + sSpecName(1).Trim(Chr(34)) + Chr(34)            ' Option
                                    ' Recording the path keeps the built-in list from adding the
                                    ' same program a second time. The check at the built-in list
                                    ' compares the paths with "/" taken as "\".
                                    aSpecPgmDir.Add(sSpecName(0).Replace("/"c, "\"c))                    ' Nur, wenn Start-Ini von GedFind existiert

                                End If
                            End If
                        End If
                    End If
                Next            ' (sArryTxt(iRow)
            End If          ' sArryTxt.Length > 1)
        End If

        ' Spezielle Buttons bereits definiert
        For iRow = 0 To iMaxSpecPgm
            ' Empty table rows give just the folder path, and File.Exists is False for a
            ' directory, so they never produce a button.
            sLinkFile = sAppDir + sSpecButton(iRow, 1)
            ' ArrayList.IndexOf compares with Equals, so a file entry suppresses a built-in
            ' program only when the path matches exactly, case included.
            If IO.File.Exists(sLinkFile) AndAlso aSpecPgmDir.IndexOf(sLinkFile.Replace("/"c, "\"c)) < 0 Then
                If lTmpVal Then                                           ' Keine weiteren speziellen Programstarts
                    ' The program goes into the first free slot. If the file used slots 1 and 3,
                    ' the first existing built-in program gets slot 2 and the next one slot 4.
                    ' Column 5 stays "", so it starts without arguments.
                    For iCnt = 0 To iMaxSpecPgm
                        If iSpecBut(iCnt) = 0 Then
                            iSpecBut(iCnt) = iCnt + 1
                            sSpecBut(iCnt, 0) = sSpecButton(iRow, 0)        ' Button-Txt
                            sSpecBut(iCnt, 1) = sLinkFile                     ' Program-Name
                            sSpecBut(iCnt, 2) = sSpecButton(iRow, 2)                   ' Farbe
                            sSpecBut(iCnt, 3) = sSpecButton(iRow, 3)                   ' Font
                            sSpecBut(iCnt, 4) = sSpecButton(iRow, 4)                   ' Back-Col
                            iButMax = Math.Max(iButMax, iCnt + 1)
                            Exit For
                        End If
                    Next
                End If
            End If
        Next

        ' Aus Array Buttons starten
        For iCol = 0 To Math.Min(iMaxSpecPgm, iButMax - 1)
            ' Each filled row holds its slot number row + 1, so cmdSpecN always shows row N - 1,
            ' the same row its click handler starts.
            Select Case iSpecBut(iCol)
                Case 1 : SetButton(Me.cmdSpec1, 1)
                Case 2 : SetButton(Me.cmdSpec2, 2)
                Case 3 : SetButton(Me.cmdSpec3, 3)
                Case 4 : SetButton(Me.cmdSpec4, 4)
                Case 5 : SetButton(Me.cmdSpec5, 5)
                Case 6 : SetButton(Me.cmdSpec6, 6)
                Case 7 : SetButton(Me.cmdSpec7, 7)
                Case 8 : SetButton(Me.cmdSpec8, 8)
                Case 9 : SetButton(Me.cmdSpec9, 9)
                Case 10 : SetButton(Me.cmdSpec10, 10)
                Case 11 : SetButton(Me.cmdSpec11, 11)
                Case 12 : SetButton(Me.cmdSpec12, 12)
                Case 13 : SetButton(Me.cmdSpec13, 13)
                Case 14 : SetButton(Me.cmdSpec14, 14)
                Case 15 : SetButton(Me.cmdSpec15, 15)
                Case 16 : SetButton(Me.cmdSpec16, 16)
                Case 17 : SetButton(Me.cmdSpec17, 17)
                Case 18 : SetButton(Me.cmdSpec18, 18)
                Case 19 : SetButton(Me.cmdSpec19, 19)
                Case 20 : SetButton(Me.cmdSpec20, 20)
            End Select
        Next

    End Sub
    ''' <summary>
    ''' sDir is ByRef, so the caller's field receives the program path when the file exists.
    ''' Otherwise it keeps its earlier value, and the button stays hidden while that value is empty.
    ''' </summary>
    Private Sub SetButton(ByRef cmdBut As Button, ByRef sDir As String, ByVal sExe As String)
        Dim sPgm As String

        sPgm = sAppDir + sExe
        If IO.File.Exists(sPgm) Then sDir = sPgm
        cmdBut.Visible = sDir.Length > 0
    End Sub

    ''' <summary>
    ''' idx is the 1-based slot number; it is lowered by one to address the sSpecBut row. Unknown
    ''' fore-colour codes give MediumBlue.
    ''' </summary>
    Private Sub SetButton(ByRef cmdBut As Button, ByVal idx As Integer)
        ' spezifische Buttons
        ' Inhalt ButtonSpalten: Caption1, Datei, Farbe, Font, Back, Start-Options
        '                            0,      1,    2,    3,    4,         5
        idx -= 1
        cmdBut.Visible = True
        cmdBut.Text = sSpecBut(idx, 0)
        ' Farbe
        Select Case sSpecBut(idx, 2)    'Farbe
            Case "b" : cmdBut.ForeColor = System.Drawing.Color.Brown
            Case "g" : cmdBut.ForeColor = System.Drawing.Color.Green
            Case "r" : cmdBut.ForeColor = System.Drawing.Color.Red
            Case "o" : cmdBut.ForeColor = System.Drawing.Color.Olive
            Case "m" : cmdBut.ForeColor = System.Drawing.Color.Magenta
            Case "k" : cmdBut.ForeColor = System.Drawing.Color.Black
            Case Else : cmdBut.ForeColor = System.Drawing.Color.MediumBlue
        End Select
        ' Font
        Select Case sSpecBut(idx, 3)
            ' New Font(font, style) replaces the style instead of adding to it; "X" sets Italic +
            ' Bold, the value 3. Any other code keeps the current font.
            Case "B" : cmdBut.Font = New Font(cmdBut.Font, FontStyle.Bold)
            Case "I" : cmdBut.Font = New Font(cmdBut.Font, FontStyle.Italic)
            Case "X" : cmdBut.Font = New Font(cmdBut.Font, FontStyle.Italic + FontStyle.Bold)
        End Select
        ' Back-Col
        Select Case sSpecBut(idx, 4)
            Case "b" : cmdBut.BackColor = System.Drawing.Color.SkyBlue
            Case "c" : cmdBut.BackColor = System.Drawing.Color.Cyan
            Case "g" : cmdBut.BackColor = System.Drawing.Color.Gold
            Case "l" : cmdBut.BackColor = System.Drawing.Color.Lime
            Case "o" : cmdBut.BackColor = System.Drawing.Color.Orange
            Case "p" : cmdBut.BackColor = System.Drawing.Color.Pink
            Case "s" : cmdBut.BackColor = System.Drawing.Color.Silver
            Case "y" : cmdBut.BackColor = System.Drawing.Color.Yellow
            ' An empty or unknown code restores the system Control colour, so a colour set by an
            ' earlier call is cleared.
            Case Else
                cmdBut.BackColor = System.Drawing.SystemColors.Control
        End Select
    End Sub

    Private Sub CmdPrepMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrepMap.Click

        Dim ProzStart As New System.Diagnostics.Process

        ' Windows already uses "\" as its separator, so the Replace changes nothing there.
        ProzStart.StartInfo.FileName = sPrePgmDir.Replace("\"c, Path.DirectorySeparatorChar)
        ProzStart.Start()

    End Sub

    Private Sub CmdModPlac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModPlac.Click

        Dim ProzStart As New System.Diagnostics.Process

        ProzStart.StartInfo.FileName = sModPgmDir.Replace("\"c, Path.DirectorySeparatorChar)
        ProzStart.Start()

    End Sub

    ''' <summary>
    ''' Each cmdSpecN handler passes row N - 1, matching the row SetButton showed on that button.
    ''' </summary>
    Private Sub CmdSpec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec1.Click
        StartProc(0)
    End Sub
    Private Sub CmdSpec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec2.Click
        StartProc(1)
    End Sub
    Private Sub CmdSpec3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec3.Click
        StartProc(2)
    End Sub
    Private Sub CmdSpec4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec4.Click
        StartProc(3)
    End Sub
    Private Sub CmdSpec5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec5.Click
        StartProc(4)
    End Sub
    Private Sub CmdSpec6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec6.Click
        StartProc(5)
    End Sub
    Private Sub CmdSpec7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec7.Click
        StartProc(6)
    End Sub
    Private Sub CmdSpec8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec8.Click
        StartProc(7)
    End Sub
    Private Sub CmdSpec9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec9.Click
        StartProc(8)
    End Sub
    Private Sub CmdSpec10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec10.Click
        StartProc(9)
    End Sub
    Private Sub CmdSpec11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec11.Click
        StartProc(10)
    End Sub
    Private Sub CmdSpec12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec12.Click
        StartProc(11)
    End Sub
    Private Sub CmdSpec13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec13.Click
        StartProc(12)
    End Sub
    Private Sub CmdSpec14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec14.Click
        StartProc(13)
    End Sub
    Private Sub CmdSpec15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec15.Click
        StartProc(14)
    End Sub
    Private Sub CmdSpec16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec16.Click
        StartProc(15)
    End Sub
    Private Sub CmdSpec17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec17.Click
        StartProc(16)
    End Sub
    Private Sub CmdSpec18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec18.Click
        StartProc(17)
    End Sub
    Private Sub CmdSpec19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec19.Click
        StartProc(18)
    End Sub
    Private Sub CmdSpec20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpec20.Click
        StartProc(19)
    End Sub
    Private Sub StartProc(ByVal idx As Integer)
        Dim ProzStart As New System.Diagnostics.Process

        ' Column 1 holds the full program path and column 5 the quoted option. An empty option
        ' leaves Arguments unset.
        ProzStart.StartInfo.FileName = sSpecBut(idx, 1).Replace("\"c, Path.DirectorySeparatorChar)
        If sSpecBut(idx, 5).Length > 0 Then ProzStart.StartInfo.Arguments = sSpecBut(idx, 5)
        ProzStart.Start()
    End Sub

    Private Sub CmdHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHome.Click
        ' The text at index 43 of the base messages goes straight to Process.Start, which opens it
        ' with the shell's associated program. A failure is shown and not rethrown.
        Dim sHome As String = lMb(43)
        Try
            Process.Start(sHome)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(6), "Browser", "Process.Start(" + sHome + ")", "", "") + ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CmdHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHilfe.Click
        Dim IniDir As String

        ' The help file name comes from the language file. A copy in the user folder is preferred
        ' over one in the program folder; with neither, a warning names the file and the user
        ' folder.
        Dim sHelpFile As String = lMs(51)              'map-help.pdf

        Dim sAppFile As String = sAppDir + "\" + sHelpFile
        IniDir = sMapIniDir
        Dim sIniFile = IniDir + "\" + sHelpFile

        If File.Exists(sIniFile) Then
            Process.Start(sIniFile.Replace("\"c, Path.DirectorySeparatorChar))
        ElseIf File.Exists(sAppFile) Then
            Process.Start(sAppFile.Replace("\"c, Path.DirectorySeparatorChar))
        Else
            MessageBox.Show(Base.InsDat(lMb(42), sHelpFile, IniDir, "", ""), lMb(41), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub

    Private Sub CmdSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetting.Click

        ' Modal, and the same instance each time, so values edited in the dialog stay between
        ' openings.
        SetFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' End stops the program at once, without raising the form's closing events.
    ''' </summary>
    Private Sub CmdEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnde.Click
        End
    End Sub

    ''' <summary>
    ''' The update dialog sets boInstallOk. If it is True and the downloaded setup exists, the setup
    ''' is started and the launcher ends right after. When the start fails, Retry tries again and
    ''' Cancel returns. Once set, lStartTmp stays True, so the loop ends only by a successful start
    ''' or by Cancel.
    ''' </summary>
    Private Sub CmdNewVers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewVers.Click
        Dim sFehlTxt As String
        Dim lStartTmp As Boolean = False

        boInstallOk = False
        UpdFrm.ShowDialog()
        ' Repaints the main form after the modal update dialog closes.
        Me.Refresh()
        If boInstallOk AndAlso File.Exists(sSetUpStart) Then
            Do
                Try
                    Process.Start(sSetUpStart)
                    End
                Catch ex As Exception
                    sFehlTxt = ex.Message + lMs(48) + Base.InsDat(lMs(49), sSetUpStart, "", "", "")
                    Dim DialogResult As DialogResult = MessageBox.Show(sFehlTxt, lMb(2), MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                    If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Do
                    lStartTmp = True
                End Try
            Loop While lStartTmp
        End If

    End Sub

    Private Sub CmdInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        ' Shows the same folder and license text as the info button's tooltip, titled with lMl(9)
        ' filled with "Map".
        MessageBox.Show(Base.InsDat(lMl(10), sAppDir, sMapIniDir, "", "") + sLicInfo, Base.InsDat(lMl(9), "Map", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' Reads the language file into the shared text arrays and the form texts. Without the file it
    ''' shows a two-language error and ends the program.
    ''' </summary>
    Private Sub GetLngData()

        Dim sTitle As String
        Dim sMsg1 As String
        Dim sMsg2 As String
        Dim sFile As String
        Dim sFlagPict As String
        Dim sFlagFile As String
        Dim sLineIn As String
        Dim lenTag As Integer
        Dim lenTagAnz As Integer
        Dim iReadArt As Short = 0

        sLngFile = sLngDir + sMapLng(0)

        If File.Exists(sLngFile) Then
            sFile = sLngFile
            sFlagPict = sLngDir.Replace("lng", "img")
            Select Case sMapLng(0)
                Case "map-en.lng" : sFlagFile = sFlagPict + "fl_usa_82_18.jpg"
                Case Else : sFlagFile = sFlagPict + "fl_ger_82_18.jpg"
            End Select
        Else
            sMsg1 = "Keine Sprachdatei im Verzeichnis """ + sLngDir + """ gefunden !    " & vbCrLf &
                    "Datei """ + sMapLng(0) + """ in das Verzeichnis kopieren, danach Programm neu starten.    "
            sMsg2 = vbCrLf & vbCrLf & "Language file not found in folder """ & sAppDir & "\lng" & """ !" & vbCrLf &
                    "Copy file """ + sMapLng(0) + """ into folder and restart program."
            MessageBox.Show(sMsg1 & sMsg2, "Sprachdatei Fehler / Language File Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
            Exit Sub
        End If

        ' The language file is read with the system's default ANSI encoding.
        oFiR = New StreamReader(sFile, System.Text.Encoding.Default)
        sLineIn = oFiR.ReadLine
        Do While sLineIn IsNot Nothing
            ' Comment lines, empty lines and lines starting with a blank are skipped.
            If sLineIn.StartsWith("//") OrElse sLineIn.StartsWith(" ") OrElse
                sLineIn.Length = 0 Then                     ' continue
            ElseIf sLineIn.StartsWith("[") Then
                ' A header such as "[MessagesMS](120)" has "(" at 12 and ")" at 16, so the count
                ' is 16 - 12 - 1 = 3 characters, "120". ReDim lMs(120) then gives indices 0..120.
                ' Without a count, 200 is used.
                lenTag = sLineIn.IndexOf("(")
                lenTagAnz = sLineIn.IndexOf(")") - lenTag - 1
                If lenTag > 0 AndAlso lenTagAnz > 0 Then
                    sTitle = sLineIn.Substring(lenTag + 1, lenTagAnz)
                Else
                    sTitle = "200"
                End If
                If sLineIn.StartsWith("[MessagesMS]") Then
                    iReadArt = 1
                    ReDim lMs(sTitle)
                ElseIf sLineIn.StartsWith("[FormDataMS]") Then
                    iReadArt = 2
                    ReDim lFd(sTitle)
                ElseIf sLineIn.StartsWith("[FormTextMS]") Then
                    ' The form-text and tooltip sections are applied straight to controls, so they
                    ' have no array to resize.
                    iReadArt = 3
                ElseIf sLineIn.StartsWith("[FormToolTipMS]") Then
                    iReadArt = 4
                ElseIf sLineIn.StartsWith("[BaseMessages]") Then
                    iReadArt = 5
                    ReDim lMb(sTitle)
                ElseIf sLineIn.StartsWith("[LicMessages]") Then
                    iReadArt = 6
                    ReDim lMl(sTitle)
                Else
                    ' An unknown section sets iReadArt to 0, and its lines are ignored until the
                    ' next known header.
                    iReadArt = 0
                End If
            ElseIf iReadArt > 0 Then
                ' "%//" starts a trailing remark; everything from it on is cut and the rest
                ' trimmed before the escapes are replaced.
                lenTag = sLineIn.IndexOf("%" & "//")
                If lenTag > -1 Then
                    sLineIn = sLineIn.Substring(0, lenTag).TrimEnd
                End If
                ' "%b" becomes a blank, "%n" a line break and "%r" an HTML "<br>".
                sLineIn = sLineIn.Replace("%b", " ")
                ' "%s" becomes "&nbsp;" for a protected blank, which the text later turns back
                ' into a blank.
                sLineIn = sLineIn.Replace("%" & "s", "&nbsp;")            ' geschuetztes Leerzeichen, im Text wieder zu Blank wandeln)
                sLineIn = sLineIn.Replace("%n", vbCrLf)
                sLineIn = sLineIn.Replace("%r", "<br>")
                ' The section type read from the last header decides where the line goes.
                Select Case iReadArt
                    Case 1 : Base.LngTxtBuild(sLineIn, lMs)
                    Case 2 : Base.LngTxtBuild(sLineIn, lFd)
                    Case 3 : LngFrmTextBuild(sLineIn)
                    Case 4 : LngToolTipBuild(sLineIn)
                    Case 5 : Base.LngTxtBuild(sLineIn, lMb)
                    Case 6 : Base.LngTxtBuild(sLineIn, lMl)
                End Select
            End If
            sLineIn = oFiR.ReadLine
        Loop
        oFiR.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Handles a "key=text" line of [FormTextMS]. "butClose" sets the close button of all three
    ''' forms. An unknown key is reported only in the development environment.
    ''' </summary>
    Private Sub LngFrmTextBuild(ByVal s As String)
        Dim s1 As String = ""
        Dim s2 As String = ""

        If s.Length > 0 Then
            Base.SplitNameText(s1, s2, s, "=")
            If s1 = "" Then Exit Sub
            Select Case s1
                Case "frmName" : Me.Text = s2
                Case "butClose"
                    Me.cmdEnde.Text = s2
                    UpdFrm.cmdEnde.Text = s2
                    SetFrm.cmdSchliessen.Text = s2
                Case "butPrepMap" : Me.cmdPrepMap.Text = s2
                Case "butModPlac" : Me.cmdModPlac.Text = s2
                Case "butSetting" : Me.cmdSetting.Text = s2
                Case "frmSetting" : SetFrm.Text = s2
                Case "lblGedTextEdit" : SetFrm.lblGedTextEdit.Text = s2
                Case "lblLogTextEdit" : SetFrm.lblLogTextEdit.Text = s2
                Case "lblBaseFolder" : SetFrm.lblBaseFolder.Text = s2
                Case "lblDefFiles" : SetFrm.lblDefFiles.Text = s2
                Case "cmdSetSave" : SetFrm.cmdSaveSetting.Text = s2

                Case "lblExpl1" : UpdFrm.lblExpl1.Text = s2
                Case "lblNoNew" : UpdFrm.lblNoNew.Text = s2
                Case "lblPgm" : UpdFrm.lblPgm.Text = s2
                Case "lblInst" : UpdFrm.lblInst.Text = s2
                Case "lblServer" : UpdFrm.lblServer.Text = s2
                Case "lblUguide" : UpdFrm.lblUguide.Text = s2
                Case "arrMapGuide"
                    ' Base.String2Arr fills the shared arrMap from the text after "=".
                    Call Base.String2Arr(s2, arrMap, True)

                Case Else
                    If boDevEnv Then MessageBox.Show("Forms-Wert / Value """ + s1 + """ nicht gefunden / not found",
                                                      "Fehler in Sprachdatei / Error in Language File",
                                                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Handles a "key=text" line of [FormToolTipMS], setting tooltips on this form and both
    ''' dialogs. An unknown key is reported only in the development environment.
    ''' </summary>
    Private Sub LngToolTipBuild(ByVal s As String)
        Dim s1 As String = ""
        Dim s2 As String = ""

        If s.Length > 0 Then
            Base.SplitNameText(s1, s2, s, "=")
            If s1 = "" Then Exit Sub
            Select Case s1
                Case "cmdHelp" : ToolTip1.SetToolTip(Me.cmdHilfe, s2)
                Case "cmdHome" : ToolTip1.SetToolTip(Me.cmdHome, s2)
                Case "butClose"
                    ToolTip1.SetToolTip(Me.cmdEnde, s2)
                    SetFrm.ToolTip1.SetToolTip(SetFrm.cmdSchliessen, s2)
                    UpdFrm.ToolTip1.SetToolTip(UpdFrm.cmdEnde, s2)
                Case "butModPlac" : ToolTip1.SetToolTip(Me.cmdModPlac, s2)
                Case "butPrepMap" : ToolTip1.SetToolTip(Me.cmdPrepMap, s2)
                Case "butNewVers" : ToolTip1.SetToolTip(Me.cmdNewVers, s2)
                ' These two keys are accepted and ignored, so they raise no error message in the
                ' development environment.
                Case "butProfil", "butColFont"
                Case "cmdSetSave" : SetFrm.ToolTip1.SetToolTip(SetFrm.cmdSaveSetting, s2)
                Case "cmdTextEditNew" : SetFrm.ToolTip1.SetToolTip(SetFrm.cmdGedTextEditNeu, s2)
                Case "cmdLogFileNew" : SetFrm.ToolTip1.SetToolTip(SetFrm.cmdLogTextEditNeu, s2)
                Case "lblBaseFolder" : SetFrm.ToolTip1.SetToolTip(SetFrm.lblBaseFolder, s2)
                Case "cmdBaseFolderNew" : SetFrm.ToolTip1.SetToolTip(SetFrm.cmdBaseFolderNeu, s2)
                Case "nudDefFiles" : SetFrm.ToolTip1.SetToolTip(SetFrm.nudDefFiles, s2)

                Case "butCheck" : UpdFrm.ToolTip1.SetToolTip(UpdFrm.cmdCheck, s2)
                Case "butDownload" : UpdFrm.ToolTip1.SetToolTip(UpdFrm.cmdDownload, s2)
                Case "butInstall" : UpdFrm.ToolTip1.SetToolTip(UpdFrm.cmdInstall, s2)

                Case Else
                    If boDevEnv Then MessageBox.Show("ToolTip-Wert / Value """ + s1 + """ nicht gefunden / not found",
                                                      "Fehler in Sprachdatei / Error in Language File",
                                                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
        End If

    End Sub


End Class
