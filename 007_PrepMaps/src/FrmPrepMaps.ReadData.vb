' Reads a GEDCOM-style file and an optional tab-separated reference table into the form's shared
' arrays and lists, then drives the passes that write the TSV map files. ReadAndProcess is the
' entry point: it opens the log, optionally calls ReadRefFile, then calls ReadGedData. ReadGedData
' counts records with GetRecsOfFile, loads place records with one of the three Get_* readers, and
' streams the file again, buffering INDI and FAM records. CompleteData then builds the sorted
' index and the family links. The other helpers check or capture form state before a run. oFiLog
' is opened by ReadAndProcess and written by the readers, so it must be open before they run.
Imports System.IO
Imports System.Text
Imports System.Math
Imports System.Convert
Imports OFB_Base.OFB_Base
Imports System.Runtime.InteropServices

Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each accepted line after the header adds its field 2 to aNr2Plac and its fields 1 and 3 to
    ''' column n of sNr2Plac, so aNr2Plac(n) and sNr2Plac(*, n) always describe the same entry. In
    ''' field 2, ", " becomes "," and a double space becomes a single one. Returns False only when
    ''' the first line lacks the lFd(8) header.
    ''' </summary>
    Private Function ReadRefFile() As Boolean
        Dim bOk As Boolean = True
        aNr2Plac.Clear()
        Dim sTx As String
        ' The column count comes from the file's line count, which is at least the number of data
        ' lines; unused trailing columns are cut off by the ReDim Preserve after the loop.
        Dim iCnt As Integer = Base.GetLinesOfFile(sRefFiNaP) - 1
        ReDim sNr2Plac(1, iCnt)
        For i As Integer = 0 To iCnt
            For j As Integer = 0 To 1
                sNr2Plac(j, i) = ""
            Next
        Next
        oFiR = Base.FileOpen4Read(sRefFiNaP, True)
        oFiLog.WriteLine(vbCrLf & Now & Base.InsDat(lMb(32), sRefNr2Plac, "", "", ""))
        iCnt = -1
        sTx = oFiR.ReadLine
        If sTx.StartsWith(lFd(8)) Then
            Dim sa() As String
            sTx = oFiR.ReadLine
            iCnt = iCnt + 1
            Dim n As Integer = 0
            While sTx IsNot Nothing
                sTx = sTx.TrimStart()
                iCnt = iCnt + 1
                ' Status text and DoEvents every 50 lines keep the form responsive during a long
                ' read.
                If iCnt Mod 50 = 0 Then
                    WriteTss(lMb(bsDaI) & iCnt.ToString("#,##0") & " (=> " & sNr2Plac.GetUpperBound(1).ToString("#,##0") & ")")
                    Application.DoEvents()
                End If
                If sTx <> "" Then
                    sa = sTx.Split(vbTab)
                    ' Lines with any other field count are dropped without a message, and n
                    ' advances only for kept lines; "a<TAB>b<TAB>c" has 3 fields and is skipped.
                    If sa.Length = 4 Then
                        aNr2Plac.Add(sa(2).Replace(", ", ",").Replace("  ", " "))
                        sNr2Plac(0, n) = sa(1)
                        sNr2Plac(1, n) = sa(3)
                        n += 1
                    End If
                End If
                sTx = oFiR.ReadLine
            End While
        Else ' kein Titelsatz vorhanden
            WriteTss(lMb(3))
            ' The first warning gets an extra line only when the first line does not split into 4
            ' fields; 3 fields fill lMb(60) with "3" and "4".
            Dim sz() As String = sTx.Split(vbTab)
            sTx = IIf(sz.Length = 4, "", vbCrLf & Base.InsDat(lMb(60), CStr(sz.Length), "4", "", ""))
            MessageBox.Show(Base.InsDat(lMs(8), sRefFiNaP, lFd(2), "", "") & sTx, _
                            lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            MessageBox.Show(Base.InsDat(lMs(46), sRefFiNaP, lFd(8), "", ""), _
                            lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            bOk = False
            GoTo Mark_End
        End If
        oFiR.Close()
        ' Places run along the second dimension because ReDim Preserve can only resize the last
        ' one; this trims sNr2Plac to aNr2Plac.Count columns.
        ReDim Preserve sNr2Plac(1, aNr2Plac.Count - 1)
        oFiLog.WriteLine(iCnt & Base.InsDat(lMs(47), aNr2Plac.Count, sRefNr2Plac, "", ""))
Mark_End:
        Return bOk
    End Function

    ''' <summary>
    ''' Runs one full job. Every early return (no map data, no persons found, empty cross-reference,
    ''' boErr after a header or condense step) closes oFiLog first, so the log is never left open.
    ''' </summary>
    Private Sub ReadAndProcess()
        oFiLog = Base.FileOpen4Write(sFiLog, True)
        If boNr2Plac Then ReadRefFile()
        ReadGedData()
        If aMap.Count = 0 Then
            MessageBox.Show(lMs(37), lMb(0), MessageBoxButtons.OK, MessageBoxIcon.Information)
            oFiLog.Close()
            Return
        End If
        Err2Log()
        SelectPersons()
        If iFnd = 0 Then
            oFiLog.Close()
            Return
        End If
        ' The found-person list goes to the log unless chkSupBase is checked.
        If aFndP.Count > 0 AndAlso Not chkSupBase.Checked Then
            oFiLog.WriteLine(vbCrLf & lMs(15) & vbCrLf & "-".PadRight(60, "-"c))
            For i As Integer = 0 To aFndP.Count - 1
                oFiLog.WriteLine(aFndP(i))
            Next
            oFiLog.WriteLine(aFndP.Count.ToString("#,##0") & lMs(16))
        End If

        aOfbPlac.Clear()
        aOfbPlac1.Clear()
        ' For bDbTyp 5 with chkLinkOrt checked, the cross-reference must yield entries, otherwise
        ' the job stops here.
        If bDbTyp = 5 AndAlso chkLinkOrt.Checked Then
            PrepOfbPlacXref()
            If aOfbPlac1.Count = 0 Then
                WriteTss(lMs(40))
                oFiLog.Close()
                Return
            End If
        End If

        ' The first pass changes boDaI during selection; this copy of the Boolean values lets the
        ' second pass start from the same flags.
        Dim bDaI(,) As Boolean = boDaI.Clone     'save flag fields
        prbMain.Visible = True
        ' 8 slots = 2 boVN passes x 2 boDE values x 2 boOG values. iCnt rises for every iOG step,
        ' even when that variant is off, and Min keeps the value within range.
        prbMain.Maximum = 8
        prbMain.Value = 0
        Dim iCnt As Integer = 0
        For iVN As Byte = 0 To 1
            If boVN(iVN) Then
                ' Inside this branch boVN(iVN) is True, so boVorf becomes True on pass 0 and False
                ' on pass 1. boLng and boOsm below follow the same pattern.
                If iVN = 0 Then
                    boVorf = boVN(0)
                Else
                    boVorf = Not boVN(1)
                    boDaI = CType(bDaI.Clone, Boolean(,))   'restore flag fields
                End If
                Prep_iFndI()
                SelectPerson_VfNk()
                Prep_iFndI()
                oFiLog.WriteLine(vbCrLf & IIf(boVorf, lMs(17), lMs(18)) & iAnzSel & lMs(19))
                ' An empty pass writes no files; the other pass still runs.
                If iAnzSel = 0 Then Continue For
                For iDE As Integer = 0 To 1
                    If boDE(iDE) Then
                        If iDE = 0 Then
                            boLng = boDE(0)
                        Else
                            boLng = Not boDE(1)
                        End If
                        GetTsvLngText()  ' set txt arrays
                        For iOG As Integer = 0 To 1
                            iCnt = iCnt + 1
                            prbMain.Value = Min(iCnt, prbMain.Maximum)
                            Application.DoEvents()
                            If boOG(iOG) Then
                                If iOG = 0 Then
                                    boOsm = boOG(0)
                                Else
                                    boOsm = Not boOG(1)
                                End If
                                GetTsvHeadText()
                                If boErr Then
                                    oFiLog.Close()
                                    Return
                                End If
                                ' Builds the output name from the GED name. "C:\x\Fam.GED" with
                                ' boOsm True, boVorf False and boLng True gives
                                ' "C:\x\Fam_pmon-de.tsv"; the ".ged" match ignores case.
                                sTsvFile = Regex.Replace(sGedFile, "\.ged", "_pm" & IIf(boOsm, "o", "g") & IIf(boVorf, "v", "n") & IIf(boLng, "-de", "-en") & ".tsv", RegexOptions.IgnoreCase)
                                Condense_Pers2Plac()
                                ' A boErr from Condense_Pers2Plac ends the whole job, not just
                                ' this file.
                                If boErr Then
                                    oFiLog.Close()
                                    Return
                                End If

                                TsvOut(iOG)
                                iAnzFiles += 1
                            End If
                        Next
                    End If
                Next
                oFiLog.WriteLine(lMs(21))
                ' After each pass, the log gets the four iNode quadrant counts and their sum.
                Dim sa() As String = {" NE: ", " NW: ", " SE: ", " SW: "}
                For i As Integer = 0 To 3
                    oFiLog.WriteLine(sa(i) & iNode(i))
                Next
                oFiLog.WriteLine(lMs(22) & iNode(0) + iNode(1) + iNode(2) + iNode(3))
            End If
        Next
        prbMain.Visible = False
        ' OFB errors go to the log only when chkLogOfb is checked.
        If aErrO.Count > 0 AndAlso chkLogOfb.Checked Then
            Err2LogO()
        End If

        oFiLog.WriteLine(vbCrLf & Now & lMb(39))
        oFiLog.Close()
        ' The status line reports the file count and error counts; the aErrO count is appended
        ' only for bDbTyp 5.
        WriteTss(lMs(48) & " - " & iAnzFiles & _
                 Base.InsDat5(lMs(2), aErrL.Count.ToString("#,##0"), aErrM.Count.ToString("#,##0"), iErrD.ToString("#,##0"), aErrP.Count.ToString("#,##0"), aErrN.Count.ToString("#,##0")) & _
                 IIf(bDbTyp = 5, ",  " & aErrO.Count.ToString("#,##0") & lMs(43), ""))
    End Sub

    ''' <summary>
    ''' Input fields flag problems through their back color (e.g. Pink from
    ''' CheckOfbOutFolderExists). The run may start only when an option button is set and every
    ''' listed control still has its default color name, "Control" for the group boxes and the GED
    ''' box, "Window" for the text boxes. The extra fields checked depend on bDbTyp; other values
    ''' add no checks.
    ''' </summary>
    Private Function IsReady4Start() As Boolean
        Dim bRet As Boolean = (rdbIndi.Checked OrElse rdbGroup.Checked) AndAlso
                              txtGedDatei.BackColor.Name = "Control" AndAlso
                              grpLngTsv.BackColor.Name = "Control" AndAlso
                              grpVorNach.BackColor.Name = "Control" AndAlso
                              grpMaps.BackColor.Name = "Control" AndAlso
                              txtDate.BackColor.Name = "Window" AndAlso
                              txtPlac.BackColor.Name = "Window" AndAlso
                              txtIndi.BackColor.Name = "Window" AndAlso
                              txtGov.BackColor.Name = "Window" AndAlso
                              txtSupP.BackColor.Name = "Window" AndAlso
                              txtOfbVerz.BackColor.Name = "Window"
        Select Case bDbTyp
            Case 1
                bRet = bRet AndAlso txtLinkOfb.BackColor.Name = "Window"
            Case 2, 3, 4
                bRet = bRet AndAlso txtStbKenn.BackColor.Name = "Window" AndAlso
                       txtLinkUrl.BackColor.Name = "Window"
            Case 5
                bRet = bRet AndAlso txtStbKenn.BackColor.Name = "Window" AndAlso
                       txtLinkUrl.BackColor.Name = "Window" AndAlso
                       txtOfbVerz.BackColor.Name = "Window"
        End Select
        Return bRet
    End Function

    Private Function IsGedFolderOk() As Boolean
        Dim bRet As Boolean = True
        ' Paths are compared case-sensitively as typed. The Desktop, Windows and
        ' application-folder checks match the folder that holds the file.
        Dim sDir As String = txtGedDatei.Text.Substring(0, txtGedDatei.Text.LastIndexOf("\") + 1)
        If txtGedDatei.Text.IndexOf("\Programme\") > -1 OrElse
           txtGedDatei.Text.IndexOf("\Program Files\") > -1 OrElse
           sDir.EndsWith("\Desktop\") OrElse
           sDir.EndsWith("\Windows\") OrElse
           sDir = sAppDir & "\" Then
            bRet = False
        End If
        Return bRet

    End Function

    ''' <summary>
    ''' Resets the color first, so that for other database types a Pink left from before never
    ''' blocks IsReady4Start.
    ''' </summary>
    Private Sub CheckOfbOutFolderExists()

        txtOfbVerz.BackColor = SystemColors.Window
        If bDbTyp <> 5 Then Return
        ' Rewrites the text box itself: "D:/ofb" becomes "D:\ofb\" before the existence check. A
        ' missing folder turns the box Pink.
        txtOfbVerz.Text = txtOfbVerz.Text.Replace("/", "\")
        txtOfbVerz.Text &= IIf(txtOfbVerz.Text.EndsWith("\"), "", "\")
        txtOfbVerz.BackColor = IIf(Directory.Exists(txtOfbVerz.Text), SystemColors.Window, Color.Pink)
        Return
    End Sub

    ''' <summary>
    ''' Copies the check box states into the flag pairs that the ReadAndProcess loops test, and
    ''' reads the selection text. For group selection, place text takes priority over the _GOV text.
    ''' </summary>
    Private Sub InitStart()
        iAnzFiles = 0
        boDE = {chkLngTsvDe.Checked, chkLngTsvEn.Checked}
        boVN = {chkVorf.Checked, chkNachk.Checked}
        boOG = {chkOsm.Checked, chkGom.Checked}
        boIndi = rdbIndi.Checked
        If boIndi Then
            sSelGrp = txtIndi.Text
        Else
            boPlac = txtPlac.Text.Length > 0
            sSelGrp = IIf(boPlac, txtPlac.Text, txtGov.Text)
            sSelDate = txtDate.Text.Split("-"c)
            ' "1700-1850" passes; "1700-185" sets boErr and returns early. sSelDate has already
            ' been split, but boResiPlac is then not updated.
            If Not txtDate.Text Like "####-####" Then
                WriteTss(Base.InsDat(lMs(23), txtDate.Text, "", "", ""))
                boErr = True
                Return
            End If
        End If
        boResiPlac = chkAddResi.Checked AndAlso bDbTyp = 5
    End Sub

    Private Sub ReadGedData()

        ' read ged file
        boSupP = chkSupP.Checked
        sSupP = ""
        If boSupP Then
            ' Lowercased and wrapped so each entry has ";" on both sides: "A;b;" becomes ";a;b;".
            sSupP = ";" & txtSupP.Text.ToLower.Trim(";"c) & ";"
        End If
        boLinkName = chkLinkName.Checked AndAlso bDbTyp > 0
        boLinkOrt = chkLinkOrt.Checked AndAlso bDbTyp > 0

        iRecI = 0
        iRecF = 0
        iRecL = 0
        iRecP = 0
        iRecPD = 0
        iCntGedMax = 0
        iErrD = 0
        iPersList = CType(nudListPers.Value, Integer)
        ' 0 in nudListPers stands for 1000.
        If iPersList = 0 Then iPersList = 1000
        aBuff.Clear()
        aInR.Clear()
        aFaR.Clear()
        aPlac.Clear()
        aGov.Clear()
        aMap.Clear()
        a_Plac.Clear()
        aResiP.Clear()
        aResiMG.Clear()
        aErrP.Clear()
        aFndP.Clear()
        aErrL.Clear()
        aErrM.Clear()
        aErrO.Clear()
        aErrN.Clear()
        bo_PlacMap = False
        bo_PlacGov = False

        ' prepare Ofb link
        sOrtOut = txtLinkOfb.Text
        ' For index 5 a trailing "/" is kept (added if absent); otherwise slashes are stripped
        ' from both ends, so "/abc/" becomes "abc".
        If cmbDb.SelectedIndex = 5 Then
            sStbKenn = txtStbKenn.Text & IIf(txtStbKenn.Text.EndsWith("/"), "", "/")
        Else
            sStbKenn = txtStbKenn.Text.Trim("/"c)
        End If
        sUrlTng = txtLinkUrl.Text & IIf(txtLinkUrl.Text.EndsWith("/"), "", "/")

        ' write heading to log file
        oFiLog.WriteLine(lMb(28) & Now & " - " & sPgmName & "-Version:   2.0.0")
        oFiLog.WriteLine(Base.InsDat(lMb(29), sGedFile, File.GetLastWriteTime(sGedFile), "", ""))
        oFiLog.WriteLine(Base.InsDat(lMb(31), lblTsvFile.Text, "", "", ""))
        ' determine number of records in file
        GetRecsOfFile(sGedFile, iCntGedMax)
        oFiLog.WriteLine(Base.InsDat(lMs(4), iRecI.ToString("#,##0"), iRecF.ToString("#,##0"), "", "") & _
                        IIf(iRecL > 0, ", _LOC: " & iRecL.ToString("#,##0"), "") & _
                        IIf(iRecP > 0, ", 0 _PLAC: " & iRecP.ToString("#,##0"), "") & _
                        IIf(iRecPD > 0, ", 0 _PLAC_DEFN: " & iRecPD.ToString("#,##0"), ""))
        ' Only one kind of place record is loaded, in priority _LOC, then _PLAC, then _PLAC_DEFN;
        ' bPlacGrp stays 0 when the file has none.
        bPlacGrp = 0
        If iRecL > 0 Then
            Get_LocData()
            bPlacGrp = 1
        ElseIf iRecP > 0 Then
            Get_PlacData()
            bPlacGrp = 2
        ElseIf iRecPD > 0 Then
            Get_Plac_DefnData()
            bPlacGrp = 3
        End If
        oFiLog.WriteLine(lMs(0) & vbCrLf & "-".PadRight(80, "-"c))
        ' The arrays are sized from the counted records. iRecI and iRecF are then reset, because
        ' the second pass uses them as write indexes.
        ReDim sDaI(33, iRecI - 1)
        ReDim sDaF(1, iRecF - 1)
        ReDim iDaI(2, iRecI - 1)
        ReDim boDaI(2, iRecI - 1)
        iRecI = 0
        iRecF = 0
        ' The progress bar is shown only for files over 100,000 lines.
        prbMain.Visible = iCntGedMax > 100000
        prbMain.Maximum = iCntGedMax
        prbMain.Value = 0
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
        Dim iPos As Integer
        Dim sTx As String = oFiR.ReadLine
        aBuff.Add(sTx)
        iCntGed = 1
        ' The first line is buffered as record type "H", so the first level-0 line after it
        ' dispatches that header.
        cRtyp = "H"c
        sFrst = sTx
        sTx = oFiR.ReadLine
        While sTx IsNot Nothing
            iCntGed += 1
            If iCntGed Mod 100 = 0 Then
                prbMain.Value = Min(iCntGed, prbMain.Maximum)
                Application.DoEvents()
            End If

            ' Only lines with a one-digit level, a space and then "@", "_" or an uppercase letter
            ' are kept; "1 NAME x" matches, while "10 X" and blank lines do not.
            If sTx.Length <> 0 AndAlso sTx Like "# [@_A-Z]*" Then
                ' A level-0 line closes the buffered record: it is dispatched by its type cRtyp,
                ' and FindRtyp sets the type for the record now starting.
                If sTx.StartsWith("0") Then
                    sFrst = sTx
                    iPos = aBuff(0).ToString.IndexOf("@ ")
                    ' xRef is taken from the buffered record's first line: "0 @I12@ INDI" has "@ "
                    ' at 6, so Substring(2, 5) gives "@I12@". A line without "@ " at index 2 or
                    ' later yields "".
                    If iPos < 2 Then
                        xRef = ""
                    Else
                        xRef = aBuff(0).ToString.Substring(2, iPos - 1)
                    End If
                    Select Case cRtyp
                        ' A record typed "T" ends the scan; the jump still closes the file and
                        ' runs CompleteData.
                        Case "T"c
                            GoTo Mark_End
                        Case "I"c
                            PrepIndiData()
                            iRecI += 1
                        Case "F"c
                            PrepFamData()
                            iRecF += 1
                        Case "X"c
                            ' For Debug-Purpose: unknown structure

                    End Select
                    cRtyp = FindRtyp()
                Else
                    aBuff.Add(sTx)
                End If
            End If
            sTx = oFiR.ReadLine
        End While

Mark_End:
        oFiR.Close()
        CompleteData()
        If boResiPlac Then GetResiData()
        prbMain.Visible = False
    End Sub

    Private Function FindIndexOf(value As String) As Integer
        Dim idx As Integer = aInRso.BinarySearch(value)
        If idx > -1 Then
            Return iIndi(0, idx)
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Builds the sorted reference index for FindIndexOf and links the families: the parents'
    ''' record indexes go to sDaI(19, child), the children's to sDaI(20, parent), ";"-separated.
    ''' Family members without an INDI record are listed in aErrP as "fam;indi".
    ''' </summary>
    Private Sub CompleteData()
        Dim sKey() As String = CType(aInR.ToArray(GetType(String)), String())
        ' iIdx starts as 0..n-1 and is sorted along with the keys, so it ends up recording each
        ' key's original position.
        Dim iIdx(sKey.Length - 1) As Integer
        Dim i, j, k As Integer
        For i = 0 To sKey.Length - 1
            iIdx(i) = i
        Next
        ' Sorted with the comparer that ArrayList.BinarySearch uses.
        Array.Sort(sKey, iIdx, Comparer.Default)
        aInRso.Clear()
        aInRso.AddRange(sKey)
        ' Max keeps at least one column when the file has no INDI records.
        ReDim iIndi(1, Max(0, sKey.Length - 1))
        For i = 0 To sKey.Length - 1
            iIndi(0, i) = iIdx(i)
        Next

        Dim aPar As New List(Of Integer)
        Dim aChi As New List(Of Integer)
        For i = 0 To iRecF - 1
            aPar.Clear()
            aChi.Clear()
            For j = 0 To 1
                ' Row 0 of sDaF holds the parents' refs and row 1 the children's, separated by
                ' "¤"; empty pieces from stray separators are skipped.
                For Each sRef As String In sDaF(j, i).Split("¤"c)
                    If sRef = "" Then Continue For
                    k = FindIndexOf(sRef)
                    If k < 0 Then
                        aErrP.Add(aFaR(i) & ";" & sRef)
                    ElseIf j = 0 Then
                        aPar.Add(k)
                    Else
                        aChi.Add(k)
                    End If
                Next
            Next
            ' Every child gets every parent. Parents 4 and 7 with child 9 give sDaI(19, 9) = "4;7"
            ' and "9" in both sDaI(20, 4) and sDaI(20, 7). A slot that is still Nothing compares
            ' equal to "", so the first value gets no separator, and a person in several families
            ' collects entries from each.
            For Each c As Integer In aChi
                For Each p As Integer In aPar
                    sDaI(19, c) &= IIf(sDaI(19, c) = "", "", ";") & p
                    sDaI(20, p) &= IIf(sDaI(20, p) = "", "", ";") & c
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Counts every line into iCnt, which is ByRef and adds to the caller's value, and counts
    ''' record kinds in the shared counters. Lines are trimmed before testing.
    ''' </summary>
    Private Sub GetRecsOfFile(fina As String, ByRef iCnt As Integer)
        Dim osr As New StreamReader(fina, Encoding.Default)
        Dim s As String = osr.ReadLine
        While s IsNot Nothing
            iCnt += 1
            s = s.Trim()
            If s.StartsWith("0 ") Then
                If s.StartsWith("0 @") Then
                    If s.EndsWith("INDI") Then
                        iRecI += 1
                    Else
                        If s.EndsWith("FAM") Then
                            iRecF += 1
                        Else
                            If s.EndsWith("_LOC") Then
                                iRecL += 1
                            Else
                                ' Ignore other records
                            End If
                        End If
                    End If
                Else
                    ' _PLAC_DEFN is tested before _PLAC because "0 _PLAC" is a prefix of it and
                    ' would otherwise count these lines too.
                    If s.StartsWith("0 _PLAC_DEFN") Then
                        iRecPD += 1
                    ElseIf s.StartsWith("0 _PLAC") Then
                        iRecP += 1
                    Else
                        ' ignore other records
                    End If
                End If
            Else
                ' ignore other records
            End If
            s = osr.ReadLine
        End While
        osr.Close()
    End Sub

    ''' <summary>
    ''' For each "0 @..@ _LOC" record, reads its lines up to the next level-0 line: 2 LATI and 2
    ''' LONG go through PrepLatiLong, with the line counter, the key and the raw line, and 1 _GOV is
    ''' stored as is. a_Plac(ir) and s_PlacDat(*, ir) describe the same record.
    ''' </summary>
    Private Sub Get_LocData()
        Dim oPlacTmp(3) As String
        Dim iCnt As Integer = 0
        Dim ir As Integer = 0
        ReDim s_PlacDat(1, iRecL - 1)
        a_Plac.Clear()
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
        sTxt = oFiR.ReadLine
        iCnt += 1
        While sTxt IsNot Nothing
            sTxt = sTxt.Trim
            If sTxt.StartsWith("0 @") AndAlso sTxt.EndsWith("_LOC") Then
                For i As Integer = 0 To 1
                    s_PlacDat(i, ir) = ""
                Next
                For i As Integer = 0 To 3
                    oPlacTmp(i) = ""
                Next
                oPlacTmp(0) = Base.GetIdNo0(sTxt)
                sTxt = oFiR.ReadLine
                iCnt += 1
                ' The inner loop stops on the next level-0 line, which the outer loop then tests
                ' without reading again, so a _LOC record directly after another is still found.
                While Not sTxt.StartsWith("0 ")
                    If sTxt.StartsWith("2 LATI ") Then
                        oPlacTmp(1) = PrepLatiLong(Base.GetMerkmal(sTxt), "A"c, iCnt, oPlacTmp(0), sTxt)
                    ElseIf sTxt.StartsWith("2 LONG ") Then
                        oPlacTmp(2) = PrepLatiLong(Base.GetMerkmal(sTxt), "O"c, iCnt, oPlacTmp(0), sTxt)
                    ElseIf sTxt.StartsWith("1 _GOV ") Then
                        oPlacTmp(3) = Base.GetMerkmal(sTxt)
                        If oPlacTmp(3) <> "" Then bo_PlacGov = True
                    End If
                    sTxt = oFiR.ReadLine
                    iCnt += 1
                End While
                a_Plac.Add(oPlacTmp(0))
                ' Coordinates are stored as "lat;long" only when both are non-empty; values a and
                ' b give "a;b", otherwise the slot stays "".
                If oPlacTmp(1) <> "" AndAlso oPlacTmp(2) <> "" Then
                    s_PlacDat(0, ir) = oPlacTmp(1) & ";" & oPlacTmp(2)
                    bo_PlacMap = True
                End If
                s_PlacDat(1, ir) = oPlacTmp(3)
                ir += 1
            Else
                sTxt = oFiR.ReadLine
                iCnt += 1
            End If
        End While
        oFiR.Close()
    End Sub

    ''' <summary>
    ''' Same pass as Get_LocData, for "0 _PLAC " records: the key is the text after the 8-character
    ''' prefix, so "0 _PLAC Town, Region" gives "Town, Region".
    ''' </summary>
    Private Sub Get_PlacData()
        Dim oPlacTmp(3) As String
        Dim iCnt As Integer = 0
        Dim ir As Integer = 0
        ReDim s_PlacDat(1, iRecP - 1)
        a_Plac.Clear()
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
        sTxt = oFiR.ReadLine
        iCnt += 1
        While sTxt IsNot Nothing
            sTxt = sTxt.Trim
            If sTxt.StartsWith("0 _PLAC ") Then
                For i As Integer = 0 To 1
                    s_PlacDat(i, ir) = ""
                Next
                For i As Integer = 0 To 3
                    oPlacTmp(i) = ""
                Next
                oPlacTmp(0) = sTxt.Substring(8)
                sTxt = oFiR.ReadLine
                iCnt += 1
                While Not sTxt.StartsWith("0 ")
                    If sTxt.StartsWith("2 LATI ") Then
                        oPlacTmp(1) = PrepLatiLong(Base.GetMerkmal(sTxt), "A"c, iCnt, oPlacTmp(0), sTxt)
                    ElseIf sTxt.StartsWith("2 LONG ") Then
                        oPlacTmp(2) = PrepLatiLong(Base.GetMerkmal(sTxt), "O"c, iCnt, oPlacTmp(0), sTxt)
                    ElseIf sTxt.StartsWith("1 _GOV ") Then
                        oPlacTmp(3) = Base.GetMerkmal(sTxt)
                        If oPlacTmp(3) <> "" Then bo_PlacGov = True
                    End If
                    sTxt = oFiR.ReadLine
                    iCnt += 1
                End While
                a_Plac.Add(oPlacTmp(0))
                If oPlacTmp(1) <> "" AndAlso oPlacTmp(2) <> "" Then
                    s_PlacDat(0, ir) = oPlacTmp(1) & ";" & oPlacTmp(2)
                    bo_PlacMap = True
                End If
                s_PlacDat(1, ir) = oPlacTmp(3)
                ir += 1
            Else
                sTxt = oFiR.ReadLine
                iCnt += 1
            End If
        End While
        oFiR.Close()
    End Sub

    ''' <summary>
    ''' Same pass for "0 _PLAC_DEFN" records, but the key comes from the "1 PLAC " line after its
    ''' 7-character prefix, and LATI/LONG are read at level 3 and _GOV at level 2. A LATI line that
    ''' comes before the PLAC line is passed an empty key.
    ''' </summary>
    Private Sub Get_Plac_DefnData()
        Dim oPlacTmp(3) As String
        Dim iCnt As Integer = 0
        Dim ir As Integer = 0
        ReDim s_PlacDat(1, iRecPD - 1)
        a_Plac.Clear()
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)
        sTxt = oFiR.ReadLine
        iCnt += 1
        While sTxt IsNot Nothing
            sTxt = sTxt.Trim
            If sTxt.StartsWith("0 _PLAC_DEFN") Then
                For i As Integer = 0 To 1
                    s_PlacDat(i, ir) = ""
                Next
                For i As Integer = 0 To 3
                    oPlacTmp(i) = ""
                Next
                sTxt = oFiR.ReadLine
                iCnt += 1
                While Not sTxt.StartsWith("0 ")
                    If sTxt.StartsWith("1 PLAC") Then
                        oPlacTmp(0) = sTxt.Substring(7)
                    ElseIf sTxt.StartsWith("3 LATI ") Then
                        oPlacTmp(1) = PrepLatiLong(Base.GetMerkmal(sTxt), "A"c, iCnt, oPlacTmp(0), sTxt)
                    ElseIf sTxt.StartsWith("3 LONG ") Then
                        oPlacTmp(2) = PrepLatiLong(Base.GetMerkmal(sTxt), "O"c, iCnt, oPlacTmp(0), sTxt)
                    ElseIf sTxt.StartsWith("2 _GOV ") Then
                        oPlacTmp(3) = Base.GetMerkmal(sTxt)
                        If oPlacTmp(3) <> "" Then bo_PlacGov = True
                    End If
                    sTxt = oFiR.ReadLine
                    iCnt += 1
                End While
                a_Plac.Add(oPlacTmp(0))
                If oPlacTmp(1) <> "" AndAlso oPlacTmp(2) <> "" Then
                    s_PlacDat(0, ir) = oPlacTmp(1) & ";" & oPlacTmp(2)
                    bo_PlacMap = True
                End If
                s_PlacDat(1, ir) = oPlacTmp(3)
                ir += 1
            Else
                sTxt = oFiR.ReadLine
                iCnt += 1
            End If
        End While
        oFiR.Close()
    End Sub

End Class
