' Sets up the main form's startup, its settings file and the buttons that open result files in
' outside programs. The Load handler finds the DiffMerge and WinMerge tools and resolves the
' program, settings and language folders. It then reads the command-line arguments, loads the
' language texts and base settings, and fills the form from a one-line settings record.
' TransIniData and WriteIniFile read and write that record with the same field order, so the two
' must change together. With the /q switch, the form runs StartSearch straight away and then ends
' the process.
Imports System.Text
Imports System.IO

Partial Public Class FrmAddIndiTags
    Inherits System.Windows.Forms.Form

#Region " Deklarationen "

#End Region

#Region " Start "
    ''' <summary>
    ''' The order of steps matters: the folders must be resolved before sIniFile is built,
    ''' GetLngData must run before lMl is used for the title, and InitFormData must run before
    ''' TransIniData so that fields missing from the record stay reset.
    ''' </summary>
    Private Sub FrmAddIndiTags_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '   Programmaufruf:
        '       Argument 1: Pfad/Datei der Ini-Datei
        '       Argument 2: Projektpfad des Parameters
        '
        Dim j As Integer
        Dim sLin As String = ""
        Dim sArg1 As String = ""
        Dim sArg2 As String = ""
        Dim sArg3 As String = ""
        Dim sArgs() As String
        boQuiet = False
        ' DiffMerge is looked for under Program Files first, then under the x86 folder; the button
        ' depends only on the path that is finally chosen.
        sDiffMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\SourceGear\Common\DiffMerge\sgdm.exe"
        If Not File.Exists(sDiffMergePath) Then sDiffMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\SourceGear\Common\DiffMerge\sgdm.exe"
        ' A missing DiffMerge hides its button, while a missing WinMerge only disables its button.
        cmdDiffMerge.Visible = File.Exists(sDiffMergePath)
        sWinMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\WinMerge\WinMergeU.exe"
        If Not File.Exists(sWinMergePath) Then sWinMergePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\WinMerge\WinMergeU.exe"
        cmdWinMerge.Enabled = File.Exists(sWinMergePath)
        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' Trailing slashes are trimmed so that later joins such as sAppDir + "\OFB.exe" produce a
        ' single separator.
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        ' The user folder gets "\OFB" when OFB.exe sits next to the program, otherwise
        ' "\GedcomSerPro".
        sUsrDir &= IIf(File.Exists(sAppDir + "\OFB.exe"), "\OFB", "\GedcomSerPro")
        Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "g"c)
        sIniFile = sIniDir + sIniFiNa
        sArgs = Base.GetCommandLineArgs()
        ' Each argument is tested in order: ending in .ini plus a quote makes it the settings
        ' file, ending in \" makes it the program folder, ending in /q sets quiet mode, and
        ' anything else is appended to sArg3 with no separator.
        For j = 0 To sArgs.Length - 1
            If sArgs(j).ToLower.EndsWith(".ini""") Then
                sArg2 = sArgs(j).Trim(CType("""", Char))
            ElseIf sArgs(j).EndsWith("\""") Then
                ' Example: "C:\Prog\" loses spaces, then quotes, then backslashes, which gives
                ' C:\Prog.
                sArg1 = sArgs(j).Trim(CType(" ", Char)).Trim(CType("""", Char)).Trim(CType("\", Char))
            ElseIf sArgs(j).EndsWith("/q") Then
                boQuiet = True
            Else
                sArg3 += sArgs(j)
            End If
        Next
        ' The folder from the argument is used only if it exists; sIniFile is already built by
        ' now, so only later sAppDir uses, such as the fallback at the settings load, see it.
        If Directory.Exists(sArg1) Then sAppDir = sArg1
        cmdGedLade.Focus()
        GetLngData(True)
        Base.GetBaseSettingMap(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, 0, sLin)
        ' The window title gets the label from the base settings, or the text lMl(11) when that
        ' label is empty.
        Text &= "  -  " & IIf(sLin = "", lMl(11), sLin)
        lblVersion.Text = "Version:   3.0.0"
        ' Output file names and state flags are cleared before any settings are loaded.
        sGedFiNaO = ""
        sGedFiNaN = ""
        sFiLog = ""
        sFiLogE = ""
        sFiCsv = ""
        boStT = False
        boStN = False
        boStO = False
        ' A settings file from the command line replaces the default only if it ends in .ini and
        ' exists.
        If sArg2.ToLower.EndsWith(".ini") AndAlso File.Exists(sArg2) Then
            sIniFile = sArg2
        End If
        InitFormData()
        ' The record comes from sIniFile, with sAppDir + sIniFiNa passed as the second path.
        TransIniData(Base.Get1LineIniFile(sIniFile, sAppDir + sIniFiNa, False))
        ' The licence file name follows the same OFB.exe check as the user folder.
        sLicInfo = Base.GetLicInfo(sIniDir & IIf(File.Exists(sAppDir + "\OFB.exe"), "\ofb.lic", "\gsp.lic"), lMl(7), lMl(8))
        ToolTip1.SetToolTip(cmdInfo, Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo)
        ' The status line stays empty when Start is enabled; otherwise it shows message lMb(20).
        If cmdStart.Enabled Then WriteTss("") Else WriteTss(lMb(20))
        If boQuiet Then
            StartSearch()
            ' StartSearch may clear boQuiet; the process ends only if the flag is still set
            ' afterwards.
            If boQuiet Then End
        End If
    End Sub

    ''' <summary>
    ''' Field 0 of the record holds the header that WriteIniFile writes and is skipped here, so
    ''' fields 1 to 11 map onto the controls.
    ''' </summary>
    Private Sub TransIniData(ByVal sTxt As String)
        Dim sLin() As String
        ' For an empty record InitFormData is called, and it calls back here with eleven
        ' separators; that text is not empty, so the calls do not loop.
        If sTxt.Length = 0 Then
            InitFormData()
            Exit Sub
        End If
        ' Eleven extra separators ensure indexes 1 to 11 exist even for a short record. Example:
        ' "H¤a.ged" splits into 13 parts, so sLin(1) is "a.ged" and every later field is "".
        sLin = (sTxt + "¤¤¤¤¤¤¤¤¤¤¤").Split(CType("¤", Char))
        txtGedDatei.Text = sLin(1)
        sGedFiNaO = sLin(1)
        ' GedFileInit runs right after sGedFiNaO is set from field 1.
        GedFileInit()
        txtRefDateiS.Text = sLin(2)
        sRefFiNaS = txtRefDateiS.Text
        ' Each flag field is a string of 0/1 characters, one character per checkbox. Padding with
        ' "0" treats missing positions as unchecked, so "10" becomes "10000" and only chkErrRefS
        ' is checked.
        sTxt = sLin(3).PadRight(5, CType("0", Char))
        chkErrRefS.Checked = ("1" = sTxt(0))              ' Referenzfehlerdatei anzeigen?
        chkNoRefS.Checked = ("1" = sTxt(1))               ' Keine Referenzfehlerdatei?
        chkSupN.Checked = ("1" = sTxt(2))                 ' "@N1.1@NOTE @N1: ersetzen mit "@N1@
        chkNoNOS.Checked = ("1" = sTxt(3))                ' "2 NOTE @N1.1@" => "2 NOTE @N1@"
        chkRefStdTag.Checked = ("1" = sTxt(4))            ' Pruefen, ob in OFB_Tags vorhandene Tags
        sTxt = sLin(4).PadRight(2, CType("0", Char))
        chkCsv.Checked = ("1" = sTxt(0))                  ' Csv-Datei anzeigen?
        chkOut.Checked = ("1" = sTxt(1))                  ' Beeche, wenn csv im Editor geoeffnet ist.
        txtSupN.Text = sLin(5)                            ' SuperTags fuer Begleitnotiz
        txtRefStammN.Text = sLin(6)                       ' Referenzdatei der Stammdaten-Notizen
        sRefFiNaStammN = txtRefStammN.Text
        ' This field carries six flags for the master-data notes, in the same order WriteIniFile
        ' uses.
        sTxt = sLin(7).PadRight(6, CType("0", Char))
        chkErrRefStN.Checked = ("1" = sTxt(0))            ' Referenzfehler Stammdaten-Notizen anzeigen?
        chkUnusedStammN.Checked = ("1" = sTxt(1))         ' Nicht benutzte Stammdaten-Notizen nicht anzeigen?
        chkNotFndIndiStN.Checked = ("1" = sTxt(2))        ' Unbenutzte Stammdaten-Notizen anzeigen
        chkListAdd.Checked = ("1" = sTxt(3))              ' Add-Liste
        chkRefStammN.Checked = ("1" = sTxt(4))            ' Pruefen, ob auch dort vorhandene Tags in der OFB_Tags.txt sind
        chkSupStN.Checked = ("1" = sTxt(5))               ' Vorspann-Tags ersetzen bei Stammdaten-Notiz
        txtSupStN.Text = sLin(8)                          ' SuperTags fuer Stammdaten-Notizen
        txtRefObje.Text = sLin(9)                         ' Referenzdatei der Multimedia-Objekte
        sRefFiNaObje = txtRefObje.Text
        ' This field carries six flags for the multimedia objects; position 5 drives chkNoObje.
        sTxt = sLin(10).PadRight(6, CType("0", Char))
        chkErrRefObje.Checked = ("1" = sTxt(0))           ' Referenzfehler der Multimedia-Objekte anzeigen?
        chkIncompObje.Checked = ("1" = sTxt(1))           ' Unvollstaendige Multimedia-Objekte anzeigen?
        chkNoRefO.Checked = ("1" = sTxt(2))               ' Multimedia-Objekte ohne Referenzdatei anzeigen?
        chkRefObje.Checked = ("1" = sTxt(3))              ' Nicht benutzte Multimedia-Objekte nicht anzeigen?
        chkNotFndObje.Checked = ("1" = sTxt(4))           ' Unbenutzte Multimedia-Objekte anzeigen
        chkNoObje.Checked = ("1" = sTxt(5))
        txtMedienVerz.Text = sLin(11)                     ' Medienverzeichnis
    End Sub

    ''' <summary>
    ''' Passing only separators clears every text field and unchecks every box, because each empty
    ''' flag field pads to all zeros. The pink backgrounds then mark the path fields.
    ''' </summary>
    Private Sub InitFormData()
        TransIniData("¤¤¤¤¤¤¤¤¤¤¤")
        lblGedFileNew.Text = ""
        txtGedDatei.BackColor = Color.Pink
        txtRefDateiS.BackColor = Color.Pink
        txtRefStammN.BackColor = Color.Pink
        txtRefObje.BackColor = Color.Pink
        txtMedienVerz.BackColor = Color.Pink
    End Sub

    ''' <summary>
    ''' The file is overwritten, not appended to, using the system default encoding. If it cannot be
    ''' opened, a message is shown and nothing is written.
    ''' </summary>
    Private Sub WriteIniFile()
        Dim sw As StreamWriter
        Try
            sw = New StreamWriter(sIniFile, False, Encoding.Default)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "WriteIniFile", "New Streamwriter", "", "") & vbCrLf & ex.Message & vbCrLf & lMb(8),
                            lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End Try
        ' Field 0 is lMb(18) followed by 3.0.0. Field 1 takes sGedFiNaO rather than the text box,
        ' and the SuperTag lists lose leading and trailing semicolons before they are saved.
        sw.WriteLine(lMb(18) & "3.0.0¤" & sGedFiNaO & "¤" & txtRefDateiS.Text & "¤" &      ' Gedcom2-Datei, Referenz-Datei
                     IIf(chkErrRefS.Checked, "1", "0") &            ' Referenzfehlerdatei anzeigen?
                     IIf(chkNoRefS.Checked, "1", "0") &             ' Keine Referenzfehlerdatei?
                     IIf(chkSupN.Checked, "1", "0") &               ' "@N1.2@NOTE @N1: ersetzen mit "@N1@
                     IIf(chkNoNOS.Checked, "1", "0") &              ' "2 NOTE @N1.1@" => "2 NOTE @N1@"
                     IIf(chkRefStdTag.Checked, "1", "0") &          ' Pruefen, ob in OFB_Tags vorhandene Tags
                     "¤" &
                     IIf(chkCsv.Checked, "1", "0") &                ' Csv-Datei anzeigen?
                     IIf(chkOut.Checked, "1", "0") & "¤" &          ' Beeep, wenn csv im Editor geoeffnet ist.
                     txtSupN.Text.Trim(CType(";", Char)) & "¤" &    ' SuperTags fuer Begleitnotiz
                     txtRefStammN.Text & "¤" &                      ' Referenzdatei der Stammdaten-Notizen
                     IIf(chkErrRefStN.Checked, "1", "0") &          ' Referenzfehler Stammdaten-Notizen anzeigen?
                     IIf(chkUnusedStammN.Checked, "1", "0") &       ' Nicht benutzte Stammdaten-Notizen nicht anzeigen?
                     IIf(chkNotFndIndiStN.Checked, "1", "0") &      ' Unbenutzte Stammdaten-Notizen anzeigen
                     IIf(chkListAdd.Checked, "1", "0") &            ' Add-Liste
                     IIf(chkRefStammN.Checked, "1", "0") &          ' Pruefen, ob auch dort vorhandene Tags in der OFB_Tags.txt sind
                     IIf(chkSupStN.Checked, "1", "0") &             ' Vorspann-Tags ersetzen bei Stammdaten-Notiz
                     "¤" &
                     txtSupStN.Text.Trim(CType(";", Char)) & "¤" &  ' SuperTags fuer Stammdaten-Notizen
                     txtRefObje.Text & "¤" &                        ' Referenzdatei der Multimedia-Objekte
                     IIf(chkErrRefObje.Checked, "1", "0") &         ' Referenzfehler der Multimedia-Objekte anzeigen?
                     IIf(chkIncompObje.Checked, "1", "0") &         ' Unvollstaendige Multimedia-Objekte anzeigen?
                     IIf(chkNoRefO.Checked, "1", "0") &             ' Multimedia-Objekte ohne Referenzdatei anzeigen?
                     IIf(chkRefObje.Checked, "1", "0") &            ' Nicht benutzte Multimedia-Objekte nicht anzeigen?
                     IIf(chkNotFndObje.Checked, "1", "0") &         ' Unbenutzte Multimedia-Objekte anzeigen
                     IIf(chkNoObje.Checked, "1", "0") & "¤" & txtMedienVerz.Text)        ' Medienverzeichnis
        sw.Close()
    End Sub

    '-------------------------------------------------------
    '    Oberflaeche
    '-------------------------------------------------------

    Private Sub CmdEditGed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditGed.Click
        ' The GEDCOM file opens in the GEDCOM editor; the three reference-file buttons below use
        ' the log editor sLogTxtEdit instead.
        Base.EditFile(txtGedDatei.Text, sGedTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    Private Sub CmdEditRefS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditRefS.Click
        Base.EditFile(txtRefDateiS.Text, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    Private Sub CmdEditStammN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditStammN.Click
        Base.EditFile(txtRefStammN.Text, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    Private Sub CmdEditObje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditObje.Click
        Base.EditFile(txtRefObje.Text, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    Private Sub CmdEditCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditCsv.Click
        ' sFiCsv is cleared at load, so before a run has set it the button only reports the
        ' missing file in the status line.
        Dim sFi As String = sFiCsv
        If File.Exists(sFi) Then
            Try
                ' The CSV path is handed to Process.Start; any failure is shown together with the
                ' path.
                Process.Start(sFi)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "csv-Edit", "Process.Start(" & sFi & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            WriteTss(Base.InsDat(lMb(7), sFi, "", "", ""))
        End If
    End Sub

    ''' <summary>
    ''' On a right-click the GEDCOM file opens in GedShow, taken from the program folder first and
    ''' then from the project build folder. If neither exists nothing happens, and any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub CmdEditGed_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdEditGed.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Dim sFi As String = sAppDir + "\GedShow.exe"
                    If File.Exists(sFi) Then
                        Base.EditFile(txtGedDatei.Text, sFi, lMb(2), lMb(1) & vbCrLf)
                    Else
                        sFi = (ProjectAppDir + "\Util\GedShow\GedShow\bin\Release\GedShow.exe")
                        If File.Exists(sFi) Then
                            Base.EditFile(txtGedDatei.Text, sFi, lMb(2), lMb(1) & vbCrLf)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub CmdEditTxtN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditTxtN.Click
        ' The path of the newly written GEDCOM file is read from the lblGedFileNew label, which is
        ' empty until it is set.
        Base.EditFile(lblGedFileNew.Text, sGedTxtEdit, lMb(2), lMb(1) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Works like the right-click handler of the GEDCOM button, but opens the new file from
    ''' lblGedFileNew in GedShow.
    ''' </summary>
    Private Sub CmdEditTxtN_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdEditTxtN.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Dim sFi As String = sAppDir + "\GedShow.exe"
                    If File.Exists(sFi) Then
                        Base.EditFile(lblGedFileNew.Text, sFi, lMb(2), lMb(1) & vbCrLf)
                    Else
                        sFi = (ProjectAppDir + "\Util\GedShow\GedShow\bin\Release\GedShow.exe")
                        If File.Exists(sFi) Then
                            Base.EditFile(lblGedFileNew.Text, sFi, lMb(2), lMb(1) & vbCrLf)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

End Class
