' Loads a GEDCOM file into the form's per-type arrays in two passes, and opens single records from
' the list on request. GetRecsOfFile first counts lines and level-0 records by tag, so ReadGedData
' can size its arrays. ReadGedData then reads the file again. It collects each record's lines in
' aBuff and stores them, joined with '¤', when the next level-0 line arrives; FindRtyp decides the
' type of the record that line opens. PrepIdUsed then lists, for each referenced id, the records
' that cite it. The button helpers follow the counts and cListed, and ListRecord turns a list line
' back into an id and shows the stored record in a new frmShowRec window.
Imports System.Drawing
Imports System.Collections
Imports System.IO
Imports System.Windows.Forms.Application
Imports System.Environment
Imports OFBase

Imports ModV = OFBase.ModVar
Imports Base = OFBase.Base

Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

#Region " Read GED-Data"

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++  Read GED-Data
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub ReadGedData()
        ' ============================================================================================ ReadGedData()
        '   Read GED-Data; add into arrays
        '   Calls: (Form) SetListButtons, SetButtons, GetRecsOfFile, FindRtyp, PrepIdUsed
        '          (Bas)  GetDateTexte, InsDat, FileOpen4Read
        ' ============================================================================================

        Dim i1 As Integer, icX As Integer
        Dim sLine As String, s2 As String
        Dim sNam As String = "", sTi As String = ""
        Dim aPerson As String(), aTi() As String
        Dim iCnx(6) As Integer

        ' Clears all state left by a previously loaded file. The per-type counters iRecI to iRecR
        ' also serve as the next free index into each type's arrays while reading.
        aBuff.Clear()
        sHead = ""
        iRecI = 0
        iRecF = 0
        iRecN = 0
        iRecS = 0
        iRecL = 0
        iRecO = 0 : iRecR = 0
        iLenIndi0 = 0 : iLenFam0 = 0 : iLenSour0 = 0 : iLenNote0 = 0 : iLenLoc0 = 0 : iLenObje0 = 0 : iLenRepo0 = 0
        iAnzAllRec = 0
        iAnzIdRef1 = 0

        ' ReDim without Preserve resets all seven sort flags, indexes 0 to 6, to their default.
        ReDim bSorted(6)
        cListed = "I"
        SetListButtons()
        SetButtons()
        ' Each option depends on the one before: times are added only with names, and time dates
        ' only with times.
        boNamAdd = chkNameAdd.Checked
        boTimeAdd = boNamAdd AndAlso chkTimeAdd.Checked
        boTimeDate = boTimeAdd AndAlso chkTimeDate.Checked

        Base.GetDateTexte(True, sDatVG, sMonG, bDatVG, bMonG, iDatV2And, iDatV2To, False)

        sGedFile = txtGedDatei.Text
        ' First pass. iCnt(0) is the line count. Indexes 1 to 7 count INDI, FAM, NOTE/SNOTE, SOUR,
        ' OBJE, _LOC and REPO records, and 8 counts tagged records with any other tag.
        iCnt = GetRecsOfFile(sGedFile)

        ' Digit widths used to zero-pad each type's running index. For example, 250 INDI records
        ' give 249, so 3 digits, and index 7 becomes '007', which keeps string order equal to
        ' index order.
        For i1 = 0 To iCnx.Length - 2
            iCnx(i1) = (iCnt(i1 + 1) - 1).ToString.Length
        Next i1
        ' REPO and other tags share one set of arrays, so their width comes from the combined
        ' count.
        iCnx(6) = (iCnt(7) + iCnt(8) - 1).ToString.Length

        ' Counts after the first three appear only when non-zero; other tags are shown as '???'.
        lblRec.Text = Base.InsDat(lMs(16), iCnt(0).ToString("#,##0"), iCnt(1).ToString("#,##0"), _
                             iCnt(2).ToString("#,##0"), "") & _
                      IIf(iCnt(3) > 0, ", " & iCnt(3).ToString("#,##0") & " NOTE/SNOTE", "") & _
                      IIf(iCnt(4) > 0, ", " & iCnt(4).ToString("#,##0") & " SOUR", "") & _
                      IIf(iCnt(5) > 0, ", " & iCnt(5).ToString("#,##0") & " OBJE", "") & _
                      IIf(iCnt(6) > 0, ", " & iCnt(6).ToString("#,##0") & " _LOC", "") & _
                      IIf(iCnt(7) > 0, ", " & iCnt(7).ToString("#,##0") & " REPO", "") & _
                      IIf(iCnt(8) > 0, ", " & iCnt(8).ToString("#,##0") & " ???", "")

        ' Each type gets three arrays, all sized from the first-pass counts: a data array, a
        ' sort-key array and an id array. In the data array, column 0 is the level-0 line without
        ' '0 ', column 1 is the whole record joined with '¤', and later columns hold display text.
        ' The second pass must classify records exactly as the first did, or the counters would
        ' run past these bounds.
        ReDim sDatI(2, iCnt(1) - 1)
        ReDim sIndiSS(2, iCnt(1) - 1)
        ReDim sIndiId(iCnt(1) - 1)

        ReDim sDatF(3, iCnt(2) - 1)
        ReDim sFamSS(4, iCnt(2) - 1)
        ReDim sFamId(iCnt(2) - 1)

        ReDim sDatN(2, iCnt(3) - 1)
        ReDim sNoteSS(2, iCnt(3) - 1)
        ReDim sNoteId(iCnt(3) - 1)

        ReDim sDatS(2, iCnt(4) - 1)
        ReDim sSourSS(2, iCnt(4) - 1)
        ReDim sSourId(iCnt(4) - 1)

        ReDim sDatO(2, iCnt(5) - 1)
        ReDim sObjeSS(1, iCnt(5) - 1)
        ReDim sObjeId(iCnt(5) - 1)

        ReDim sDatL(2, iCnt(6) - 1)
        ReDim sLocSS(1, iCnt(6) - 1)
        ReDim sLocId(iCnt(6) - 1)

        ' Records with other tags are counted in iCnt(8) and typed 'R' here and in FindRtyp, so
        ' they are stored with the REPO records.
        icX = iCnt(7) + iCnt(8)
        ReDim sDatR(2, icX - 1)
        ReDim sRepoSS(1, icX - 1)
        ReDim sRepoId(icX - 1)

        ' One row for every counted record, plus a spare from VB's inclusive bound; the array is
        ' trimmed to the rows used once reading ends.
        icX = 0
        For i1 = 1 To 8
            icX += iCnt(i1)
        Next i1
        ReDim sAllRecId(1, icX)

        ' One slot per three lines of the file; for example, 30,000 lines give 10,000 slots.
        ReDim sIdRef1(CInt(iCnt(0) / 3))

        ' The progress bar is shown only for files of more than 50,000 lines.
        prbMain.Visible = iCnt(0) > 50000
        prbMain.Maximum = iCnt(0)
        prbMain.Value = 0

        ' ++ read Ged-file 
        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)

        ' The first line is taken as the HEAD record, so reading starts with cRtyp 'H' and aBuff
        ' holding that line.
        sLine = oFiR.ReadLine ' 0 HEAD
        aBuff.Add(sLine)
        iCntGed = 1
        cRtyp = "H" : sFrst = sLine

        sLine = oFiR.ReadLine
        Do While sLine IsNot Nothing

            iCntGed += 1
            ' Every 100 lines, the status text and progress bar are updated and DoEvents keeps the
            ' window responsive. Math.Min keeps Value within Maximum.
            If iCntGed Mod 100 = 0 Then
                WriteTss(lMs(40) & iCntGed.ToString("#,##0") & " (=> " & iCnt(0).ToString("#,##0") & ")")

                prbMain.Value = Math.Min(iCntGed, prbMain.Maximum)
                System.Windows.Forms.Application.DoEvents()
            End If

            sLine = sLine.TrimStart
            ' Only lines made of a one-digit level, a space, and then '@', '_' or an uppercase
            ' letter are kept; empty or other lines are dropped.
            If sLine.Length <> 0 AndAlso sLine Like "# [@_A-Z]*" Then

                ' A level-0 line ends the record held in aBuff, which is stored first; FindRtyp
                ' then restarts aBuff with this line. A record is therefore stored only when the
                ' next level-0 line arrives, so the last record is stored by the TRLR line.
                If sLine.StartsWith("0") Then

                    ' write current record
                    sFrst = sLine

                    ' Extracts the xref of the buffered record. For '0 @I1@ INDI', '@ ' is at
                    ' index 5, so Substring(2, 4) gives '@I1@'. A line without an xref, such as '0
                    ' HEAD', gives an empty xRef.
                    i1 = aBuff(0).ToString.IndexOf("@ ")
                    If i1 < 2 Then xRef = "" Else xRef = aBuff(0).ToString.Substring(2, i1 - 1)

                    Select Case cRtyp

                        ' cRtyp is 'T' only once the TRLR line has been read, so any later level-0
                        ' line ends reading.
                        Case "T" ' -- TRLR
                            Exit Do

                        Case "I" ' -- INDI
                            sIndiId(iRecI) = xRef
                            iLenIndi0 = Math.Max(iLenIndi0, aBuff(0).ToString.Length)
                            sDatI(0, iRecI) = aBuff(0).ToString.Substring(2).Trim
                            sDatI(1, iRecI) = Join(aBuff.ToArray, "¤")

                            ' Appending '/' guarantees that Split yields at least two parts, so
                            ' aTi(1) exists even when the name has no slashes. For example, 'John
                            ' /Smith/' gives 'John' and 'Smith'.
                            sDatI(2, iRecI) = GetNameTime(sNam) : aTi = (sNam & "/").Split("/"c)
                            ' The zero-padded index serves as the sort key that restores file
                            ' order.
                            sIndiSS(0, iRecI) = (iRecI).ToString.PadLeft(iCnx(0), "0"c)
                            sIndiSS(1, iRecI) = aTi(0).Trim()
                            sIndiSS(2, iRecI) = aTi(1).Trim()
                            iRecI += 1

                        Case "F" ' -- FAM
                            sFamId(iRecF) = xRef
                            iLenFam0 = Math.Max(iLenFam0, aBuff(0).ToString.Length)
                            sDatF(0, iRecF) = aBuff(0).ToString.Substring(2)
                            sDatF(1, iRecF) = Join(aBuff.ToArray, "¤")

                            ' The two elements of the GetHW result fill columns 2 and 3 of the
                            ' family row.
                            aPerson = GetHW()
                            sDatF(2, iRecF) = aPerson(0)
                            sDatF(3, iRecF) = aPerson(1)
                            iRecF += 1

                        Case "N" ' -- NOTE,SNOTE
                            sNoteId(iRecN) = xRef
                            sNoteSS(0, iRecN) = (iRecN).ToString.PadLeft(iCnx(2), "0"c)
                            ' Column 1 keeps the first 50 characters plus '...' of the full text
                            ' in column 2. For notes, the width and column 0 come from sTi instead
                            ' of from aBuff(0).
                            sNoteSS(2, iRecN) = GetNoteText(sTi)
                            If sNoteSS(2, iRecN).Length > 50 Then sNoteSS(1, iRecN) = sNoteSS(2, iRecN).Substring(0, 50) & "..." Else sNoteSS(1, iRecN) = sNoteSS(2, iRecN)

                            iLenNote0 = Math.Max(iLenNote0, sTi.ToString.Length)

                            sDatN(0, iRecN) = sTi.Substring(2)
                            sDatN(1, iRecN) = Join(aBuff.ToArray, "¤")

                            ' With chkTrim checked, the list text is cut at iTrim characters. For
                            ' example, iTrim 30 and a 45-character note give the first 30
                            ' characters plus '...' in brackets.
                            If chkTrim.Checked AndAlso sNoteSS(2, iRecN).Length > iTrim Then 'trim in Listbox
                                sDatN(2, iRecN) = "  [" & sNoteSS(2, iRecN).Substring(0, iTrim) & "...]"
                            Else
                                sDatN(2, iRecN) = "  [" & sNoteSS(2, iRecN) & "]"
                            End If

                            iRecN += 1

                        Case "S" ' -- SOUR
                            sSourId(iRecS) = xRef
                            sSourSS(0, iRecS) = (iRecS).ToString.PadLeft(iCnx(3), "0"c)
                            sSourSS(2, iRecS) = GetSourText()
                            ' Sources follow the same 50-character summary and iTrim rules as
                            ' notes, but their width and column 0 come from aBuff(0).
                            If sSourSS(2, iRecS).Length > 50 Then sSourSS(1, iRecS) = sSourSS(2, iRecS).Substring(0, 50) & "..." Else sSourSS(1, iRecS) = sSourSS(2, iRecS)

                            iLenSour0 = Math.Max(iLenSour0, aBuff(0).ToString.Length)
                            sDatS(0, iRecS) = aBuff(0).ToString.Substring(2)
                            sDatS(1, iRecS) = Join(aBuff.ToArray, "¤")

                            If chkTrim.Checked AndAlso sSourSS(2, iRecS).Length > iTrim Then 'trim in Listbox
                                sDatS(2, iRecS) = "  [" & sSourSS(2, iRecS).Substring(0, iTrim) & "...]"
                            Else
                                sDatS(2, iRecS) = "  [" & sSourSS(2, iRecS) & "]"
                            End If

                            iRecS += 1

                        Case "O" ' -- OBJE
                            sObjeId(iRecO) = xRef
                            sObjeSS(0, iRecO) = (iRecO).ToString.PadLeft(iCnx(4), "0"c)
                            sObjeSS(1, iRecO) = GetObjeFile()
                            iLenObje0 = Math.Max(iLenObje0, aBuff(0).ToString.Length)
                            sDatO(0, iRecO) = aBuff(0).ToString.Substring(2)
                            sDatO(1, iRecO) = Join(aBuff.ToArray, "¤")

                            sDatO(2, iRecO) = "  [" & sObjeSS(1, iRecO) & "]"
                            iRecO += 1

                        Case "L" ' -- _LOC
                            sLocId(iRecL) = xRef
                            sLocSS(0, iRecL) = (iRecL).ToString.PadLeft(iCnx(5), "0"c)
                            ' _LOC and REPO rows both take their list name from GetLocRepoName.
                            sLocSS(1, iRecL) = GetLocRepoName()
                            iLenLoc0 = Math.Max(iLenLoc0, aBuff(0).ToString.Length)
                            sDatL(0, iRecL) = aBuff(0).ToString.Substring(2)
                            sDatL(1, iRecL) = Join(aBuff.ToArray, "¤")

                            sDatL(2, iRecL) = "  [" & sLocSS(1, iRecL) & "]"
                            iRecL += 1

                        Case "R" ' -- REPO
                            sRepoId(iRecR) = xRef
                            sRepoSS(0, iRecR) = (iRecR).ToString.PadLeft(iCnx(6), "0"c)
                            sRepoSS(1, iRecR) = GetLocRepoName()
                            iLenRepo0 = Math.Max(iLenRepo0, aBuff(0).ToString.Length)
                            sDatR(0, iRecR) = aBuff(0).ToString.Substring(2)
                            sDatR(1, iRecR) = Join(aBuff.ToArray, "¤")

                            sDatR(2, iRecR) = "  [" & sRepoSS(1, iRecR) & "]"
                            iRecR += 1
                        ' HEAD is kept whole in sHead and gets no array entry or id.
                        Case "H" ' -- HEAD
                            sHead = Join(aBuff.ToArray, "¤")
                    End Select

                    ' Only stored record types are indexed here. Each hit adds a row whose key is
                    ' the type letter plus the xref, such as 'I@I1@', and whose value is the
                    ' '¤'-separated text from GetIFNSOLR_Id. HEAD and SUBM/SUBN records are not
                    ' indexed.
                    If "IFNSOLR".IndexOf(cRtyp) > -1 Then
                        s2 = GetIFNSOLR_Id(Join(aBuff.ToArray, "¤"))
                        If s2 <> "" Then
                            sAllRecId(0, iAnzAllRec) = cRtyp & xRef
                            sAllRecId(1, iAnzAllRec) = s2
                            iAnzAllRec += 1
                        End If
                    End If

                    ' Must run after the store above, because FindRtyp clears aBuff.
                    cRtyp = FindRtyp()

                Else
                    aBuff.Add(sLine)
                End If
            End If
            sLine = oFiR.ReadLine
        Loop

        oFiR.Close()

        prbMain.Visible = False

        ' Each width was measured on a whole level-0 line, but the stored text drops its leading
        ' '0 ', hence minus 2.
        iLenIndi0 -= 2
        iLenFam0 -= 2
        iLenSour0 -= 2
        iLenNote0 -= 2
        iLenLoc0 -= 2
        iLenObje0 -= 2
        iLenRepo0 -= 2

        ReduceMulti_sIdRef1_To1()
        ' Cuts sAllRecId down to the rows actually filled.
        ReDim Preserve sAllRecId(1, iAnzAllRec - 1)

        ' ++ prepare record-Id data
        PrepRecIdData(sIndiId, iIndiId)
        PrepRecIdData(sFamId, iFamId)
        PrepRecIdData(sNoteId, iNoteId)
        PrepRecIdData(sSourId, iSourId)
        PrepRecIdData(sObjeId, iObjeId)
        PrepRecIdData(sLocId, iLocId)
        PrepRecIdData(sRepoId, iRepoId)

        ' Buttons are refreshed again now that iCnt holds this file's counts.
        SetButtons()
        SetListButtons()

        ' Runs last, because it needs both the trimmed sAllRecId and the reduced sIdRef1.
        PrepIdUsed()

    End Sub

    ''' <summary>
    ''' Reads the file without storing records. Element 0 counts every line, including HEAD, and
    ''' elements 1 to 8 count level-0 records by tag, as ReadGedData expects. aRecId and aRecTyp are
    ''' filled in parallel with each record's id and type letter.
    ''' </summary>
    Private Function GetRecsOfFile(ByVal sFile As String) As Integer()
        '   Read GED-file for record types; add into array
        '   Called from: ReadGedData()
        '   Calls: (Bas)  FileOpen4Read, GetIdNo0, SortData_AL_AL

        Dim sLine As String, iPos As Integer, sRecId As String
        Dim iCntRec(8) As Integer
        aRecId.Clear()
        aRecTyp.Clear()

        oFiR = Base.FileOpen4Read(sFile, False) 'Read Ged-File
        oFiR.ReadLine() ' 0 HEAD
        iCntRec(0) = 1

        sLine = oFiR.ReadLine
        Do While sLine IsNot Nothing
            iCntRec(0) += 1
            sLine = sLine.TrimStart

            If sLine.StartsWith("0") Then
                sRecId = Base.GetIdNo0(sLine)

                ' is RecId
                iPos = sLine.IndexOf("@ ")
                ' Requires an xref before the tag, so lines such as '0 HEAD' and '0 TRLR' are not
                ' counted as records.
                If iPos > 2 Then
                    sLine = sLine.Substring(iPos + 2)
                    iPos = sLine.IndexOf(" ")
                    If iPos > 2 Then sLine = sLine.Substring(0, iPos)
                    ' SNOTE is counted with NOTE, matching FindRtyp, which gives both the type
                    ' 'N'.
                    If sLine = "SNOTE" Then sLine = "NOTE"

                    ' Maps the tag to a position. For example, '0 @S1@ SOUR' gives 4, counted in
                    ' element 4 with type 'S'. SUBM and SUBN give 8 and 9 and are skipped. A tag
                    ' not in the list gives 0.
                    iPos = 1 + Array.IndexOf(New String() {"INDI", "FAM", "NOTE", "SOUR", "OBJE", "_LOC", "REPO", "SUBM", "SUBN"}, sLine)
                    If iPos > 0 AndAlso iPos < 8 Then
                        iCntRec(iPos) += 1
                        aRecTyp.Add(New String() {"", "I", "F", "N", "S", "O", "L", "R"}(iPos))
                        aRecId.Add(sRecId)
                    ElseIf iPos = 0 Then
                        iCntRec(8) += 1
                        aRecTyp.Add("R")
                        aRecId.Add(sRecId)
                    End If
                End If
            End If
            sLine = oFiR.ReadLine
        Loop
        oFiR.Close()

        ' The two lists are handed to SortData_AL_AL together, so ids and type letters stay
        ' paired.
        Base.SortData_AL_AL(aRecId, aRecTyp)

        Return iCntRec

    End Function

    ''' <summary>
    ''' Restarts aBuff with sFrst and classifies that line. The tests run from specific to general,
    ''' so the catch-all '0 @*@ *' must stay after the named tags. SUBM/SUBN get 'U', for which
    ''' ReadGedData has no branch, so those records are not stored.
    ''' </summary>
    Private Function FindRtyp() As Char
        ' ============================================================================================ FindRtyp()
        '   find record type
        '   Called from: ReadGedData
        ' ============================================================================================

        Dim sLine As String

        aBuff.Clear()
        aBuff.Add(sFrst)

        If sFrst Like "0 @*@ INDI*" Then
            sLine = "I"
        ElseIf sFrst Like "0 @*@ FAM*" Then
            sLine = "F"
        ElseIf sFrst Like "0 @*@ SOUR*" Then
            sLine = "S"
        ElseIf sFrst Like "0 @*@ NOTE*" Then
            sLine = "N"
        ElseIf sFrst Like "0 @*@ SNOTE*" Then
            sLine = "N"
        ElseIf sFrst Like "0 @*@ OBJE*" Then
            sLine = "O"
        ElseIf sFrst Like "0 @*@ _LOC*" Then
            sLine = "L"
        ElseIf sFrst Like "0 @*@ SUB[MN]*" Then
            sLine = "U" ' unknown
        ElseIf sFrst Like "0 @*@ *" Then
            sLine = "R"
        ElseIf sFrst.StartsWith("0 TRLR") Then
            sLine = "T"
        Else
            sLine = "X" ' unknown
        End If
        Return CChar(sLine)
    End Function

    ''' <summary>
    ''' Builds reverse references: for each id held in sIdRef1, sIdRefx at the same index collects
    ''' the keys of all records whose id list in sAllRecId contains it.
    ''' </summary>
    Private Sub PrepIdUsed()
        ' ============================================================================================ PrepIdUsed()
        '   find Id records 
        '   Called from: ReadGedData
        ' ============================================================================================

        Dim i1 As Integer, i1Start As Integer
        Dim a1() As String
        Dim iPos As Integer

        prbMain.Visible = iAnzAllRec > 1000
        prbMain.Maximum = iAnzAllRec
        prbMain.Value = 0

        ' sIdRefx runs parallel to sIdRef1, with iAnzIdRef1 entries.
        ReDim sIdRefx(iAnzIdRef1 - 1) 'Id used in Chil, Husb, Wife, _Asso

        For i1Start = 0 To iAnzAllRec - 1
            If i1Start Mod 100 = 0 Then
                WriteTss(lMs(12) & i1Start.ToString("#,##0") & " (=> " & iAnzAllRec.ToString("#,##0") & ")")
                prbMain.Value = Math.Min(i1Start, prbMain.Maximum)
                System.Windows.Forms.Application.DoEvents()
            End If

            ' For example, if record 'F@F1@' lists '@I1@¤@I2@' and '@I1@' sits at index 0 of
            ' sIdRef1, then sIdRefx(0) gains '¤F@F1@'.
            a1 = sAllRecId(1, i1Start).Split("¤"c) : For i1 = 0 To a1.Length - 1

                ' Array.BinarySearch gives a valid result only if sIdRef1 is in ascending order; a
                ' negative result means the id is not referenced.
                iPos = Array.BinarySearch(sIdRef1, a1(i1))
                If iPos > -1 Then
                    sIdRefx(iPos) &= "¤" & sAllRecId(0, i1Start)
                End If
            Next i1
        Next i1Start
        prbMain.Visible = False
        ' Removes the separator that the first append put in front of each list.
        For i1 = 0 To iAnzIdRef1 - 1
            sIdRefx(i1) = sIdRefx(i1).TrimStart("¤"c)
        Next i1
    End Sub

    ''' <summary>
    ''' Sorts sIdRef1 ascending with the default comparer and writes it back in place, the order
    ''' that the binary search in PrepIdUsed relies on.
    ''' </summary>
    Private Sub SortIdRef1()
        ' ============================================================================================ SortIdRef1()
        '   sort array s_IdRef1
        ' ============================================================================================

        Dim aList As New ArrayList ' for sorting Id-index

        aList.Clear()
        aList.AddRange(sIdRef1)
        aList.Sort()
        aList.CopyTo(sIdRef1)
        Dim i1 As Integer
        For i1 = 0 To aList.Count - 1
            sIdRef1(i1) = aList(i1).ToString
        Next
    End Sub


    ''' <summary>
    ''' Sorting and searching are available only while individuals are listed or names are added. Go
    ''' needs more than bGo items in the list.
    ''' </summary>
    Private Sub SetButtons()
        ' ==== Called by ReadGedData
        If cListed <> "I" AndAlso Not chkNameAdd.Checked Then
            cmdSort.Enabled = False
        Else
            cmdSort.Enabled = True
        End If

        cmdSuch.Enabled = cListed = "I" OrElse chkNameAdd.Checked
        cmdGo.Enabled = lstRec.Items.Count > bGo
    End Sub

    ''' <summary>
    ''' A list button is enabled when its type has records, except the button of the list currently
    ''' shown. The REPO button follows only iCnt(7).
    ''' </summary>
    Private Sub SetListButtons()
        ' ============================================================================================ SetListButtons()
        '   set list buttons according Record in List
        '   Called from: ReadGedData
        ' ============================================================================================

        cmdIndi.Enabled = iCnt(1) > 0
        cmdFam.Enabled = iCnt(2) > 0
        cmdNote.Enabled = iCnt(3) > 0
        cmdSour.Enabled = iCnt(4) > 0
        cmdObje.Enabled = iCnt(5) > 0
        cmdLoc.Enabled = iCnt(6) > 0
        cmdRepo.Enabled = iCnt(7) > 0

        Select Case cListed
            Case "I" : cmdIndi.Enabled = False
            Case "F" : cmdFam.Enabled = False
            Case "N" : cmdNote.Enabled = False
            Case "S" : cmdSour.Enabled = False
            Case "O" : cmdObje.Enabled = False
            Case "L" : cmdLoc.Enabled = False
            Case "R" : cmdRepo.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' A right-click passes the item under the pointer to ListRecordUsed. Clicks outside any item
    ''' give -1 and do nothing, and exceptions are caught and ignored.
    ''' </summary>
    Private Sub LstRec_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
          Handles lstRec.MouseDown
        ' ============================================================================================ lstRec_MouseDown()
        '   right mouse click -> show mouse list of records
        ' ============================================================================================

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                If e.Button = MouseButtons.Right Then
                    Dim iPos As Integer = lstRec.IndexFromPoint(New Point(e.X, e.Y))
                    If iPos >= 0 Then ' invoke the listbox clicked
                        ListRecordUsed(lstRec.Items(iPos))
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Empty handler, so a single click or a selection change shows nothing; only a double-click
    ''' opens a record.
    ''' </summary>
    Private Sub LstRec_NoAction(ByVal sender As Object, ByVal e As System.EventArgs) _
          Handles lstRec.SelectedIndexChanged, lstRec.Click
        ' ============================================================================================ lstRec_NoAction()
        '   no action on click or change sel item (in ListBox)
        ' ============================================================================================
    End Sub

    Private Sub LstRec_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
          Handles lstRec.DoubleClick
        ' ============================================================================================ lstRec_Click()
        '   double click on list Box: show record
        ' ============================================================================================

        ListRecord(sLin:=lstRec.SelectedItem)
    End Sub

    Sub ListRecord(ByVal sLin As String)
        ' ============================================================================================ ListRecord()
        '   gets record from GED-Data and shows it
        '   Called from: lstRec_Click
        ' ============================================================================================

        Dim iPos1 As Integer
        Dim sId As String = "", sTyp As String = ""
        ' The local cRtyp shadows the form's field, so showing a record leaves the reading state
        ' untouched.
        Dim iLst As Integer, sCont As String = "", cRtyp As Char

        If sLin Is Nothing Then Exit Sub
        cOutTyp = "R"
        ' Record line form: for '@I1@ INDI', '@ ' is at index 3, so sId is '@I1@' and sTyp is
        ' 'INDI', cut at the first space or '¤'.
        If sLin.StartsWith("@") Then
            iPos1 = sLin.IndexOf("@ ")
            sId = sLin.Substring(0, iPos1 + 1)
            sTyp = sLin.Substring(iPos1 + 2)
            iPos1 = sTyp.IndexOfAny(New Char() {" "c, "¤"c})
            If iPos1 > 2 Then sTyp = sTyp.Substring(0, iPos1)
        Else
            ' Reference form: for '1 HUSB @I1@', ' @' is at index 6, so sTyp is 'HUSB' and the id
            ' comes from GetIdNo. Tags shorter than three characters leave sId empty.
            iPos1 = sLin.IndexOf(" @")
            If iPos1 > 4 Then
                sId = Base.GetIdNo(sLin)
                sTyp = sLin.Substring(2, iPos1 - 2)
            End If
        End If
        ' A line with no id opens nothing.
        If sId = "" Then Exit Sub

        boColor = chkColor.Checked

        sIdAct = sId

        ' Maps the tag to the array to search. HUSB, WIFE and CHIL point to individuals; FAMC and
        ' FAMS point to families. Names are added only to individuals and families.
        Select Case sTyp

            Case "INDI", "HUSB", "WIFE", "CHIL" : cRtyp = "I"
                iLst = FindIndexOf(cRtyp, sId)
                If iLst > -1 Then
                    If boNamAdd Then
                        sCont = AddName(sDatI(1, iLst).ToString, cRtyp)
                    Else ' not add name-data
                        sCont = sDatI(1, iLst).ToString
                    End If
                End If

            Case "FAM", "FAMC", "FAMS" : cRtyp = "F"
                iLst = FindIndexOf(cRtyp, sId)
                If iLst > -1 Then
                    If boNamAdd Then
                        sCont = AddName(sDatF(1, iLst).ToString, cRtyp)
                    Else ' not add name-data
                        sCont = sDatF(1, iLst).ToString
                    End If
                End If

            ' An association may point to either kind of record, so individuals are searched first
            ' and families second.
            Case "ASSO", "_ASSO"
                iLst = FindIndexOf("I", sId)
                If iLst > -1 Then
                    If boNamAdd Then
                        sCont = AddName(sDatI(1, iLst).ToString, "I")
                    Else ' not add name-data
                        sCont = sDatI(1, iLst).ToString
                    End If
                Else
                    iLst = FindIndexOf("F", sId)
                    If iLst > -1 Then
                        If boNamAdd Then
                            sCont = AddName(sDatF(1, iLst).ToString, "F")
                        Else ' not add name-data
                            sCont = sDatF(1, iLst).ToString
                        End If
                    End If
                End If

            Case "NOTE", "SNOTE"
                iLst = FindIndexOf("N", sId)
                If iLst > -1 Then
                    sCont = sDatN(1, iLst).ToString
                End If

            Case "SOUR" : cRtyp = "S"
                iLst = FindIndexOf(cRtyp, sId)
                If iLst > -1 Then
                    sCont = sDatS(1, iLst)
                End If

            Case "_LOC" : cRtyp = "L"
                iLst = FindIndexOf(cRtyp, sId)
                If iLst > -1 Then
                    sCont = sDatL(1, iLst).ToString
                End If

            Case "OBJE" : cRtyp = "O"
                iLst = FindIndexOf(cRtyp, sId)
                If iLst > -1 Then
                    sCont = sDatO(1, iLst).ToString
                End If

            ' Any other tag is looked up among REPO and other-tag records.
            Case Else
                iLst = FindIndexOf("R", sId)
                If iLst > -1 Then
                    sCont = sDatR(1, iLst).ToString
                End If

        End Select

        ' Returns without a window when the id is unknown.
        If sCont.Length = 0 Then Exit Sub

        Dim frmx As New frmShowRec
        frmx.lstShow.Font = New Font("Courier New", CSng(iFontSize))
        frmx.Text = sId & lMs(29)
        frmx.Width = iWidthRec
        frmx.lstShow.ItemHeight = lstRec.ItemHeight

        frmx.lstShow.BeginUpdate()
        frmx.lstShow.Items.Clear()
        ' Splitting on '¤' undoes the join made in ReadGedData, so each file line becomes one list
        ' line; Show is non-modal, so several records can stay open.
        frmx.lstShow.Items.AddRange(sCont.Split("¤"c))
        frmx.lstShow.EndUpdate()

        frmx.Show()
    End Sub

#End Region ' Read GED-Data


End Class
