' Drives the form's buttons and check boxes: choosing the GEDCOM file and the three tab-separated
' reference files, switching reference kinds on and off, starting a run, and opening logs, compare
' tools and help. A run goes Start, StartSearch, IsReady4Start, StartConvert, InitReadGed, then
' IsGedThere and IsRefThere, and only then ReadGedData. The handlers share form-wide state: the
' boStT, boStN and boStO flags set by the reference check boxes, the chosen file names, and the
' output names that GedFileInit derives from the GEDCOM name. ReadRefFile clears and refills the
' shared reference arrays and lists, and it writes to oFiLog, so that log must already be open
' when it is called.
Imports System.IO

Partial Public Class FrmAddIndiTags
    Inherits System.Windows.Forms.Form

#Region "Eventhandling"
#Region "Ribbon ausserhalb der Kopfdaten"

    '***************   Logdateien editieren   *******************
    Private Sub CmdEditLog_Click(sender As Object, e As EventArgs) Handles cmdEditLog.Click
        ' When the extra output option is checked, the sFiLogE log is opened before the main log.
        If chkOut.Checked Then
            Base.EditFile(sFiLogE, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
        End If
        Base.EditFile(sFiLog, sLogTxtEdit, lMb(2), lMb(1) & vbCrLf)
        ' Focus goes back to Start so the user can run again straight away.
        cmdStart.Focus()
    End Sub

    '***************   Mergeprogramm aufrufen   *******************
    Private Sub CmdWinMerge_Click(sender As Object, e As EventArgs) Handles cmdWinMerge.Click
        ' The compare needs both the source GEDCOM and the _adt output that GedFileInit named for
        ' it, so nothing can be compared before a file has been chosen and processed.
        If File.Exists(sGedFiNaO) AndAlso File.Exists(sGedFiNaN) Then
            Dim FileMerge As New System.Diagnostics.Process
            ' Each path is quoted so that folders with spaces still arrive as two arguments.
            ' Example: "C:\My Data\a.ged" "C:\My Data\a_adt.ged".
            Dim sArguments As String = Chr(34) & sGedFiNaO & Chr(34) & " " & Chr(34) & sGedFiNaN & Chr(34)
            ' A configured program path is started with the pair as its arguments.
            If sWinMergePath.Length > 0 Then
                FileMerge.StartInfo.FileName = sWinMergePath
                FileMerge.StartInfo.Arguments = sArguments
                FileMerge.Start()
            Else
                ' With no configured program, the quoted pair itself is passed to Process.Start,
                ' and any exception is shown in a message box together with its text.
                Try
                    System.Diagnostics.Process.Start(sArguments)
                Catch ex As Exception
                    MessageBox.Show(Base.InsDat(lMb(2), "WinMerge", "Process.Start(" & sArguments & ")", "", "") & ex.Message,
                                    lMb(1), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End Try
            End If
        Else
            ' The status message is shown when either file is missing.
            WriteTss(lMb(14))
        End If
    End Sub

    '***************   Mergeprogramm aufrufen   *******************
    Private Sub CmdDiffMerge_Click(sender As Object, e As EventArgs) Handles cmdDiffMerge.Click
        ' Works like the WinMerge handler, but uses sDiffMergePath and its own error text.
        If File.Exists(sGedFiNaO) AndAlso File.Exists(sGedFiNaN) Then
            Dim FileMerge As New System.Diagnostics.Process
            Dim sArguments As String = Chr(34) & sGedFiNaO & Chr(34) & " " & Chr(34) & sGedFiNaN & Chr(34)
            If sDiffMergePath.Length > 0 Then
                FileMerge.StartInfo.FileName = sDiffMergePath
                FileMerge.StartInfo.Arguments = sArguments
                FileMerge.Start()
            Else
                Try
                    System.Diagnostics.Process.Start(sArguments)
                Catch ex As Exception
                    MessageBox.Show(Base.InsDat(lMb(2), "DiffMerge", "Process.Start(" & sArguments & ")", "", "") & ex.Message,
                                    lMb(1), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End Try
            End If
        Else
            WriteTss(lMb(14))
        End If
    End Sub

    ''' <summary>
    ''' The settings are written before the form closes. The End statement then stops the whole
    ''' application at once, so nothing runs after this handler.
    ''' </summary>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        WriteIniFile()
        Me.Close()
        End
    End Sub

    '***************   GEDCOM-Datei laden   *******************
    Private Sub CmdGedLade_Click(sender As Object, e As EventArgs) Handles cmdGedLade.Click
        ' The status bar is cleared first, so a message left over from an earlier action does not
        ' outlive a new choice.
        WriteTss("")
        ' The dialog opens on the folder of the current entry, or on C:\ when the box is empty.
        If txtGedDatei.Text.Length > 0 Then
            fileLade.FileName = txtGedDatei.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(txtGedDatei.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lMb(21)
        If fileLade.ShowDialog() = DialogResult.OK Then
            txtGedDatei.Text = fileLade.FileName
            ' Storing the original name and calling GedFileInit recomputes every output name and
            ' enables Start.
            sGedFiNaO = txtGedDatei.Text
            GedFileInit()
        Else
            WriteTss(lMb(3))
        End If
    End Sub

    '***************   Referenz-Datei laden   *******************
    Private Sub CmdRefLadeS_Click(sender As Object, e As EventArgs) Handles cmdRefLadeS.Click
        WriteTss("")
        If txtRefDateiS.Text.Length > 0 Then
            fileLade.FileName = txtRefDateiS.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(txtRefDateiS.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lMs(0)
        If fileLade.ShowDialog() = DialogResult.OK Then
            txtRefDateiS.Text = fileLade.FileName
            ' Only the path is stored. The file itself is read later by ReadRefFile.
            sRefFiNaS = txtRefDateiS.Text
        Else
            WriteTss(lMb(3))
        End If
    End Sub
    Private Sub CmdLadeStammN_Click(sender As Object, e As EventArgs) Handles cmdLadeStammN.Click
        WriteTss("")
        If txtRefStammN.Text.Length > 0 Then
            fileLade.FileName = txtRefStammN.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(txtRefStammN.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lMs(0)
        If fileLade.ShowDialog() = DialogResult.OK Then
            txtRefStammN.Text = fileLade.FileName
            ' The same pattern as the standard tag reference, stored in sRefFiNaStammN.
            sRefFiNaStammN = txtRefStammN.Text
        Else
            WriteTss(lMb(3))
        End If
    End Sub
    Private Sub CmdLadeObje_Click(sender As Object, e As EventArgs) Handles cmdLadeObje.Click
        WriteTss("")
        If txtRefObje.Text.Length > 0 Then
            fileLade.FileName = txtRefObje.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(txtRefObje.Text)
        Else
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = lMs(0)
        If fileLade.ShowDialog() = DialogResult.OK Then
            txtRefObje.Text = fileLade.FileName
            ' The same pattern again, stored in sRefFiNaObje.
            sRefFiNaObje = txtRefObje.Text
        Else
            WriteTss(lMb(3))
        End If
    End Sub

    '***************   Hilfedatei anzeigen   *******************
    Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click
        Dim sHelpName As String = lMb(12)
        Dim sHelpAppDir As String = sAppDir & "\" & sHelpName
        Dim sHelpIniDir As String = sIniDir & "\" & sHelpName
        ' Hilfe aufrufen
        If File.Exists(sHelpIniDir) Then
            Process.Start(sHelpIniDir)
        ElseIf File.Exists(sHelpAppDir) Then
            Process.Start(sHelpAppDir)
        Else
            WriteTss("!" & sHelpIniDir & lMb(13))
        End If
    End Sub

    '***************   alles löschen   *******************
    Private Sub CmdNeu_Click(sender As Object, e As EventArgs) Handles cmdNeu.Click
        ' The form state is reset through InitFormData, and then the status line is cleared.
        InitFormData()
        WriteTss("")
    End Sub

    '***************   Infodatei aufrufen   *******************
    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        ' The message text and the caption are both built with Base.InsDat from message templates.
        ' The application and ini folders are filled into the text, and the licence text is
        ' appended.
        MessageBox.Show(Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo, Base.InsDat(lMl(9), "BRITETIX/OFB", "", "", ""),
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

#End Region

#Region "Ribbon Referenzname Standard"
    '========   Optionen   ======================================================
    '========   nicht vorhandene StandardTags prüfen =======================
    Private Sub ChkErrRefS_CheckedChanged(sender As Object, e As EventArgs) Handles chkErrRefS.CheckedChanged
        ' Changing Enabled here also raises chkSupN.EnabledChanged, which is why the next handler
        ' listens to both events.
        chkSupN.Enabled = chkErrRefS.Checked
    End Sub
    '========   nicht korrigierte vorhandene StandardTags prüfen =======================
    Private Sub ChkSupN_CheckedChanged(sender As Object, e As EventArgs) Handles chkSupN.CheckedChanged, chkSupN.EnabledChanged
        ' The text box is usable only when its check box is both checked and enabled. Pink marks a
        ' box that is usable but empty, and IsReady4Start refuses to start while any such box is
        ' pink.
        txtSupN.Enabled = chkSupN.Checked AndAlso chkSupN.Enabled
        txtSupN.BackColor = IIf(txtSupN.Text.Length > 0 OrElse Not txtSupN.Enabled, SystemColors.Window, Color.Pink)
    End Sub
    Private Sub TxtSupN_TextChanged(sender As Object, e As EventArgs) Handles txtSupN.TextChanged
        ' The same colour rule is applied again on every edit, so the pink warning disappears as
        ' soon as a name is typed.
        txtSupN.BackColor = IIf(txtSupN.Text.Length > 0 OrElse Not txtSupN.Enabled, SystemColors.Window, Color.Pink)
    End Sub

#End Region

#Region "Ribbon Referenzname Stammname"
    '========   nicht korrigierte vorhandene Standardtags prüfen =======================
    Private Sub ChkSupStN_CheckedChanged(sender As Object, e As EventArgs) Handles chkSupStN.CheckedChanged
        ' There is no parent option here, so only the check state decides whether the box is
        ' usable.
        txtSupStN.Enabled = chkSupStN.Checked
        txtSupStN.BackColor = IIf(txtSupStN.Text.Length > 0 OrElse Not txtSupStN.Enabled, SystemColors.Window, Color.Pink)
    End Sub
    Private Sub TxtSupStN_TextChanged(sender As Object, e As EventArgs) Handles txtSupStN.TextChanged
        txtSupStN.BackColor = IIf(txtSupStN.Text.Length > 0 OrElse Not txtSupStN.Enabled, SystemColors.Window, Color.Pink)
    End Sub

#End Region

#Region "Ribbon Referenzdateien"
    '========   Referenzarten ein- und ausschalten   ======================================================
    Private Sub ChkRefStdTag_CheckedChanged(sender As Object, e As EventArgs) Handles chkRefStdTag.CheckedChanged
        ' The option group follows the check box. boStT gates the standard tag options in
        ' InitReadGed, the file check in IsRefThere and the first section of ReadRefFile.
        grpOptionStdTag.Enabled = chkRefStdTag.Checked
        boStT = chkRefStdTag.Checked
    End Sub
    Private Sub ChkRefStammN_CheckedChanged(sender As Object, e As EventArgs) Handles chkRefStammN.CheckedChanged
        ' boStN gates the Stammname options and their reference section in the same way.
        grpOptStammN.Enabled = chkRefStammN.Checked
        boStN = chkRefStammN.Checked
    End Sub
    Private Sub ChkRefObje_CheckedChanged(sender As Object, e As EventArgs) Handles chkRefObje.CheckedChanged
        ' boStO gates the object options, the media folder check and the object reference section.
        grpObje.Enabled = chkRefObje.Checked
        boStO = chkRefObje.Checked
    End Sub

#End Region

#Region "Ribbon Medienverzeichnis"

    '========   Medienverzeichnis auswählen   ======================================================
    Private Sub CmdMedVerz_Click(sender As Object, e As EventArgs) Handles cmdMedienVerz.Click
        If txtMedienVerz.Text.Length > 0 Then
            ' BuildPath walks back to an existing folder, so the dialog never starts on a path
            ' that has disappeared.
            fbdMedienVerz.SelectedPath = BuildPath(txtMedienVerz.Text)
        End If
        fbdMedienVerz.ShowNewFolderButton = False
        If fbdMedienVerz.ShowDialog() = DialogResult.OK Then
            ' The stored folder always ends in a backslash. Example: D:\Media becomes D:\Media\,
            ' and D:\ stays as it is.
            txtMedienVerz.Text = fbdMedienVerz.SelectedPath & IIf(fbdMedienVerz.SelectedPath.EndsWith("\"), "", "\")
            WriteTss("")
        End If
    End Sub

    '========   Medienverzeichnis löschen   ======================================================
    Private Sub CmdLoeMedVerz_Click(sender As Object, e As EventArgs) Handles cmdLoeMedVerz.Click
        txtMedienVerz.Text = ""
        WriteTss("")
    End Sub

    '========   Pfad erzeugen   ======================================================
    '   rekursiv bis Pfad brauchbar
    Public Shared Function BuildPath(ByVal path As String) As String
        ' The return value is first set to the input, so an Exit Function inside the loop hands
        ' back the original path unchanged.
        BuildPath = path
        ' Paths of two characters or fewer, and paths that already exist, are returned as they
        ' are.
        If path.Length > 2 AndAlso Not Directory.Exists(path) Then
            Do
                ' Dropping one character before searching for the backslash steps past a trailing
                ' separator. Example: C:\Data\Missing\x becomes C:\Data\Missing\. If that folder
                ' does not exist, the next pass gives C:\Data\, which is returned if it exists.
                path = path.Substring(0, path.Length - 1)
                Dim i As Integer = path.LastIndexOf("\")
                ' When no backslash is left past position 0, no usable parent exists, and the
                ' caller gets the original path back.
                If i <= 0 Then Exit Function
                path = path.Substring(0, i + 1)
            Loop Until Directory.Exists(path)

            Return path
        End If

    End Function


#End Region
#End Region

#Region "Initialisierung"

    '========   Startverarbeitung =====================================================
    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        StartSearch()
    End Sub

#Region "StartVerarbeitung"
    '****************   Verarbeitung starten   **********************************
    Private Sub StartSearch()

        WriteTss("")
        ' Any failed readiness check always leaves boQuiet False and shows the missing-data
        ' message.
        If IsReady4Start() Then
            StartConvert()
        Else
            If boQuiet Then
                boQuiet = False
            End If
            WriteTss(lMb(15))
        End If

    End Sub
    ''' <summary>
    ''' Readiness is read from the background colours of the fields. The GEDCOM box must be Control,
    ''' and both hidden-name boxes must be Window rather than Pink.
    ''' </summary>
    Private Function IsReady4Start() As Boolean
        'alle notwendigen Daten vorhanden
        Dim boAllOk As Boolean = (txtGedDatei.BackColor.Name = "Control") AndAlso
                                 (txtSupN.BackColor.Name = "Window") AndAlso
                                 (txtSupStN.BackColor.Name = "Window")

        ' Each reference file box is checked only when its reference kind is switched on. Objects
        ' also require the media folder box.
        If chkRefStdTag.Checked Then
            boAllOk = boAllOk AndAlso (txtRefDateiS.BackColor.Name = "Control")
        End If
        If chkRefStammN.Checked Then
            boAllOk = boAllOk AndAlso (txtRefStammN.BackColor.Name = "Control")
        End If
        If chkRefObje.Checked Then
            boAllOk = boAllOk AndAlso (txtRefObje.BackColor.Name = "Control") AndAlso (txtMedienVerz.BackColor.Name = "Control")
        End If
        Return boAllOk
    End Function
#End Region


#Region "StartConvert"
    '**********************   Datei(en) verarbeiten   *************************************************
    Private Sub StartConvert()
        WriteTss("")

        ' Both merge buttons stay disabled during the run, so a half-written output is never
        ' compared.
        cmdWinMerge.Enabled = False
        cmdDiffMerge.Enabled = False

        InitReadGed() 'Optionen übertragen
        ' *******************  Ged-Datei lesen   ************************************************************************
        If IsGedThere() AndAlso IsRefThere() Then ' es ist sowohl eine Quell als auch eine Referenzdatei vorhanden
            ' Reading starts only when the GEDCOM file and every enabled reference file exist.
            ReadGedData()
            ' WinMerge is enabled only when its configured program exists, while DiffMerge is
            ' always enabled after a run.
            cmdWinMerge.Enabled = File.Exists(sWinMergePath)
            cmdDiffMerge.Enabled = True
        End If

    End Sub

#End Region


#Region "Optionen"
    Private Sub InitReadGed()
        Dim i As Integer

        ' The counter arrays are zeroed from 0 through their stored upper bounds, inclusive, so
        ' each run starts its counts from nothing.
        For i = 0 To iModOAnz
            iModO(i) = 0
        Next
        For i = 0 To iOthAnz
            iOth(i) = 0
        Next

        ' Standard Tag
        boErrS = boStT AndAlso chkErrRefS.Checked

        ' Each option flag is true only when its reference kind is switched on, so options hidden
        ' in a disabled group have no effect.
        boNoRefS = boStT AndAlso chkNoRefS.Checked
        boNoStdTag = boStT AndAlso chkNoNOS.Checked
        boCsv = chkCsv.Checked

        ' The extra output check box becomes 1 or 0 in bOut.
        bOut = IIf(chkOut.Checked, 1, 0)
        boSupName = boErrS AndAlso chkSupN.Checked
        sSupName = "" ' bedeutet keine versteckte Datei wird geschrieben
        If boSupName Then
            ' Only leading and trailing semicolons are removed before the list is wrapped, so
            ' every name, the first and the last included, stands between semicolons. Example:
            ' a;b; gives ;a;b;.
            sSupName = ";" & txtSupN.Text.Trim(";"c) & ";" ' hier stehen die Versteck-Datei-Namen mit ; dazwischen
        End If
        ' Stammnamen
        boErrStN = boStN AndAlso chkErrRefStN.Checked
        boUnuseStN = boStN AndAlso chkUnusedStammN.Checked
        boNotFndIndiStN = boStN AndAlso chkNotFndIndiStN.Checked
        boListAdd = boStN AndAlso chkListAdd.Checked
        boSupStName = boStN AndAlso chkSupStN.Checked
        sSupStName = "" ' bedeutet keine versteckte Datei wird geschrieben
        If boSupStName Then
            ' The Stammname hidden-name list is built the same way as the standard tag list.
            sSupStName = ";" & txtSupStN.Text.Trim(";"c) & ";" ' hier stehen die Versteck-Datei-Namen mit ; dazwischen
        End If
        ' Objekte
        boErrObje = boStO AndAlso chkErrRefObje.Checked
        boNoRefO = boStO AndAlso chkNoRefO.Checked
        boIncompObje = boStO AndAlso chkIncompObje.Checked
        boNoObje = boStO AndAlso chkNoObje.Checked
        ' The media path keeps the case it was given and always ends in a backslash. An empty folder
        ' becomes "\".
        sMedPath = txtMedienVerz.Text
        ' The backslash is appended only when it is missing.
        If Not sMedPath.EndsWith("\") Then sMedPath &= "\"
    End Sub

    Private Sub GedFileInit()

        ' Every ".ged" in the full path, in any case, is replaced, folder names included. Example:
        ' "C:\Data\Family.GED" gives "C:\Data\Family_adt.ged".
        sGedFiNaN = Regex.Replace(sGedFiNaO, "\.ged", "_adt.ged", RegexOptions.IgnoreCase)
        sFiLog = Regex.Replace(sGedFiNaO, "\.ged", "_adt.log", RegexOptions.IgnoreCase)
        ' Every .log in the log path gets _en added. Example: C:\Data\Family_adt.log gives
        ' C:\Data\Family_adt_en.log.
        sFiLogE = sFiLog.Replace(".log", "_en.log")
        sFiCsv = Regex.Replace(sGedFiNaO, "\.ged", "_adt.csv", RegexOptions.IgnoreCase)
        lblGedFileNew.Text = sGedFiNaN
        ' Start is enabled only after every output name has been derived.
        cmdStart.Enabled = True
    End Sub

    Private Function IsGedThere() As Boolean
        IsGedThere = False
        ' The check uses the text box rather than sGedFiNaO, so a typed path counts as well as a
        ' chosen one.
        If txtGedDatei.Text.Length > 0 AndAlso File.Exists(txtGedDatei.Text) Then
            IsGedThere = True
        Else
            WriteTss(Base.InsDat(lMb(6), "ged", "", "", ""))
        End If
    End Function

    Private Function IsRefThere() As Boolean
        IsRefThere = True
        ' The result starts as True, so it stays True when no reference kind is on. The checks run
        ' in a fixed order and stop at the first failure, so only the first missing file is
        ' reported.
        If boStT Then
            IsRefThere = (txtRefDateiS.Text.Length > 0 AndAlso File.Exists(txtRefDateiS.Text))
            If Not IsRefThere Then
                WriteTss(Base.InsDat(lMb(6), "Standard Tag-Ref", "", "", ""))
            End If
        End If
        If IsRefThere AndAlso boStN Then
            IsRefThere = (txtRefStammN.Text.Length > 0 AndAlso File.Exists(txtRefStammN.Text))
            If Not IsRefThere Then
                WriteTss(Base.InsDat(lMb(6), "Stammname-Ref", "", "", ""))
            End If
        End If
        If IsRefThere AndAlso boStO Then
            IsRefThere = (txtRefObje.Text.Length > 0 AndAlso File.Exists(txtRefObje.Text))
            If Not IsRefThere Then
                WriteTss(Base.InsDat(lMb(6), "Obje-Ref", "", "", ""))
            End If
        End If
    End Function

    Private Function ReadRefFile() As Boolean
        ' The function returns True unless a check below aborts. Every abort closes the open
        ' reader before leaving.
        ReadRefFile = True ' wir arbeiten optimistisch

        Dim nr As Integer
        Dim sZeile As String
        Dim sZei() As String
        Dim i As Integer
        Dim lAnzZei As Integer

        ' All result lists are cleared on every call, including lists for reference kinds that are
        ' now switched off, so nothing from an earlier run survives.
        aStdTag.Clear() ' Aufbau (?INDI, laufende Nummer, Standard-Tag, Wert)
        aStdTagZei.Clear() ' Zeilennummer der Einträge oben
        aStdTagErr.Clear()
        aNameDif.Clear() ' Standard Tags deren Namen nicht in Ref-Namen enthalten sind
        aNoStdTag.Clear() ' Standard Tags die nicht in Gedcom-Datei vorhanden
        aObje.Clear()
        aObjeZei.Clear()
        aErrStN.Clear()
        aUnUsedStN.Clear()
        aNotFndIndiStN.Clear()
        aListAdd.Clear()
        aErrObje.Clear()
        aIncompObje.Clear()
        aNoObje.Clear()

        If boStT Then
            ' The arrays are sized from the file's line count as an upper bound, and then cut down
            ' to the number of accepted entries once reading ends.
            lAnzZei = Base.GetLinesOfFile(sRefFiNaS) - 1
            ReDim sRefS(3, lAnzZei)
            ReDim boRefUseS(lAnzZei)
            For i = 0 To lAnzZei
                boRefUseS(i) = False
                For j As Integer = 0 To 3
                    sRefS(j, i) = ""
                Next
            Next
            oFiR = Base.FileOpen4Read(sRefFiNaS, True)
            oFiLog.WriteLine(vbCrLf & Now & Base.InsDat(lMb(32), "Ref StdTags", "", "", "")) ' wir fangen wieder von vorne an
            nr = -1
            sZeile = oFiR.ReadLine ' erste Überschriftenzeile lesen
            ' The current format needs a header starting with 1INDI. A header starting with INDI
            ' is the old format, which is converted only if the user agrees. Any other header
            ' aborts.
            If Not sZeile.StartsWith("1INDI") Then ' dann ist es eine Datei im alten Format
                If sZeile.StartsWith("INDI") Then ' dann kann evtl. getestet werden
                    Dim oDR As DialogResult = MessageBox.Show(Base.InsDat(lMs(7), sRefFiNaS, "", "", ""), lMb(0),
                                                              MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If oDR = DialogResult.Yes Then
                        ReadRefFile = Convert2New()
                        If Not ReadRefFile Then
                            WriteTss(lMb(3))
                            oFiR.Close()
                            Exit Function
                        Else
                            WriteTss("Datei konvertiert")
                            ' After a successful conversion, one more line is read and dropped
                            ' before the usual header skip at the next read.
                            oFiR.ReadLine() ' neue Überschriftenzeile überlesen
                        End If
                    Else
                        WriteTss(lMb(3) & " - das alte Format kann nicht verarbeitet werden.")
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If
                Else
                    WriteTss(lMb(3))
                    MessageBox.Show(Base.InsDat(lMs(6), sRefFiNaS, "", "", ""), lMb(0),
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ReadRefFile = False
                    oFiR.Close()
                    Exit Function

                End If
            End If
            sZeile = oFiR.ReadLine
            nr += 1

            Do While Not sZeile Is Nothing
                sZeile = sZeile.TrimStart()

                nr += 1
                ' Every 50 lines the status bar shows progress against the estimate, and DoEvents
                ' keeps the form responsive during long files.
                If nr Mod 50 = 0 Then
                    WriteTss(lMb(33) & nr.ToString("#,##0") & " (=> " & lAnzZei.ToString("#,##0") & ")")
                    Application.DoEvents()
                End If
                If sZeile.Length <> 0 Then
                    ' Any line containing the ¤ character aborts the whole read, not just that
                    ' line.
                    If sZeile.IndexOf("¤") > -1 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(3), sRefFiNaS, "", "", "") & nr + 1,
                                        lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If

                    ' Zerlegen nach Tabs
                    While sZeile.IndexOf("\n ") > -1
                        sZeile = sZeile.Replace("\n ", "\n")
                    End While
                    While sZeile.IndexOf(" \n") > -1
                        sZeile = sZeile.Replace(" \n", "\n")
                    End While
                    ' A line must split into at least two tab-separated fields. Otherwise the read
                    ' aborts with the line number.
                    sZei = sZeile.Split(vbTab)
                    ' Zeile prüfen
                    If sZei.Length < 2 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(5), sRefFiNaS, "", "", "") & nr + 1,
                                        lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If
                    PrepStdTagRef(sZei, nr)
                End If
                sZeile = oFiR.ReadLine
            Loop
            oFiR.Close()
            ' The arrays are cut to the number of entries PrepStdTagRef accepted. With no entries,
            ' they become empty.
            ReDim Preserve boRefUseS(aStdTag.Count - 1)
            ReDim Preserve sRefS(3, aStdTag.Count - 1)

            oFiLog.WriteLine(nr & " Zeilen mit " & aStdTag.Count & " Einträge in Standard Tag Referenzdatei gefunden")
            If aStdTagErr.Count > 0 Then
                oFiLog.WriteLine("  dabei " & aStdTagErr.Count & " fehlerhafte Einträge gefunden")
            End If
        End If

        ' Stammdaten auch hier lesen
        If boStN Then

            ' Stammname lines are fully trimmed, while standard tag lines are trimmed only at the
            ' start.
            lAnzZei = Base.GetLinesOfFile(sRefFiNaStammN) - 1
            ReDim sStammN(lAnzZei - 1)
            ReDim sStammNId(lAnzZei - 1)
            ReDim iUseStammN(lAnzZei - 1)
            iAnzStN = 0
            ' The reference Stammname arrays start with 501 slots, indexes 0 to 500. iAnzStN
            ' counts the filled slots and sets the final trim below.
            iMaxAnzStN = 500
            ReDim sRefStN(iMaxAnzStN)
            ReDim sRefStNId(iMaxAnzStN)
            ReDim boRefStN(iMaxAnzStN)
            ReDim iRefStN(iMaxAnzStN)

            oFiR = Base.FileOpen4Read(sRefFiNaStammN, True)
            oFiLog.WriteLine(vbCrLf & Now & Base.InsDat(lMb(32), "Ref Stammname", "", "", "")) ' wir fangen wieder von vorne an
            nr = -1
            sZeile = oFiR.ReadLine ' erste Überschriftenzeile lesen
            If sZeile.StartsWith("Stammname") Then
                sZeile = oFiR.ReadLine
                nr += 1
            End If
            Do While Not sZeile Is Nothing
                sZeile = sZeile.Trim

                nr += 1
                If nr Mod 50 = 0 Then
                    WriteTss(lMb(33) & nr.ToString("#,##0") & " (=> " & lAnzZei.ToString("#,##0") & ")")
                    Application.DoEvents()
                End If
                If sZeile.Length <> 0 Then
                    If sZeile.IndexOf("¤") > -1 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(3), sRefFiNaStammN, "", "", "") & nr + 1,
                                        lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If

                    ' Zerlegen nach Tabs
                    sZei = sZeile.Split(vbTab)
                    ' Zeile prüfen
                    If sZei.Length < 2 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(5), sRefFiNaStammN, "", "", "") & nr + 1,
                                        lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If
                    PrepStNRef(sZei, nr)
                End If
                sZeile = oFiR.ReadLine
            Loop
            oFiR.Close()
            ' The arrays are trimmed to the iAnzStN entries that PrepStNRef accepted.
            ReDim Preserve sRefStN(iAnzStN - 1)
            ReDim Preserve sRefStNId(iAnzStN - 1)
            ReDim Preserve boRefStN(iAnzStN - 1)
            ReDim Preserve iRefStN(iAnzStN - 1)

            ' The log reports the line count, the valid INDI IDs and, separately, any repeated
            ' IDs.
            oFiLog.WriteLine(nr & " Zeilen mit " & iAnzStN & " gültigen INDI Ids in StammNamen Ref-Datei gefunden")
            If aErrStN.Count > 0 Then
                oFiLog.WriteLine("  zusätzlich " & aErrStN.Count & " mehrfache INDI Ids gefunden")
            End If
        End If
        ' Objects auch hier lesen
        If boStO Then
            lAnzZei = Base.GetLinesOfFile(sRefFiNaObje) - 1
            ' The object arrays are sized from the line count, like the standard tags, and trimmed
            ' to aObje.Count afterwards.
            ReDim sRefO(lAnzZei)
            ReDim boRefUseO(lAnzZei)
            For i = 0 To lAnzZei
                boRefUseO(i) = False
                sRefO(i) = ""
            Next
            oFiR = Base.FileOpen4Read(sRefFiNaObje, True)
            oFiLog.WriteLine(vbCrLf & Now & Base.InsDat(lMb(32), "Ref Obje", "", "", "")) ' wir fangen wieder von vorne an
            nr = -1
            sZeile = oFiR.ReadLine ' erste Überschriftenzeile lesen
            ' The optional header must be exactly INDI, a tab, then FILENAME. Any other first line
            ' is treated as data.
            If sZeile.StartsWith("INDI" & vbTab & "FILENAME") Then
                sZeile = oFiR.ReadLine
                nr += 1
            End If
            Do While Not sZeile Is Nothing
                ' die Zeile bleibt ungetrimmt

                nr += 1
                If nr Mod 50 = 0 Then
                    WriteTss(lMb(33) & nr.ToString("#,##0") & " (=> " & lAnzZei.ToString("#,##0") & ")")
                    Application.DoEvents()
                End If
                If sZeile.Length <> 0 Then
                    If sZeile.IndexOf("¤") > -1 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(3), sRefFiNaObje, "", "", "") & nr + 1,
                                        lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If

                    ' Zerlegen nach Tabs
                    sZei = sZeile.Split(vbTab)
                    ' Zeile prüfen
                    If sZei.Length < 2 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(3), sRefFiNaObje, "", "", "") & nr + 1,
                                        lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ReadRefFile = False
                        oFiR.Close()
                        Exit Function
                    End If
                    ' Each untrimmed row with at least two fields goes to PrepObjeRef together
                    ' with its line counter.
                    PrepObjeRef(sZei, nr)
                End If
                sZeile = oFiR.ReadLine
            Loop
            oFiR.Close()
            ReDim Preserve boRefUseO(aObje.Count - 1)
            ReDim Preserve sRefO(aObje.Count - 1)

            ' The log reports the number of lines and of valid object entries, plus the number of
            ' faulty entries if there are any.
            oFiLog.WriteLine(nr & " Zeilen mit " & aObje.Count & " gültigen INDI Ids in Obje Ref-Datei gefunden")
            If aErrObje.Count > 0 Then
                oFiLog.WriteLine("  dabei " & aErrObje.Count & " fehlerhafte Einträge gefunden")
            End If
        End If

    End Function
#End Region
#End Region

End Class
