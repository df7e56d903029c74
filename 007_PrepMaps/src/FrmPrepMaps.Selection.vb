' Selects person records, widens the selection to ancestors or descendants, and condenses the
' selected persons into one output row per map place. SelectPersons sets the boDaI(0,·) marks,
' either by key or by group and date. Prep_iFndI turns those marks into the index list iFndI with
' its count iAnzSel. SelectPerson_VfNk walks relatives from iFndI and rewrites the marks.
' Condense_Pers2Plac reads iFndI, so marks changed by the relative walk reach it only after
' Prep_iFndI runs again. Everything works on the shared record table sDaI, where columns hold
' fields and the second index is the record, and writes rows into sOut with upper bound iOut;
' AddResiPlac2sOut adds residence places after the person places.
Imports System.Web

Imports OFB_Base

Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

#Region " variables "

    ' general variables

    ' variables used for par suche only

    Private Sub SelectPersons()

        ' look for each person record contains defined grouping string
        boErr = False
        ' Clears the previous result: boFnd gets one False flag per record and the count starts at
        ' zero, but boDaI(0,·) marks are only ever set here, never cleared.
        iFnd = 0
        ReDim boFnd(iRecI - 1)
        For c = 0 To iRecI - 1
            boFnd(c) = False
        Next c

        If boIndi Then  ' by indi key only
            For ix = 0 To iRecI - 1
                ' The position returned by aInR.IndexOf is used directly as a record index, so
                ' aInR must list keys in record order; the same lookup repeats on each pass and
                ' the first hit ends the loop, so at most one person is marked.
                Dim i = aInR.IndexOf(sSelGrp)
                If i > -1 Then
                    boFnd(i) = True
                    boDaI(0, i) = True  ' working array
                    iFnd += 1
                    ' Each hit is listed as column 18, then columns 0 and 1, then the column-22
                    ' date.
                    aFndP.Add(sDaI(18, i) & ": " & sDaI(0, i) & ", " & sDaI(1, i) & " - BC: " & sDaI(22, i))
                    Exit For
                End If
            Next ix
        Else
            For ix = 0 To iRecI - 1
                ' A record qualifies when its non-empty group column 23 equals sSelGrp and its
                ' column-22 date differs from sDat0 and lies within sSelDate(0) to sSelDate(1)
                ' inclusive, compared as strings.
                If sDaI(23, ix).Length > 0 AndAlso sDaI(23, ix) = sSelGrp AndAlso sDaI(22, ix) <> sDat0 AndAlso sDaI(22, ix) >= sSelDate(0) AndAlso sDaI(22, ix) <= sSelDate(1) Then
                    boFnd(ix) = True
                    boDaI(0, ix) = True
                    iFnd += 1
                    aFndP.Add(sDaI(18, ix) & ": " & sDaI(0, ix) & ", " & sDaI(1, ix) & " - BC: " & sDaI(22, ix))
                End If
            Next ix
        End If

        ' exit if no records were found
        If iFnd = 0 Then
            ' With no match boErr is set and the method leaves before any confirmation.
            WriteTss(lMs(26))
            boErr = True
            Exit Sub
        End If

        ' confirm picked amount
        If boQuiet Then Exit Sub
        ' In quiet mode the selection is accepted without asking.
        Dim myResult = MessageBox.Show(iFnd & lMs(27), lMb(17), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If myResult = Windows.Forms.DialogResult.No Then
            WriteTss(lMs(28))
            ' Declining only zeroes iFnd; boErr stays False and the boDaI marks stay set.
            iFnd = 0
        End If

    End Sub

    ''' <summary>
    ''' Compacts the boDaI(0,·) marks into ascending record indexes; e.g. marks F,T,F,T give iFndI =
    ''' {1,3} and iAnzSel = 2, and with no marks ReDim Preserve to -1 leaves an empty array.
    ''' </summary>
    Private Sub Prep_iFndI()

        ' check for iFund array dimension
        ReDim iFndI(iRecI - 1)
        iAnzSel = 0
        For c = 0 To iRecI - 1
            If boDaI(0, c) Then
                iFndI(iAnzSel) = c
                iAnzSel += 1
            End If
        Next c
        ReDim Preserve iFndI(iAnzSel - 1)

    End Sub

    ''' <summary>
    ''' Walks breadth-first from each iFndI person over parent links in column 19 when boVorf is
    ''' set, or child links in column 20 otherwise; alPer is the queue and ix its read cursor, so
    ''' the Do loop ends once every queued person is visited. boSelP keeps a relative from being
    ''' queued twice, and boDoneP is shared by all start persons, so overlapping trees are expanded
    ''' only once.
    ''' </summary>
    Private Sub SelectPerson_VfNk()
        ' parents/children of selected persons

        Dim ix, iy, c, iPar As Integer
        Dim boSelP() As Boolean = New Boolean(iRecI - 1) {}
        Dim boDoneP() As Boolean = New Boolean(iRecI - 1) {}
        Dim alPer As New ArrayList()
        Dim sPar() As String

        ' initialize erg. arrays
        For ix = 0 To iRecI - 1
            boSelP(ix) = False
            boDoneP(ix) = False
        Next ix

        If boVorf Then    ' Vorfahren
            For c = 0 To iAnzSel - 1
                ix = 0
                alPer.Clear()
                alPer.Add(iFndI(c))
                Do
                    If Not boDoneP(CInt(alPer(ix))) Then
                        If sDaI(19, CInt(alPer(ix))) <> "" Then
                            ' Links are semicolon-separated record indexes, and each must convert
                            ' with CInt.
                            sPar = sDaI(19, CInt(alPer(ix))).Split(";"c)
                            ' recording and marking of parents indexes for the actual person
                            For iy = 0 To sPar.Length - 1
                                iPar = CInt(sPar(iy))
                                If Not boSelP(iPar) Then
                                    alPer.Add(iPar)
                                    boSelP(iPar) = True
                                End If
                            Next iy
                        End If
                        boDoneP(CInt(alPer(ix))) = True
                    End If
                    ix += 1
                Loop Until ix = alPer.Count
                ' In ancestor mode the start person is marked after its walk, while the descendant
                ' branch marks it before starting.
                boSelP(CInt(alPer(0))) = True
            Next c
        Else    ' die Nachkommen
            For c = 0 To iAnzSel - 1
                ix = 0
                alPer.Clear()
                alPer.Add(iFndI(c))
                boSelP(CInt(alPer(0))) = True
                Do
                    If Not boDoneP(CInt(alPer(ix))) Then
                        If sDaI(20, CInt(alPer(ix))) <> "" Then
                            sPar = sDaI(20, CInt(alPer(ix))).Split(";"c)
                            ' recording and marking of children indexes for the actual person
                            For iy = 0 To sPar.Length - 1
                                iPar = CInt(sPar(iy))
                                If Not boSelP(iPar) Then
                                    alPer.Add(iPar)
                                    boSelP(iPar) = True
                                End If
                            Next iy
                        End If
                        boDoneP(CInt(alPer(ix))) = True
                    End If
                    ix += 1
                Loop Until ix = alPer.Count
            Next c
        End If


        ' adapt record selection under place criteria 
        ' no records with no or unknown date and event in conjunction with selected marked parent or child 
        For i = 0 To iRecI - 1
            ' A record passes when at least one event slot has a place (columns 3, 7, 11, 15) and
            ' a non-empty column two further on (5, 9, 13, 17), which Condense_Pers2Plac reads as
            ' coordinates, and also a column-22 date or, by mode, a column-26 or column-27 date
            ' differing from sDat0.
            boDaI(1, i) = ((sDaI(3, i) <> "" AndAlso sDaI(5, i) <> "") OrElse
                           (sDaI(7, i) <> "" AndAlso sDaI(9, i) <> "") OrElse
                           (sDaI(11, i) <> "" AndAlso sDaI(13, i) <> "") OrElse
                           (sDaI(15, i) <> "" AndAlso sDaI(17, i) <> "")) AndAlso
                          (sDaI(22, i) <> sDat0 OrElse sDaI(CInt(IIf(boVorf, 26, 27)), i) <> sDat0)
            ' Previously selected persons and newly found relatives are kept only if they pass
            ' that test, so a relative whose only place lacks coordinates stays unmarked and a
            ' selected person can be dropped.
            boDaI(0, i) = boDaI(1, i) AndAlso (boDaI(0, i) OrElse boSelP(i))
        Next i

    End Sub

    ''' <summary>
    ''' Builds per-place data: aPlacOut, aGovOut, [iS] (coordinates) and aMapIndi (person indexes)
    ''' share one index per place, so items must be added and removed in all four together.
    ''' </summary>
    Private Sub Condense_Pers2Plac()

        Dim i, iy, c, iP, ic As Integer
        Dim [iS] As New ArrayList()
        Dim sSI() As String
        Dim sF As String
        Dim iBi(), iDi(), iMLi() As Integer

        ' gather all places in separate arry
        Dim iQI() As Integer = {0, 0}
        ' call function in this same module to gather the links to the query pages
        InitLinkDef()
        aPlacOut.Clear()
        aMapIndi.Clear()
        aGovOut.Clear()
        For c = 0 To 3
            iNode(c) = 0
        Next c
        ' Place with all individuals for map text
        For i = 0 To iAnzSel - 1
            ' iy walks the four event slots 3, 7, 11 and 15; iy+1 holds the GOV id and iy+2 the
            ' coordinates.
            For iy = 3 To 15 Step 4
                If sDaI(iy, iFndI(i)) <> "" Then
                    ip = aPlacOut.IndexOf(sDaI(iy, iFndI(i)))
                    If ip < 0 Then
                        aPlacOut.Add(sDaI(iy, iFndI(i)))
                        aGovOut.Add(sDaI(iy + 1, iFndI(i)))
                        [iS].Add(sDaI(iy + 2, iFndI(i)))
                        ' Indexes are wrapped as ";n;" so the IndexOf test for 12 cannot hit 112;
                        ' adding 12 to ";5;" gives ";5;12;".
                        aMapIndi.Add(";" & iFndI(i) & ";")
                    Else
                        ' A later person at the same place can supply coordinates the first one
                        ' lacked.
                        If [iS](ip).ToString() = "" Then [iS](ip) = sDaI(iy + 2, iFndI(i))
                        ic = aMapIndi(ip).ToString().IndexOf(";" & iFndI(i) & ";")
                        If ic < 0 Then aMapIndi(ip) &= iFndI(i) & ";"
                    End If
                End If
            Next iY
        Next i
        ' remove possible empty item
        c = 0
        Do While c < [iS].Count
            ' Places still without coordinates are dropped from all four lists, and c advances
            ' only when nothing was removed; survivors are trimmed, so ";5;12;" becomes "5;12".
            If [iS](c).ToString().Length = 0 Then
                [iS].RemoveAt(c)
                aGovOut.RemoveAt(c)
                aPlacOut.RemoveAt(c)
                aMapIndi.RemoveAt(c)
            Else
                aMapIndi(c) = aMapIndi(c).ToString().Trim(";"c)
                c += 1
            End If
        Loop

        ' prepare output array
        iOut = [iS].Count - 1
        ' iOut is the upper bound, -1 when no place remains, which leaves sOut with an empty
        ' second dimension.
        ReDim sOut(8, iOut)     ' nodes, place text, lng, lati, Gov, indiIdx, BC, GE links, GT links
        ReDim iBi(iOut), iDi(iOut), iMLi(iOut)
        ' test for birth/christen or death/burial 
        For c = 0 To iOut
            iBi(c) = 0
            iDi(c) = 0
            iMLi(c) = 0
            If aMapIndi(c).ToString().Length > 0 Then
                sSI = aMapIndi(c).ToString().Split(";"c)
                iMLi(c) = sSI.Length
                For i = 0 To sSI.Length - 1
                    ip = CInt(sSI(i))
                    ' iBi counts persons with a known column-22 date whose column-32 place is this
                    ' place, iDi does likewise with column 24 and column bsDaI, and iMLi is the
                    ' number of persons at the place.
                    If sDaI(22, ip) <> sDat0 AndAlso sDaI(32, ip) = aPlacOut(c) Then iBi(c) += 1
                    If sDaI(24, ip) <> sDat0 AndAlso sDaI(bsDaI, ip) = aPlacOut(c) Then iDi(c) += 1
                Next i
            End If
        Next c
        ' gathering data from rest of selected persons
        For ix = 0 To iOut

            For iy = 0 To 8
                sOut(iY, ix) = ""
            Next iy

            ' ------------------------------------------------------------
            ' consolidate SDai with aPlacTxt, aLng,  aLat, aGov
            ' ------------------------------------------------------------

            sSI = [iS](ix).ToString().Split(";"c)
            ' The coordinate signs pick a slot: iQI(0) is 1 for a negative first value, iQI(1) is
            ' 3 for a negative second value; e.g. "-3.7;40.4" gives {1,2} and bumps iNode(2),
            ' while "7.1;-5.2" gives {0,3} and bumps iNode(1).
            iQI(0) = CInt(IIf(sSI(0).StartsWith("-"), 1, 0))
            iQI(1) = CInt(IIf(sSI(1).StartsWith("-"), 3, 2))
            iNode(CInt(IIf(iQI(0) = 0, iQI(1) - 2, iQI(1)))) += 1
            sOut(0, ix) = sQtr(iQI(0)) & " and " & sQtr(iQI(1))
            sOut(1, ix) = CStr(aPlacOut(ix))
            sOut(2, ix) = sSI(0)
            sOut(3, ix) = sSI(1)
            If aGovOut(ix).ToString().Length > 0 Then sOut(4, ix) = sLnkGov(0) & aGovOut(ix) & sLnkGov(1)
            ' A place without persons gets a quoted blank.
            sOut(5, ix) = Chr(34) & " " & Chr(34)
            If aMapIndi(ix).ToString().Length > 0 Then
                sOut(5, ix) = PrepNachnamen(ix)
            End If
            sOut(6, ix) = iMLi(ix).ToString()
            ' "| " is pre-replaced by "%7C+", which UrlEncode turns into "%257C%2b" and the last
            ' Replace restores, so "A| B" ends as "A%7C+B" while other characters get normal
            ' encoding.
            sF = HttpUtility.UrlEncode(aPlacOut(ix).ToString.Replace("| ", "%7C+")).Replace("%257C%2b", "%7C+")
            ' ------------------------------------------------------------
            ' Linkage to ancestors and descendants
            ' ------------------------------------------------------------

            ' both ancestors and descendants links for a place
            Select Case bDbTyp
                ' Type 1 gives separate birth and death links, each only when more than one such
                ' event lies at the place.
                Case 1
                    If boLinkOrt AndAlso iBi(ix) > 1 Then sOut(7, ix) = sLnkNam(0) & sF & "&e=geburt&sort_by=zuname" & sLnkNam(1)
                    If boLinkOrt AndAlso iDi(ix) > 1 Then sOut(8, ix) = sLnkNam(0) & sF & "&e=tod&sort_by=zuname" & sLnkNam(2)
                Case 2, 3
                    ' Types 2 and 3 give one combined link when births and deaths together exceed
                    ' one.
                    If boLinkOrt AndAlso iBi(ix) + iDi(ix) > 1 Then sOut(7, ix) = sLnkNam(0) & sF & sLnkNam(1)
                    sOut(8, ix) = ""
                Case 5
                    If boLinkOrt Then
                        ' Type 5 also links a place that has persons and appears in aResiP, even
                        ' with at most one event.
                        If iBi(ix) + iDi(ix) > 1 OrElse (iMLi(ix) > 0 AndAlso aResiP.IndexOf(aPlacOut(ix)) > -1) Then
                            ' Lookup key: spaces removed, ",," collapsed and "&amp;" unescaped.
                            ' The second try puts ", " after each comma.
                            Dim sHelp As String = aPlacOut(ix).ToString().Replace(" ", "").Replace(",,", ",").Replace("&amp;", "&")
                            Dim i1 As Integer = aOfbPlac.IndexOf(sHelp)
                            If i1 < 0 Then
                                i1 = aOfbPlac.IndexOf(sHelp.Replace(",", ", "))
                            End If
                            If i1 > -1 Then
                                ' aOfbPlac1 runs parallel to aOfbPlac; field 1 of its entry names
                                ' the vo3_ page and field 0 the anchor.
                                Dim sOfb = aOfbPlac1(i1).ToString().Split(";"c)
                                sOut(7, ix) = Base.InsDat(sLnkNam(0), CStr(IIf(boLng, "de/", "en/")), "", "", "") & "vo3_" & sOfb(1) & ".html#" & sOfb(0) & sLnkNam(1)
                            Else
                                ' Unmatched keys are collected once each in aErrO.
                                If aErrO.IndexOf(sHelp) < 0 Then
                                    aErrO.Add(sHelp)
                                End If
                            End If
                        End If
                    End If
                    sOut(8, ix) = ""
                Case Else
                    sOut(7, ix) = ""
                    sOut(8, ix) = ""
            End Select
        Next ix
        ' Residence places are appended after the person places, so iOut is passed as the last
        ' filled row.
        If boResiPlac AndAlso aResiP.Count > 0 Then
            AddResiPlac2sOut(iOut)
        End If

    End Sub

    ''' <summary>
    ''' Appends a row for each aResiP place not already in aPlacOut whose parallel aResiMG entry, in
    ''' the form "coordinates¤gov", carries coordinates; places dropped earlier for lacking
    ''' coordinates can come back here.
    ''' </summary>
    Private Sub AddResiPlac2sOut(iVon As Integer)

        Dim ix As Integer = iVon
        Dim sF As String
        Dim [iS] As New ArrayList()
        Dim sPo() As String
        Dim sF1(), sF2() As String
        Dim iQI(1) As Integer

        ' enlarge output array
        iOut += aResiP.Count
        ' ReDim Preserve may grow sOut because only its last dimension changes; it grows by the
        ' full count and is trimmed after the loop, e.g. iVon = 9 with three residence places, one
        ' already present, grows to 12 and ends at 11.
        ReDim Preserve sOut(8, iOut)
        For iy = 0 To aResiP.Count - 1
            ' in case node entry is already present don't fill it in a second time; a place with a
            ' GOV id but without coordinates ("¤gov") cannot be placed on the map
            If aPlacOut.IndexOf(aResiP(iy)) < 0 AndAlso Not aResiMG(iy).ToString().StartsWith("¤") Then
                ' Columns 5 and 6 stay empty because no persons are counted here.
                ix += 1
                For c = 0 To 8
                    sOut(c, ix) = ""
                Next c
                ' ------------------------------------------------------------
                ' consolidate SDai with aPlacTxt, aLng, aLat, aGov
                ' ------------------------------------------------------------

                sF1 = aResiMG(iy).ToString().Split("¤"c)
                sF2 = sF1(0).Split(";"c)
                iQI(0) = CInt(IIf(sF2(0).StartsWith("-"), 1, 0))
                iQI(1) = CInt(IIf(sF2(1).StartsWith("-"), 3, 2))
                iNode(CInt(IIf(iQI(0) = 0, iQI(1) - 2, iQI(1)))) += 1
                sOut(0, ix) = sQtr(iQI(0)) & " and " & sQtr(iQI(1))
                sOut(1, ix) = CStr(aResiP(iy))
                sOut(2, ix) = sF2(0)
                sOut(3, ix) = sF2(1)
                If sF1(1).ToString.Length > 0 Then sOut(4, ix) = sLnkGov(0) & sF1(1) & sLnkGov(1)
                sF = HttpUtility.UrlEncode(aResiP(iy).ToString.Replace("| ", "%7C+")).Replace("%257C%2b", "%7C+")

                ' ------------------------------------------------------------
                ' Linkage to ancestors and descendants
                ' ------------------------------------------------------------

                ' both ancestors and descendants links for a place
                If boLinkOrt Then
                    ' Unlike Condense_Pers2Plac, the link needs only boLinkOrt and no event count,
                    ' with the same lookup key and aErrO collection.
                    Dim sHelp As String = aResiP(iy).ToString().Replace(" ", "").Replace(",,", ",").Replace("&amp;", "&")
                    Dim i1 As Integer = aOfbPlac.IndexOf(sHelp)
                    If i1 < 0 Then
                        i1 = aOfbPlac.IndexOf(sHelp.Replace(",", ", "))
                    End If
                    If i1 > -1 Then
                        sPo = aOfbPlac1(i1).ToString().Split(";"c)
                        sOut(7, ix) = Base.InsDat(sLnkNam(0), CStr(IIf(boLng, "de/", "en/")), "", "", "") & "vo3_" & sPo(1) & ".html#" & sPo(0) & sLnkNam(1)
                    Else
                        If aErrO.IndexOf(sHelp) < 0 Then
                            aErrO.Add(sHelp)
                        End If
                    End If
                End If
            End If
        Next iy
        iOut = ix
        ReDim Preserve sOut(8, ix)

    End Sub

#End Region

End Class
