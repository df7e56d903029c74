' Keeps the form's settings in an "mmsd" text file and drives the search from them. ReadMmsdData
' reads key=value lines and hands each one to TransData, which sets the matching controls.
' TransMaskMmsdData does the reverse and turns the controls into a fixed array of 11 lines. MskOld
' is a snapshot of the state last loaded or saved, and Check4SaveMmsd compares it with a fresh
' MskNew to find unsaved changes. InitForm, loading and saving all refresh that snapshot. The
' boLoad flag is cleared while the combo box list is changed from code, so the selection handler
' does not load the file again.
Imports System.IO
Imports System.Text

Partial Public Class FrmPrepMaps
    Inherits Form

    '''<summary>
    '''    Name:       PrepMaps.FrmPrepMaps
    '''
    '''    Form (Template GUI) zur Erstellung einer Ortsdatei, die als Grundlage für die Erstellung
    '''    von Mapdateien für Google (Maps), OpenStreetMap (OSM) und Bing genutzt werden kann
    '''</summary>
    ' Klassen-Voreinstellungen:
    Private Const PgmVers As String = "2.0.0"               ' Programmstand -  -  -  -  -  -  -  -  -  -  -  -  -  -  -

    ''' <summary>
    ''' Passed to Base.IsLastSaveOlderThan before a file is read; when that returns True,
    ''' ReadMmsdData writes the file back after loading it, so its header gets the current PgmVers.
    ''' </summary>
    Private Const iDaysSave As Integer = 360                ' Zeitdifferenz Letzte Datei-Speicherung

#Region "Config-Arrays"
    '        Config-Arrays:
#End Region '    Config-Arrays

#Region "Config-Eingabedatei-Arrays"
    '        Config-Eingabedatei-Arrays:
#End Region '    Config-Eingabedatei-Arrays

#Region "Config-Referenz-Arrays"
    '        Config-Referenz-Arrays:
#End Region '    Config-Referenz-Arrays

#Region "Konfigurationsdatei-Arrays"
    ' Konfigurations-Datei array 

#End Region '    Konfigurationsdatei-Arrays

    ''' <summary>
    ''' The checks run in order and only the first failure sets a message: empty path, then a
    ''' missing file, then the folder check. With no message, the status text is cleared, the field
    ''' gets its normal colour and Start is enabled; any failure turns the field pink and disables
    ''' Start.
    ''' </summary>
    Private Sub CheckGedFileExists()
        Dim sMsg As String = ""
        If txtGedDatei.Text.Length = 0 Then
            sMsg = lMb(5)
        ElseIf Not File.Exists(txtGedDatei.Text) Then
            sMsg = lMb(4)
        ElseIf Not IsGedFolderOk() Then
            sMsg = lMb(21)
        End If
        WriteTss(sMsg)
        ' IIf returns Object, so the chosen colour has to be cast back to Color.
        txtGedDatei.BackColor = CType(IIf(sMsg.Length > 0, Color.Pink, SystemColors.Control), Color)
        cmdStart.Enabled = sMsg.Length = 0
    End Sub

    ''' <summary>
    ''' The help file name is sPgmName plus lMb(12). The copy in the ini folder wins over the one in
    ''' the application folder, and if neither exists the status shows the ini path behind a "!".
    ''' </summary>
    Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click
        Dim sFile As String = sPgmName & lMb(12)
        Dim sAppFile As String = sAppDir & "\" & sFile
        Dim sIniFile As String = sIniDir & "\" & sFile
        If File.Exists(sIniFile) Then
            Process.Start(sIniFile)
            Return
        End If
        If File.Exists(sAppFile) Then
            Process.Start(sAppFile)
            Return
        End If
        WriteTss("!" & sIniFile & lMb(13))
    End Sub

    Private Sub CmdHome_Click(sender As Object, e As EventArgs) Handles cmdHome.Click
        Dim sUrl As String = lMb(43)
        ' A failing Process.Start is caught and its message shown in a dialog, so a missing
        ' browser does not end the program.
        Try
            Process.Start(sUrl)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sUrl & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub CmdNeu_Click(sender As Object, e As EventArgs) Handles cmdNeu.Click
        InitForm()
        WriteTss(lMb(20))
    End Sub

    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        MessageBox.Show(Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo, Base.InsDat(lMl(9), "Map", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' Takes the window title after the first "  -  " (two spaces, dash, two spaces). For example,
    ''' "PrepMaps  -  X" gives "X", which is then looked up in aSupAutor. A separator at position 0
    ''' or no separator leaves boSupAutor False, and the checkbox stays hidden.
    ''' </summary>
    Private Sub CheckAutNr2Plac()
        Dim sTitle As String = Text
        Dim iPos As Integer = sTitle.IndexOf("  -  ")
        chkNr2PlacOsm.Visible = False
        boSupAutor = False
        If iPos > 0 Then
            sTitle = sTitle.Substring(iPos + 5)
            boSupAutor = aSupAutor.IndexOf(sTitle) >= 0
        End If
        If boSupAutor Then
            chkNr2PlacOsm.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' boNr2Plac is True only when boSupAutor is set, the database type index is 5 and
    ''' chkNr2PlacOsm is checked.
    ''' </summary>
    Private Sub CheckNr2Plac()
        boNr2Plac = boSupAutor
        boNr2Plac = boNr2Plac AndAlso bDbTyp = 5 AndAlso chkNr2PlacOsm.Checked
    End Sub

    ''' <summary>
    ''' Also sets sRefFiNaP, which StartSearch shows in its message when the file is missing. The
    ''' two parts are joined with no separator, so one of them must supply it.
    ''' </summary>
    Private Function IsRefThere() As Boolean
        sRefFiNaP = txtOfbVerz.Text & sRefNr2Plac
        Dim boThere As Boolean = File.Exists(sRefFiNaP)
        Return boThere
    End Function

    Private Sub ChkOsm_CheckedChanged(sender As Object, e As EventArgs) Handles chkOsm.CheckedChanged
        chkNr2PlacOsm.Enabled = chkOsm.Checked
    End Sub

    ''' <summary>
    ''' Any unsaved changes are offered for saving before the dialog opens. The dialog starts at the
    ''' current file's folder, or at sBaseDir when none is selected.
    ''' </summary>
    Private Sub CmdMmsdLade_Click(sender As Object, e As EventArgs) Handles cmdMmsdLade.Click
        Check4SaveMmsd()
        If cmbMmsdDatei.Text.Length > 0 Then
            fileLade.FileName = cmbMmsdDatei.Text
            fileLade.InitialDirectory = Path.GetDirectoryName(cmbMmsdDatei.Text)
        Else
            fileLade.FileName = ""
            fileLade.InitialDirectory = sBaseDir
        End If
        fileLade.Filter = lFd(2)
        If fileLade.ShowDialog() = DialogResult.OK Then
            ' boLoad is False while the combo box is updated, so its SelectedIndexChanged handler
            ' does not load or prompt; MmsdLade then does the single load.
            boLoad = False
            Add1CmbMmsdDatei(fileLade.FileName)
            boLoad = True
            MmsdLade("B"c)
            Return
        End If
        WriteTss(lMb(3))
    End Sub

    Private Sub MmsdLade(cTyp As Char)
        ' Nothing happens when the selected path is already the loaded one, so picking the same
        ' file again does not reset the form.
        If cmbMmsdDatei.Text.Length > 0 AndAlso sMmsdFileLoaded <> cmbMmsdDatei.Text Then
            WriteTss("")
            InitForm()
            If cTyp = "C" AndAlso sMmsdFileLoaded.Length > 0 Then
                Check4SaveMmsd()
            End If
            ' The path is recorded before reading, so ReadMmsdData can clear it again if the user
            ' refuses the file or it is empty.
            sMmsdFileLoaded = cmbMmsdDatei.Text
            ReadMmsdData(sMmsdFileLoaded)
            ' The snapshot is taken after loading, so the freshly loaded state counts as
            ' unchanged.
            TransMaskMmsdData(MskOld)
        End If
    End Sub

    Public Sub ReadMmsdData(fina As String)
        Dim sLine, sKey, sVal As String
        Dim boOld As Boolean = Base.IsLastSaveOlderThan(iDaysSave, fina)
        Dim boChanged As Boolean = False
        ' Uses the same encoding as WriteMmsdData, so text written by one reads back unchanged in
        ' the other.
        oFiR = New StreamReader(fina, Encoding.Default)
        WriteTss("")
        sLine = oFiR.ReadLine()
        If sLine Is Nothing Then
            MessageBox.Show(Base.InsDat(lMb(52), "mmsd", "", "", ""), Base.InsDat(lMb(51), "mmsd", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            oFiR.Close()
            If sMmsdFileLoaded = fina Then sMmsdFileLoaded = ""
            Return
        End If
        ' The version is the text after the last space of the first line. WriteMmsdData ends that
        ' line with " " & PgmVers, so "// PrepMaps Definition, Version 2.1.0" gives "2.1.0".
        sKey = sLine.Substring(1 + sLine.LastIndexOf(" "))
        sVal = PgmVers
        ' Both strings are right-padded to the same length and compared as strings. For example,
        ' "2.0.0" < "2.1.0", so a file from a newer version asks before loading, with No as the
        ' default button.
        If sKey.Length < sVal.Length Then
            sKey = sKey.PadRight(sVal.Length)
        End If
        If sVal.Length < sKey.Length Then
            sVal = sVal.PadRight(sKey.Length)
        End If
        If sVal < sKey Then
            Dim result As DialogResult = MessageBox.Show(Base.InsDat(lMb(59), cmbMmsdDatei.Text, sKey, "mmsd", ""), Base.InsDat(lMb(53), "mmsd", "", "", ""), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If result = DialogResult.No Then
                oFiR.Close()
                If sMmsdFileLoaded = fina Then sMmsdFileLoaded = ""
                WriteTss(lMb(3))
                Return
            End If
        End If
        Try
            ' The first line is already in sLine and is skipped as a "//" comment. Blank lines and
            ' comment lines are ignored. Keys that TransData does not know fall through its Select
            ' Case without effect.
            Do While sLine IsNot Nothing
                If sLine.Length > 0 AndAlso Not sLine.StartsWith("//") Then
                    sKey = ""
                    sVal = ""
                    Base.SplitNameText(sKey, sVal, sLine, "="c)
                    TransData(sKey, sVal)
                End If
                sLine = oFiR.ReadLine()
            Loop
        Finally
            oFiR.Close()
        End Try
        ' After all values are applied, the validity checks and control colours are recomputed for
        ' the new state.
        CheckGedFileExists()
        CheckOfbOutFolderExists()
        SetDbColors()
        SetGrpColors()
        SetLng_Maps()
        If boOld OrElse boChanged Then
            WriteMmsdData(fina)
        End If
        WriteTss(Base.InsDat(lMb(54), "mmsd", "", "", ""))
    End Sub

    Private Sub CmbMmsdDatei_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMmsdDatei.SelectedIndexChanged
        ' The item is read before Add1CmbMmsdDatei changes the list. Moving a lower item to the
        ' top sets SelectedIndex to 0, which raises this event again.
        Dim sItem As String = CStr(cmbMmsdDatei.SelectedItem)
        Dim boMove As Boolean = cmbMmsdDatei.SelectedIndex > 0
        If boLoad Then
            Check4SaveMmsd()
        End If
        If boMove Then
            Add1CmbMmsdDatei(sItem)
        End If
        If boLoad Then
            InitForm()
            MmsdLade("C"c)
        End If
    End Sub

    Private Sub Add1CmbMmsdDatei(sTxt As String)
        If File.Exists(sTxt) Then
            If cmbMmsdDatei.Items.Count = 0 Then
                cmbMmsdDatei.Items.Add(sTxt)
            Else
                ' Walks backwards so that RemoveAt does not shift entries still to be checked.
                ' Every copy of the path is removed before it is inserted at the top, so the list
                ' holds it only once.
                For i As Integer = cmbMmsdDatei.Items.Count - 1 To 0 Step -1
                    If cmbMmsdDatei.Items(i) = sTxt Then
                        cmbMmsdDatei.Items.RemoveAt(i)
                    End If
                Next
                cmbMmsdDatei.Items.Insert(0, sTxt)
            End If
            cmbMmsdDatei.SelectedIndex = 0
        End If
    End Sub

    Private Sub CmdMmsdSpeicher_Click(sender As Object, e As EventArgs) Handles cmdMmsdSpeicher.Click
        MmsdSpeicher()
    End Sub

    Public Sub MmsdSpeicher()
        ' Kept so the previous path can be restored when writing fails.
        Dim sOldFile As String = sMmsdFileLoaded
        WriteTss("")
        If sMmsdFileLoaded.Length > 0 Then
            fileSave.FileName = sMmsdFileLoaded
            fileSave.InitialDirectory = Path.GetDirectoryName(sMmsdFileLoaded)
        Else
            fileSave.FileName = ""
            fileSave.InitialDirectory = sBaseDir
        End If
        fileSave.Filter = lFd(2)
        Try
            If fileSave.ShowDialog() = DialogResult.OK Then
                ' When Base.CheckPgmFolder returns True, nothing is written and the status names
                ' the chosen folder.
                If Base.CheckPgmFolder(fileSave.FileName, sAppDir, lMb(57), lMb(45)) Then
                    WriteTss(Base.InsDat(lMb(58), Path.GetDirectoryName(fileSave.FileName), "", "", ""))
                    WriteTss(lMb(3))
                    Return
                End If
                ' Set before writing, so the file's header is built for the new path; it is reset
                ' if WriteMmsdData reports failure.
                sMmsdFileLoaded = fileSave.FileName
                If Not WriteMmsdData(fileSave.FileName) Then
                    sMmsdFileLoaded = sOldFile
                    Return
                End If
                ' Saving makes the current state the new baseline for Check4SaveMmsd.
                TransMaskMmsdData(MskOld)
                boLoad = False
                ' The combo box is only changed when the file was saved under a new path; boLoad
                ' is cleared so that change does not trigger a reload.
                If sOldFile <> sMmsdFileLoaded Then
                    Add1CmbMmsdDatei(fileSave.FileName)
                End If
                boLoad = True
            Else
                WriteTss(lMb(3))
            End If
        Catch ex As Exception
            WriteTss(lMb(56))
            MessageBox.Show(Base.InsDat(lMb(1), "MmsdSpeicher", "WriteMmsdData", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>Returns False when the file could not be written; the error has been shown then.</summary>
    Public Function WriteMmsdData(fina As String) As Boolean
        ' MskNew is rebuilt first, so the file holds the controls as they are now. It is written
        ' after three "//" header lines, and ReadMmsdData skips those lines.
        TransMaskMmsdData(MskNew)
        Try
            Using oFiW As New StreamWriter(fina, False, Encoding.Default)
                oFiW.WriteLine("// PrepMaps Definition, Version " & PgmVers)
                ' Text.IndexOf("-  ") plus 2 points at the space after the dash. For "PrepMaps  -
                ' X" that is index 12, which gives " X".
                oFiW.WriteLine("// " & lMb(27) & Text.Substring(2 + Text.IndexOf("-  ")))
                oFiW.WriteLine("// " & Base.InsDat(lMb(37), sPgmName, "", "", ""))
                For bI As Byte = 0 To CByte(MskNew.Length - 1)
                    oFiW.WriteLine(MskNew(bI))
                Next
            End Using
            WriteTss(lMb(55))
            Return True
        Catch ex As Exception
            WriteTss(lMb(56))
            MessageBox.Show(Base.InsDat(lMb(1), "WriteMmsdData", "StreamWriter", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        End Try
    End Function

    Public Sub Check4SaveMmsd()
        Dim bI As Byte
        Dim boDiff As Boolean = False
        TransMaskMmsdData(MskNew)
        ' Arrays of different length count as changed, and so does the first differing line.
        If MskOld.Length = MskNew.Length Then
            For bI = 0 To CByte(MskOld.Length - 1)
                If MskOld(bI) <> MskNew(bI) Then
                    boDiff = True
                    Exit For
                End If
            Next
        Else
            boDiff = True
        End If
        If boDiff Then
            Dim result As DialogResult = MessageBox.Show(Base.InsDat(lMb(46), "mmsd", "", "", ""), lMb(45) & " mmsd-" & lMb(44), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' After a successful save MmsdSpeicher refreshes MskOld; if that dialog is
                ' cancelled, MskOld is unchanged and the same prompt can appear again later.
                MmsdSpeicher()
                Return
            End If
            ' Declining adopts the current state as the baseline. Clone gives MskOld its own
            ' array, so later rebuilds of MskNew do not change it.
            MskOld = CType(MskNew.Clone(), String())
        End If
    End Sub

    Private Sub TransData(t As String, u As String)
        Dim sArr() As String
        Dim i As Integer
        Select Case t
            ' Fills the text box and lets GedFileInit process it. TransMaskMmsdData writes this
            ' key back from sGedFile, not from the text box.
            Case "GedFile"
                txtGedDatei.Text = u
                GedFileInit()
            Case "SuchOpt"
                ' The first two digits are the two radio buttons and the last two the two
                ' checkboxes. If either pair is "00" it becomes "10", so one radio button and
                ' chkVorf are set. For example, "" becomes "0000", then "1010".
                u = u.PadRight(4, "0"c)
                If u.StartsWith("00") Then
                    u = "10" & u.Substring(2)
                End If
                If u.EndsWith("00") Then
                    u = u.Substring(0, 2) & "10"
                End If
                rdbIndi.Checked = ("1" = u(0))
                rdbGroup.Checked = ("1" = u(1))
                chkVorf.Checked = ("1" = u(2))
                chkNachk.Checked = ("1" = u(3))
            Case "SuchTxt"
                ' The three extra separators make sure indexes 0 to 3 exist. For example, "Meier"
                ' becomes "Meier¤¤¤", which gives "Meier" and three empty fields; extra fields are
                ' ignored.
                sArr = (u & "¤¤¤").Split("¤"c)
                txtIndi.Text = sArr(0)
                txtGov.Text = sArr(1)
                txtPlac.Text = sArr(2)
                txtDate.Text = sArr(3)
            Case "TsvOpt"
                ' Same rule as SuchOpt over six digits: an empty OSM/Google pair and an empty
                ' DE/EN language pair each default to their first option. For example, "" becomes
                ' "100010".
                u = u.PadRight(6, "0"c)
                If u.StartsWith("00") Then
                    u = "10" & u.Substring(2)
                End If
                If u.EndsWith("00") Then
                    u = u.Substring(0, 4) & "10"
                End If
                chkOsm.Checked = ("1" = u(0))
                chkGom.Checked = ("1" = u(1))
                chkLinkName.Checked = ("1" = u(2))
                chkLinkOrt.Checked = ("1" = u(3))
                chkLngTsvDe.Checked = ("1" = u(4))
                chkLngTsvEn.Checked = ("1" = u(5))
            Case "TsvTxt"
                txtLinkOfb.Text = u
            Case "TsvNud"
                ' A value that does not convert, or that the control rejects, falls back to 10.
                Try
                    nudListPers.Value = CInt(u)
                Catch ex As Exception
                    nudListPers.Value = 10
                End Try
            ' "TngOpt" is read like "DbOpt". A first field that is not exactly one character
            ' becomes "0", so "12¤a¤b¤c" selects index 0. The index is also capped at bAnzDb, and
            ' bDbTyp mirrors the resulting selection.
            Case "DbOpt", "TngOpt"
                sArr = (u & "¤¤¤").Split("¤"c)
                sArr(0) = CStr(IIf(sArr(0).Length = 1, sArr(0), "0"))
                cmbDb.SelectedIndex = Math.Min(CInt(bAnzDb), CInt(sArr(0)))
                bDbTyp = CByte(cmbDb.SelectedIndex)
                txtStbKenn.Text = sArr(1)
                txtLinkUrl.Text = sArr(2)
                txtOfbVerz.Text = sArr(3)
            Case "LogOpt"
                u = u.PadRight(4, "0"c)
                chkLogMap.Checked = ("1" = u(0))
                chkLogLaLo.Checked = ("1" = u(1))
                chkSupBase.Checked = ("1" = u(2))
                chkLogOfb.Checked = ("1" = u(3))
            Case "OthOpt"
                ' One separator is appended so sArr(1) always exists; the flag part is padded to
                ' three digits.
                sArr = (u & "¤").Split("¤"c)
                u = sArr(0).PadRight(3, "0"c)
                chkBapm.Checked = ("1" = u(0))
                chkSupP.Checked = ("1" = u(1))
                chkAddResi.Checked = ("1" = u(2))
                txtSupP.Text = sArr(1)
            Case "DbTested"
                ' Appending six zeros means that positions missing from a short value read as not
                ' tested; one flag is read for each index 0 to bAnzDb.
                u &= "000000"
                For i = 0 To bAnzDb
                    boDbTested(i) = ("1" = u(i))
                Next
            Case "SpecOpt"
                u = u.PadRight(1, "0"c)
                chkNr2PlacOsm.Checked = ("1" = u(0))
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors TransData key by key in a fixed order, using indexes 0 to 10, so Arr must have at
    ''' least 11 elements. Check4SaveMmsd relies on this fixed order when it compares snapshots line
    ''' by line.
    ''' </summary>
    Public Sub TransMaskMmsdData(ByRef Arr() As String)
        Arr(0) = "GedFile=" & sGedFile
        Arr(1) = "DbOpt=" & CStr(cmbDb.SelectedIndex) & "¤" & txtStbKenn.Text & "¤" & txtLinkUrl.Text & "¤" & txtOfbVerz.Text
        Arr(2) = "SuchOpt=" & IIf(rdbIndi.Checked, "1", "0") & IIf(rdbGroup.Checked, "1", "0") & IIf(chkVorf.Checked, "1", "0") & IIf(chkNachk.Checked, "1", "0")
        Arr(3) = "SuchTxt=" & txtIndi.Text & "¤" & txtGov.Text & "¤" & txtPlac.Text & "¤" & txtDate.Text
        Arr(4) = "TsvOpt=" & IIf(chkOsm.Checked, "1", "0") & IIf(chkGom.Checked, "1", "0") & IIf(chkLinkName.Checked, "1", "0") & IIf(chkLinkOrt.Checked, "1", "0") & IIf(chkLngTsvDe.Checked, "1", "0") & IIf(chkLngTsvEn.Checked, "1", "0")
        Arr(5) = "TsvTxt=" & txtLinkOfb.Text
        Arr(6) = "TsvNud=" & CStr(nudListPers.Value)
        Arr(7) = "LogOpt=" & IIf(chkLogMap.Checked, "1", "0") & IIf(chkLogLaLo.Checked, "1", "0") & IIf(chkSupBase.Checked, "1", "0") & IIf(chkLogOfb.Checked, "1", "0")
        ' txtSupP is stored in lower case, so that field reads back in lower case after a save and
        ' reload.
        Arr(8) = "OthOpt=" & IIf(chkBapm.Checked, "1", "0") & IIf(chkSupP.Checked, "1", "0") & IIf(chkAddResi.Checked, "1", "0") & "¤" & txtSupP.Text.ToLower()
        Arr(9) = "DbTested="
        For i As Integer = 0 To bAnzDb
            Arr(9) &= IIf(CBool(boDbTested(i)), "1", "0")
        Next
        Arr(10) = "SpecOpt=" & IIf(chkNr2PlacOsm.Checked, "1", "0")
    End Sub

    ''' <summary>
    ''' Defaults go through TransData, so they are normalised by the same rules as file values.
    ''' Clearing sMmsdFileLoaded and taking the MskOld snapshot last makes a blank form count as
    ''' unchanged and not loaded.
    ''' </summary>
    Private Sub InitForm()
        TransData("GedFile", "")
        TransData("DbTested", "")
        TransData("DbOpt", "0¤¤")
        TransData("SuchOpt", "1010")
        TransData("SuchTxt", "¤¤¤")
        TransData("TsvOpt", "100010")
        TransData("TsvTxt", "")
        TransData("SpecOpt", "1")
        nudListPers.Value = 10
        TransData("LogOpt", "0")
        TransData("OthOpt", "0¤")
        sMmsdFileLoaded = ""
        TransMaskMmsdData(MskOld)
        SetDbColors()
        SetFieldColor()
        SetGrpColors()
    End Sub

    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        StartSearch()
    End Sub

    Private Sub StartSearch()
        WriteTss("")
        ' CheckNr2Plac must run before the reference file test, because it decides whether that
        ' file is needed at all.
        CheckOfbOutFolderExists()
        CheckNr2Plac()
        If boNr2Plac AndAlso Not IsRefThere() Then
            WriteTss(Base.InsDat(lMb(7), sRefFiNaP, "", "", ""))
            Return
        End If
        If IsReady4Start() Then
            InitStart()
            ' The GEDCOM file is handled by Base.CheckAndConvert2Utf8N before its header is read,
            ' and the result is kept in boUtf8. A True result from ReadHeaderData stops processing
            ' with an error dialog.
            boUtf8 = Base.CheckAndConvert2Utf8N(sGedFile, False)
            If ReadHeaderData() Then
                MessageBox.Show(lMs(20), lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Else
                ReadAndProcess()
            End If
        Else
            If boQuiet Then
                boQuiet = False
            End If
            WriteTss(lMb(15))
        End If
    End Sub

End Class
