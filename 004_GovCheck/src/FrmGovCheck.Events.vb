' Runs the form's events: it restores saved settings at startup, switches between check modes,
' picks a tsv file, steps through its lines and collects the chosen GOV results into a new tsv
' file. The mode sits in bTyp, which the radio buttons set and which InitTsvFile, CmdCopy_Click,
' ProcTsvLine and the browser buttons read (1 for identifiers, 2, 3 and 4 for the Abg, position
' and place files). Settings are one line of ¤-separated fields: TransIniData reads it at load and
' WriteIniFile writes it on close, so both must keep the same field order. iAktTsv counts the tsv
' lines already shown, out of iAnzTsv, so column data for the current line is sDatTsv(column,
' iAktTsv - 1). Picked results go into lstTsvN and aGovIdN, counted by iAnzTsvN, and AutoSave
' writes them out.
Imports System.IO

Partial Public Class FrmGovCheck
    Inherits Form

    ''' <summary>
    ''' The order of steps matters: directories come first, then the language texts (GetLngData)
    ''' that every later lMl, lMs or lMb call reads, then the base settings that fill sGedFile.
    ''' InitFormData sets defaults before TransIniData puts the saved values over them.
    ''' </summary>
    Private Sub FrmGovCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sGedFile As String
        sGedFile = ""

        ' Sets ProjectAppDir and ProjectLngDir, which DefineDirs_Lng needs to find the settings
        ' and language folders.
        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' The program folder without the exe name, for example "C:\Prog\GovCheck" (also under Mono).
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        ' The user folder gets one of two subfolders, depending on whether OFB.exe sits next to
        ' the program. The same test picks the licence file further down.
        sUsrDir &= IIf(File.Exists(sAppDir & "\OFB.exe"), "\OFB", "\GedcomSerPro")

        Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "g"c)
        sIniFile = sIniDir & sIniFiNa
        GetLngData(True)

        Base.GetBaseSettingMap(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, 0, sGedFile)

        ' The title shows the GEDCOM file from the base settings, or a language text when none is
        ' set.
        Me.Text &= "  -  " & IIf(sGedFile = "", lMl(11), sGedFile)
        lblVersion.Text = "Version:   2.0.0"

        sTsvFileO = "": sTsvFileN = "": sFiLog = "" : sTsvFileN1 = "": sFiLog1 = ""

        iAnzTsvN = 0
        lblAnzAus.Text = iAnzTsvN & lMs(30) : lblAnzAusN.Text = iAnzTsvN & lMs(30)
        boManu = False
        InitFormData()

        ' Get1LineIniFile gets the user ini path and a second path in the program folder. The
        ' single settings line it returns is spread over the controls.
        TransIniData(Base.Get1LineIniFile(sIniFile, sAppDir & sIniFiNa, False))

        sLicInfo = Base.GetLicInfo(sIniDir & IIf(File.Exists(sAppDir & "\OFB.exe"), "\ofb.lic", "\gsp.lic"), lMl(7), lMl(8))
        ToolTip1.SetToolTip(Me.cmdInfo, Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo)

        ' InitTsvFile enables cmdStart once the tsv names are derived, and the status line is
        ' cleared in that case.
        If cmdStart.Enabled Then
            WriteTss("")
        Else
            WriteTss(lMb(20))
        End If
    End Sub
    ''' <summary>
    ''' Field 0 holds the header and version written by WriteIniFile and is not read. An empty
    ''' string falls back to InitFormData.
    ''' </summary>
    Private Sub TransIniData(sTxt As String)
        If sTxt.Length = 0 Then InitFormData() : Exit Sub

        ' The nine extra separators make sure indexes 1 to 7 exist even for a short or old line.
        ' For example, "¤¤¤¤¤" grows to 15 empty fields.
        Dim asPar() As String = (sTxt & "¤¤¤¤¤¤¤¤¤").Split(CChar("¤"))

        ' Appending ";;" gives three path entries even when fewer are stored.
        Dim ast() As String = (asPar(1) & ";;").Split(CChar(";"))
        txtTsvDateiAbg.Text = ast(0)
        txtTsvDateiPos.Text = ast(1)
        txtTsvDateiOrt.Text = ast(2)

        ' Each flag field is padded with "0" to five characters. For example, "101" becomes
        ' "10100": AllNames on, LaLoLike off, LaLoTrim0 on, NextLine and KoordKomma off.
        Dim sA As String = asPar(2).PadRight(5, "0"c)
        chkAllNames.Checked = "1" = sA.Chars(0)
        chkLaLoLike.Checked = "1" = sA.Chars(1)
        chkLaLoTrim0.Checked = "1" = sA.Chars(2)
        chkNextLine.Checked = "1" = sA.Chars(3)
        chkKoordKomma.Checked = "1" = sA.Chars(4)

        txtKen.Text = asPar(3)
        ' An empty mode field becomes "10", padded to "10000", which checks only rdbAbg.
        If asPar(4) = "" Then asPar(4) = "10"
        sA = asPar(4).PadRight(5, "0"c)
        rdbAbg.Checked = "1" = sA.Chars(0)
        rdbKen.Checked = "1" = sA.Chars(1)
        rdbPos.Checked = "1" = sA.Chars(2)
        rdbOrt.Checked = "1" = sA.Chars(3)
        chkTsv.Checked = "1" = sA.Chars(4)

        ast = (asPar(5) & ";;").Split(CChar(";"))
        txtPosLati.Text = ast(0)
        txtPosLong.Text = ast(1)
        ' An empty number becomes 0. A non-numeric text makes CDec throw, and the value must lie
        ' within the NumericUpDown's range.
        nudPos.Value = CDec(IIf(ast(2) = "", "0", ast(2)))
        txtOrt.Text = asPar(6)
        nudSaveCnt.Value = CDec(IIf(asPar(7) = "", "0", asPar(7)))
        ' Called last so that the output names come from the paths just loaded and from the
        ' current bTyp.
        InitTsvFile()
    End Sub
    ''' <summary>
    ''' If the file cannot be opened, a message is shown and the settings are not saved. The fields
    ''' are written in the order TransIniData reads them back.
    ''' </summary>
    Private Sub WriteIniFile()
        Dim stw As StreamWriter
        Try
            stw = New StreamWriter(sIniFile, False, System.Text.Encoding.Default)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "WriteIniFile", "New Streamwriter", "", "") & vbNewLine & ex.Message & vbNewLine & lMb(8), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        stw.WriteLine(lMb(18) & "2.0.0¤" &
                txtTsvDateiAbg.Text & ";" & txtTsvDateiPos.Text & ";" & txtTsvDateiOrt.Text & "¤" &
                IIf(chkAllNames.Checked, "1", "0") & IIf(chkLaLoLike.Checked, "1", "0") & IIf(chkLaLoTrim0.Checked, "1", "0") & IIf(chkNextLine.Checked, "1", "0") & IIf(chkKoordKomma.Checked, "1", "0") & "¤" &
                txtKen.Text & "¤" &
                IIf(rdbAbg.Checked, "1", "0") & IIf(rdbKen.Checked, "1", "0") & IIf(rdbPos.Checked, "1", "0") & IIf(rdbOrt.Checked, "1", "0") & IIf(chkTsv.Checked, "1", "0") & "¤" &
                txtPosLati.Text & ";" & txtPosLong.Text & ";" & nudPos.Text & "¤" &
                txtOrt.Text & "¤" & nudSaveCnt.Text)

        stw.Close()
    End Sub
    ''' <summary>
    ''' Resets the form to defaults and empties the result lists and counts.
    ''' </summary>
    Private Sub InitFormData()
        ' The string is non-empty, so TransIniData does not call back here. All its fields are
        ' empty, which applies the defaults and runs InitTsvFile.
        TransIniData("¤¤¤¤¤")
        lblTsvFileAbg.Text = "" : lblTsvFilePos.Text = "" : lblTsvFileOrt.Text = "" : lblGovErr.Text = ""
        lstAus.Items.Clear() : lstTsvN.Items.Clear()
        iAnzTsvN = 0
        lblAnzAus.Text = iAnzTsvN & lMs(30) : lblAnzAusN.Text = iAnzTsvN & lMs(30)
        chkAllNames.Checked = False
        ' Setting False and then True raises CheckedChanged at least once, even if rdbKen was
        ' already checked. RdbKen_CheckedChanged therefore always sets bTyp = 1 and runs
        ' PrepAnalyse.
        rdbKen.Checked = False : rdbKen.Checked = True
        lblTsvDat.Text = ""
        SetFieldColor()
    End Sub
    ''' <summary>
    ''' Derives the output, log and backup names from the tsv path of the current mode. In mode 1,
    ''' sTsvFileO keeps its previous value.
    ''' </summary>
    Private Sub InitTsvFile()
        Select Case bTyp
            Case 2 : sTsvFileO = txtTsvDateiAbg.Text
            Case 3 : sTsvFileO = txtTsvDateiPos.Text
            Case 4 : sTsvFileO = txtTsvDateiOrt.Text
        End Select
        ' ".TSV" matches too. For example "d:\a\Orte.TSV" gives "Orte_new.tsv",
        ' log "Orte_new.log" and backup "Orte_new-1.tsv".
        sTsvFileN = Regex.Replace(sTsvFileO, "\.tsv", "_new.tsv", RegexOptions.IgnoreCase)
        Select Case bTyp
            Case 2 : lblTsvFileAbg.Text = sTsvFileN
            ' Without the file option, position and place mode write to a fixed file name in the
            ' folder of their tsv file.
            Case 3 : If chkTsv.Checked = False Then sTsvFileN = GetTsvPath(txtTsvDateiPos.Text) & "GovCheck-Pos_new.tsv"
                lblTsvFilePos.Text = sTsvFileN
            Case 4 : If chkTsv.Checked = False Then sTsvFileN = GetTsvPath(txtTsvDateiOrt.Text) & "GovCheck-Ort_new.tsv"
                lblTsvFileOrt.Text = sTsvFileN
        End Select
        ' The Replace calls match ".tsv" in lower case, which both the regex result and the fixed
        ' names use.
        sFiLog = sTsvFileN.Replace(".tsv", ".log")
        ' The "-1" name is the single backup that AutoSave keeps. For example,
        ' "d:\a\GovCheck-Pos_new.tsv" gives "d:\a\GovCheck-Pos_new-1.tsv".
        sTsvFileN1 = sTsvFileN.Replace("_new.", "_new-1.")
        sFiLog1 = sTsvFileN1.Replace(".tsv", ".log")
        cmdStart.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns the folder of sFile with a trailing "\". For example, "d:\a\Pos.tsv" gives "d:\a\".
    ''' </summary>
    Private Function GetTsvPath(sFile As String) As String
        GetTsvPath = ""
        ' An empty path falls back to C:\_GovCheck\, which is created if it does not exist (under
        ' Linux as "C:/_GovCheck/", where the writers' "\" paths lead).
        If sFile.Length > 0 Then GetTsvPath = Path.GetDirectoryName(sFile) & "\"
        If GetTsvPath.Length = 0 Then
            GetTsvPath = "C:\_GovCheck\"
            If Directory.Exists(GetTsvPath) = False Then Directory.CreateDirectory(GetTsvPath.Replace("\"c, Path.DirectorySeparatorChar))
        End If
    End Function
    ''' <summary>
    ''' If result lines have been collected, the user is asked first. Answering Yes keeps the form
    ''' open on the fourth tab. Otherwise the settings are saved and End stops the whole process.
    ''' </summary>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim antw As DialogResult
        Dim boClose As Boolean = True
        If iAnzTsvN > 0 Then
            antw = MessageBox.Show(lMs(27), lMs(26), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If antw = DialogResult.Yes Then boClose = False : TabMain.SelectTab(3)
        End If

        If boClose Then WriteIniFile() : Me.Close() : End
    End Sub
    Private Sub CmdEditLog_Click(sender As Object, e As EventArgs) Handles cmdEditLog.Click
        WriteTss("")
        ' The log and both tsv files are opened with the same editor setting, sLogTxtEdit.
        Base.EditFile(sFiLog, sLogTxtEdit, lMb(2), lMb(1) & vbNewLine)
    End Sub
    Private Sub CmdEditTsvO_Click(sender As Object, e As EventArgs) Handles cmdEditTsvAbgO.Click, cmdEditTsvOrtO.Click, cmdEditTsvPosO.Click
        WriteTss("")
        Base.EditFile(sTsvFileO, sLogTxtEdit, lMb(2), lMb(1) & vbNewLine)
    End Sub
    Private Sub CmdEditTsvN_Click(sender As Object, e As EventArgs) Handles cmdEditTsvAbgN.Click, cmdEditTsvOrtN.Click, cmdEditTsvPosN.Click
        WriteTss("")
        Base.EditFile(sTsvFileN, sLogTxtEdit, lMb(2), lMb(1) & vbNewLine)
    End Sub

    ''' <summary>
    ''' Opens the help PDF. A copy in the settings folder comes before the one in the program
    ''' folder, and if neither exists the status line names the expected path.
    ''' </summary>
    Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click
        Dim sPdfDatei As String = sPgmName & lMb(12)
        Dim sPrgPdfFile As String = sAppDir & "\" & sPdfDatei
        Dim sIniPdfFile As String = sIniDir & "\" & sPdfDatei
        Dim sPdfFile As String = ""

        WriteTss("")

        If File.Exists(sIniPdfFile) Then sPdfFile = sIniPdfFile : Process.Start(sPdfFile) : Exit Sub
        If File.Exists(sPrgPdfFile) Then sPdfFile = sPrgPdfFile : Process.Start(sPdfFile) : Exit Sub

        WriteTss("!" & sIniPdfFile & lMb(13))
    End Sub
    ''' <summary>
    ''' Opens the project home page in the default browser and shows any launch error in a message
    ''' box.
    ''' </summary>
    Private Sub CmdHome_Click(sender As Object, e As EventArgs) Handles cmdHome.Click
        Dim sHomeSite As String = "https://ofb.example/" & lMb(27)

        Try
            Process.Start(sHomeSite)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sHomeSite & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click
        MessageBox.Show(Base.InsDat(lMl(10), sAppDir, sIniDir, "", "") & sLicInfo, Base.InsDat(lMl(9), "GSP", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' aGovId must stay parallel to the items of lstAus, because the selected index picks the GOV
    ''' id that goes into the address.
    ''' </summary>
    Private Sub CmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Dim sOpenSite As String

        WriteTss("")
        If lstAus.SelectedIndex > -1 Then
            sOpenSite = "https://gov.genealogy.net/item/show/" & aGovId(lstAus.SelectedIndex)

            Try
                Process.Start(sOpenSite)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sOpenSite & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub CmdDist_Click(sender As Object, e As EventArgs) Handles cmdDist.Click
        Dim sOpenSite As String

        WriteTss("")
        If lstAus.SelectedIndex > -1 Then
            sOpenSite = "https://gov.genealogy.net/search/distanceSearch/" & aGovId(lstAus.SelectedIndex)

            Try
                Process.Start(sOpenSite)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sOpenSite & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Looks up the selected result by name from aGovName, which is indexed like lstAus.
    ''' </summary>
    Private Sub CmdOrtName_Click(sender As Object, e As EventArgs) Handles cmdOrtName.Click
        Dim sOpenSite As String

        WriteTss("")
        If lstAus.SelectedIndex > -1 Then
            sOpenSite = "https://gov.genealogy.net/search/name?name=" & aGovName(lstAus.SelectedIndex)

            Try
                Process.Start(sOpenSite)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sOpenSite & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds one output line from the current tsv line and the selected result. Position mode puts
    ''' the original name and both coordinates (through TransKomma) in front, and place mode puts
    ''' only the name.
    ''' </summary>
    Private Sub CmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        Dim sTmp As String = ""
        WriteTss("")
        lblAutoSave.Visible = False
        If lstAus.SelectedIndex > -1 Then
            Select Case bTyp
                Case 3 : sTmp &= sDatTsv(0, iAktTsv - 1) & vbTab & TransKomma(sDatTsv(1, iAktTsv - 1)) & vbTab & TransKomma(sDatTsv(2, iAktTsv - 1))
                Case 4 : sTmp &= sDatTsv(0, iAktTsv - 1)
            End Select

            ' Tabs are replaced by sTz for display. The GOV id taken from sLstAus column 1 is
            ' stored in aGovIdN at the same position.
            lstTsvN.Items.Add((sTmp & aOutN(lstAus.SelectedIndex)).ToString.Replace(vbTab, sTz))
            aGovIdN.Add(sLstAus(1, lstAus.SelectedIndex))

            iAnzTsvN += 1 : lblAnzAus.Text = iAnzTsvN & lMs(30) : lblAnzAusN.Text = iAnzTsvN & lMs(30)
            Application.DoEvents()
        End If
        ' The save test runs whether or not a line was added. With a count of 5, saves happen at
        ' 5, 10, 15 and so on, and 0 turns auto-save off.
        If nudSaveCnt.Value > 0 AndAlso iAnzTsvN Mod nudSaveCnt.Value = 0 Then AutoSave()
        ' With NextLine checked, a pick moves straight on to the next tsv line.
        If chkNextLine.Checked AndAlso lstAus.SelectedIndex > -1 Then NextTsvLine()
    End Sub

    Private Sub CmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        WriteTss("")
        NextTsvLine()
    End Sub
    Private Sub CmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        WriteTss("")
        iAktTsv = Math.Max(0, iAktTsv - 2) : cmdPrev.Enabled = iAktTsv > 1
        NextTsvLine()
    End Sub
    ''' <summary>
    ''' The old backup is deleted, the current output is copied to the backup name and removed, and
    ''' then WriteTsvN writes it again. One earlier version is kept.
    ''' </summary>
    Private Sub AutoSave()
        If File.Exists(sTsvFileN1) Then File.Delete(sTsvFileN1)
        If File.Exists(sTsvFileN) Then File.Copy(sTsvFileN, sTsvFileN1) : File.Delete(sTsvFileN)
        WriteTsvN()

        lblAutoSave.Visible = True
        Select Case bTyp
            Case 3 : cmdEditTsvPosN.Enabled = True
            Case 4 : cmdEditTsvOrtN.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' boNoFound is cleared before each step, so only the search for that line can keep the loop
    ''' going. Lines without hits are skipped until one has hits or iAktTsv passes iAnzTsv.
    ''' </summary>
    Private Sub NextTsvLine()
        Do
            If iAnzTsv < iAktTsv Then Exit Do
            boNoFound = False
            ProcTsvLine()
        Loop While boNoFound
    End Sub
    ''' <summary>
    ''' While lines remain, moves to the next one and starts the search for the mode. After the last
    ''' line it saves, reports that every line is done and shows the fourth tab.
    ''' </summary>
    Private Sub ProcTsvLine()
        If iAnzTsv > iAktTsv Then
            iAktTsv += 1 : cmdPrev.Enabled = iAktTsv > 1
            Select Case bTyp
                Case 3 : GetGovPosition(iAktTsv)
                ' Place mode searches with a name built from the first column of the line.
                Case 4 : GetGovOrte(Build1Ort(sDatTsv(0, iAktTsv - 1)), iAktTsv)
            End Select
            Exit Sub
        End If
        AutoSave() : WriteTss("Alle Zeilen der tsv-Datei verarbeitet") : TabMain.SelectTab(3)
    End Sub
    ''' <summary>
    ''' Takes a GOV id from the clipboard (texts over 20 characters are rejected) and selects the
    ''' matching result. If the id is not among the results and the file option is on, a dialog
    ''' shows the current line next to the GOV data for that id.
    ''' </summary>
    Private Sub CmdClipb_Click(sender As Object, e As EventArgs) Handles cmdClipb.Click
        Dim sGovSuch As String
        Dim iCnt As Integer
        WriteTss("") : lstAus.ClearSelected()
        If Clipboard.ContainsText Then
            sGovSuch = Clipboard.GetText()
            If sGovSuch.Length > 20 Then WriteTss("!Inhalt Clipboard > 20 Zeichen -> wird verworfen.") : Exit Sub
            iCnt = aGovId.IndexOf(sGovSuch)
            If iCnt > -1 Then lstAus.SetSelected(iCnt, True) : Exit Sub
            WriteTss("Nicht gefunden: " & sGovSuch)
            If chkTsv.Checked Then
                boSave2Log = False
                frmGovNachricht.Text = "GOV Nachrichten - Nicht gefunden: " & sGovSuch
                ' This keeps only the columns that sHeadN adds after sHead and its separator. For
                ' example, sHead "a<tab>b" and sHeadN "a<tab>b<tab>c<tab>d" give "c<tab>d".
                frmGovNachricht.lblHead1.Text = sHead.Replace(vbTab, sTz) : frmGovNachricht.lblHead2.Text = sHeadN.Substring(1 + sHead.Length).Replace(vbTab, sTz)
                frmGovNachricht.lblDat1.Text = BuildTsvLine(iAktTsv - 1).Replace(", ", sTz)
                sGovDat = GetGovPosName(sGovSuch)
                frmGovNachricht.lblDat2.Text = sGovSuch & Join(sGovDat, "¤").Replace("¤", sTz)
                frmGovNachricht.ShowDialog()
                ' boSave2Log is cleared before the dialog opens. Only if it is True afterwards are
                ' four lines (title, both data lines and a blank) added to aGovMsg.
                If boSave2Log Then
                    aGovMsg.Add("Nicht gefunden: " & sGovSuch)
                    aGovMsg.Add(frmGovNachricht.lblDat1.Text)
                    aGovMsg.Add(frmGovNachricht.lblDat2.Text)
                    aGovMsg.Add("")
                End If
            End If
        Else
            WriteTss("Clipboard ist leer")
        End If
    End Sub
    ''' <summary>
    ''' Works only in position mode with a line shown. It passes latitude (column 1) and longitude
    ''' (column 2) of the current line unchanged, at zoom 14.
    ''' </summary>
    Private Sub CmdOsm_Click(sender As Object, e As EventArgs) Handles cmdOsm.Click
        Dim sOpenSite As String

        WriteTss("")
        If bTyp = 3 AndAlso lblTsvDat.Text.Length > 0 Then
            sOpenSite = "https://www.openstreetmap.org/?mlat=" & sDatTsv(1, iAktTsv - 1) & "&mlon=" & sDatTsv(2, iAktTsv - 1) &
                "#map=14/" & sDatTsv(1, iAktTsv - 1) & "/" & sDatTsv(2, iAktTsv - 1)

            Try
                Process.Start(sOpenSite)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sOpenSite & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub CmdHist_Click(sender As Object, e As EventArgs) Handles cmdHist.Click
        Dim sOpenSite As String

        WriteTss("")
        If bTyp = 3 AndAlso lblTsvDat.Text.Length > 0 Then
            ' Here longitude comes before latitude, both in the query and in the pin value.
            sOpenSite = "https://gk.historic.place/historische_objekte/index.html?zoom=14&lon=" & sDatTsv(2, iAktTsv - 1) & "&lat=" & sDatTsv(1, iAktTsv - 1) &
                "&pid=KdSa&pins=" & sDatTsv(2, iAktTsv - 1) & "!" & sDatTsv(1, iAktTsv - 1)
            Try
                Process.Start(sOpenSite)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sOpenSite & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The trim option only has an effect together with LaLoLike, so it is enabled only while
    ''' LaLoLike is checked.
    ''' </summary>
    Private Sub ChkLaLoLike_CheckedChanged(sender As Object, e As EventArgs) Handles chkLaLoLike.CheckedChanged
        chkLaLoTrim0.Enabled = chkLaLoLike.Checked
    End Sub

    ''' <summary>
    ''' The dialog starts at the current file of the mode, or at C:\ if there is none. Confirming
    ''' stores the path in that mode's text box and derives the names again. Cancelling disables
    ''' Start.
    ''' </summary>
    Private Sub CmdTsvLade_Click(sender As Object, e As EventArgs) Handles cmdTsvLadeAbg.Click, cmdTsvLadeOrt.Click, cmdTsvLadePos.Click
        Select Case bTyp
            Case 2 : sTsvFileO = txtTsvDateiAbg.Text
            Case 3 : sTsvFileO = txtTsvDateiPos.Text
            Case 4 : sTsvFileO = txtTsvDateiOrt.Text
        End Select
        If sTsvFileO.Length > 0 Then fileLade.FileName = sTsvFileO : fileLade.InitialDirectory = Path.GetDirectoryName(sTsvFileO)
        If sTsvFileO.Length = 0 Then fileLade.InitialDirectory = "C:\" : fileLade.FileName = ""

        fileLade.Filter = lFd(0)
        If fileLade.ShowDialog = DialogResult.OK Then
            sTsvFileO = fileLade.FileName
            Select Case bTyp
                Case 2 : txtTsvDateiAbg.Text = sTsvFileO : txtTsvDateiAbg.BackColor = SystemColors.Control
                Case 3 : txtTsvDateiPos.Text = sTsvFileO : txtTsvDateiPos.BackColor = SystemColors.Control
                Case 4 : txtTsvDateiOrt.Text = sTsvFileO : txtTsvDateiOrt.BackColor = SystemColors.Control
            End Select
            InitTsvFile()
        Else
            WriteTss(lMb(3))
            cmdStart.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This runs on uncheck too, so the enabled states follow every change of selection. The list
    ''' tab and the file option apply only to position and place modes.
    ''' </summary>
    Private Sub RdbKen_CheckedChanged(sender As Object, e As EventArgs) Handles rdbKen.CheckedChanged
        If rdbKen.Checked Then bTyp = 1
        tabListe.Enabled = rdbPos.Checked OrElse rdbOrt.Checked

        chkTsv.Enabled = rdbPos.Checked OrElse rdbOrt.Checked

        grpKen.Enabled = rdbKen.Checked

        cmdEditLog.Enabled = False

        PrepAnalyse()
    End Sub

    ''' <summary>
    ''' Changing the file option throws away the collected lines, ids, messages and not-found
    ''' entries, and sets the count back to 0.
    ''' </summary>
    Private Sub ChkTsv_CheckedChanged(sender As Object, e As EventArgs) Handles chkTsv.CheckedChanged
        lstTsvN.Items.Clear() : aGovIdN.Clear() : aGovMsg.Clear() : aNoFound.Clear() : iAnzTsvN = 0
        lblAnzAus.Text = iAnzTsvN & lMs(30) : lblAnzAusN.Text = iAnzTsvN & lMs(30)
    End Sub

    ''' <summary>
    ''' This also runs when chkTsv changes, so the enabled states for the Abg mode are worked out
    ''' again.
    ''' </summary>
    Private Sub RdbAbg_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAbg.CheckedChanged, chkTsv.CheckedChanged
        If rdbAbg.Checked Then bTyp = 2
        tabListe.Enabled = rdbPos.Checked OrElse rdbOrt.Checked
        chkTsv.Enabled = rdbPos.Checked OrElse rdbOrt.Checked

        pnlTsvAbg.Enabled = rdbAbg.Checked
        grpAbg.Enabled = rdbAbg.Checked
        cmdEditLog.Enabled = rdbAbg.Checked

        PrepAnalyse()
    End Sub
    ''' <summary>
    ''' With the file option, the tsv panel is used; without it, the manual position panel pnlPos is
    ''' used. The log button is enabled only in position or place mode with the file option.
    ''' </summary>
    Private Sub RdbPos_CheckedChanged(sender As Object, e As EventArgs) Handles rdbPos.CheckedChanged, chkTsv.CheckedChanged
        If rdbPos.Checked Then bTyp = 3
        tabListe.Enabled = rdbPos.Checked : chkTsv.Enabled = rdbPos.Checked OrElse rdbOrt.Checked
        grpPos.Enabled = rdbPos.Checked
        cmdOsm.Visible = rdbPos.Checked : cmdHist.Visible = rdbPos.Checked
        lstTsvN.Enabled = rdbPos.Checked OrElse rdbOrt.Checked

        pnlTsvPos.Enabled = rdbPos.Checked AndAlso chkTsv.Checked
        pnlTsvPosE.Enabled = rdbPos.Checked
        pnlPos.Enabled = rdbPos.Checked AndAlso Not chkTsv.Checked

        pnlSaveCnt.Enabled = rdbPos.Checked OrElse rdbOrt.Checked

        cmdEditLog.Enabled = (rdbOrt.Checked OrElse rdbPos.Checked) AndAlso chkTsv.Checked

        PrepAnalyse()
    End Sub
End Class
