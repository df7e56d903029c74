' Turns the prepared per-place data into output text and writes it, together with helpers for link
' prefixes, the place cross-reference, the log and the status bar. GetTsvLngText fills the
' language texts in lOu, which InitLinkDef and PrepNachnamen splice into links and surname lists.
' GetTsvHeadText splits the header text box into the nine title parts that TsvOut writes before
' the rows of sOut. PrepNachnamen turns one place's person id list into a quoted multi-line cell
' of surnames with counts and value ranges. OpenLog must run before LogWrite, Err2Log and
' Err2LogO, which all write to the shared oFiLog.
Imports System.IO
Imports System.Text
Imports FB = OFB_Base.OFB_Base

Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one table cell for the place at iOutIdx. The person ids stored there are grouped by
    ''' surname (sDaI row 1), and each group gets a count and a range taken from sDaI rows 26 and
    ''' 27. Groups are ordered by count, at most iPersList of them are listed, and the rest are
    ''' folded into one summary line.
    ''' </summary>
    Private Function PrepNachnamen(ByVal iOutIdx As Integer) As String
        ' Die Funktion sortiert die Nachnamen der Personen an diesem Ort, berücksichtigt die OSM-
        ' Zeichenfelder-Grenze und gibt einen String mit OSM-relevanten Daten zurück

        Dim sPn As String, iNrPers As Integer

        Dim sPersIds() As String, iBd As Integer
        Dim sWrkSn(,) As String, sWrkBd(,) As String
        Dim sNachNam(,) As String, iNachN As Integer

        Dim sAkt, sDsp, sDpl, sWrk As String
        Dim i, iTst, iDs, iSum As Integer
        Dim iTab1, iTab2, iTab3, iTab4 As Integer

        ' The ids are separated by semicolons; Split always returns at least one element, so
        ' iNrPers, the last index, is at least 0.
        sPersIds = aMapIndi(iOutIdx).ToString.Split(";"c)
        iNrPers = sPersIds.Length - 1
        ReDim sWrkSn(2, iNrPers)
        ' sWrkBd is only filled for the types handled in the second branch; this one-column size
        ' gives it an allocation for type 1, where it is not read.
        ReDim sWrkBd(2, 0)

        ' Vorbereitung zum Sortieren der Namen
        Select Case bDbTyp
            ' Type 1 uses only one of the two values: column 26 when boVorf is set, column 27
            ' otherwise. iTab1 to iTab3 set the walk through the sorted rows, forwards from 0 for
            ' column 26 and backwards from iNrPers for column 27.
            Case 1
                If boVorf Then
                    For i = 0 To iNrPers
                        iBd = CInt(sPersIds(i))
                        sWrkSn(0, i) = sDaI(1, iBd)
                        sWrkSn(1, i) = sDaI(26, iBd)
                        sWrkSn(2, i) = CStr(iBd)
                    Next i
                    Base.SortString_2Z(sWrkSn, 0, iNrPers, 0, 1, True)
                    iTab1 = 0
                    iTab2 = iNrPers
                    iTab3 = 1
                Else
                    For i = 0 To iNrPers
                        iBd = CInt(sPersIds(i))
                        sWrkSn(0, i) = sDaI(1, iBd)
                        sWrkSn(1, i) = sDaI(27, iBd)
                        sWrkSn(2, i) = CStr(iBd)
                    Next i
                    Base.SortString_2Z(sWrkSn, 0, iNrPers, 0, 1, True)
                    iTab1 = iNrPers
                    iTab2 = 0
                    iTab3 = -1
                End If
            ' The other types keep both values, sWrkSn with column 26 and sWrkBd with column 27,
            ' and each array is sorted with the surname as first key.
            Case 0, 2, 3, 4, 5
                ReDim sWrkBd(2, iNrPers)
                For i = 0 To iNrPers
                    iBd = CInt(sPersIds(i))
                    sWrkSn(0, i) = sDaI(1, iBd)
                    sWrkSn(1, i) = sDaI(26, iBd)
                    sWrkSn(2, i) = CStr(iBd)

                    sWrkBd(0, i) = sDaI(1, iBd)
                    sWrkBd(1, i) = sDaI(27, iBd)
                    ' Storing 9000 minus the value gives larger values smaller keys, e.g. 1890
                    ' gives 7110 and 1820 gives 7180, so an ascending order on surname and this
                    ' key puts each surname's largest column-27 value first.
                    sWrkBd(2, i) = CStr(9000 - CInt(sWrkBd(1, i)))
                Next
                Base.SortString_2Z(sWrkSn, 0, iNrPers, 0, 1, True)
                Base.SortString_2Z(sWrkBd, 0, iNrPers, 0, 2, True)
                iTab1 = 0
                iTab2 = iNrPers
                iTab3 = 1
        End Select
        ' sNachNam holds one column per surname: row 0 the name, row 1 the range text, row 2 the
        ' count as a string, row 3 the id of the group's first person. It starts with 11 columns
        ' and grows by 100 whenever the last index is reached.
        iTab4 = 10
        sAkt = ""
        ReDim sNachNam(3, iTab4)
        iNachN = -1
        Select Case bDbTyp
            Case 1
                ' Rows with the same surname lie next to each other after sorting, so a change of
                ' name starts a new group; the group keeps row 1 and the id of its first row in
                ' walk order.
                For i = iTab1 To iTab2 Step iTab3
                    'Zählung der Personen je Nachname
                    If sWrkSn(0, i) = sAkt Then
                        sNachNam(2, iNachN) = CStr(1 + CInt(sNachNam(2, iNachN)))
                    Else
                        iNachN += 1
                        sNachNam(0, iNachN) = sWrkSn(0, i)
                        sAkt = sWrkSn(0, i)
                        sNachNam(1, iNachN) = sWrkSn(1, i)
                        sNachNam(2, iNachN) = CStr(1)
                        sNachNam(3, iNachN) = sWrkSn(2, i)
                    End If
                    If iNachN >= iTab4 Then
                        iTab4 += 100
                        ReDim Preserve sNachNam(3, iTab4)
                    End If
                Next
            Case 0, 2, 3, 4, 5
                For i = iTab1 To iTab2 Step iTab3
                    'Zählung der Personen je Nachname
                    If sWrkSn(0, i) = sAkt Then
                        sNachNam(2, iNachN) = CStr(1 + CInt(sNachNam(2, iNachN)))
                    Else
                        iNachN += 1
                        sNachNam(0, iNachN) = sWrkSn(0, i)
                        sAkt = sWrkSn(0, i)
                        ' Both work arrays hold the same surnames, so a surname's group starts at
                        ' the same index i in each. When the two first values differ the range
                        ' becomes e.g. 1820-1890; when they are equal only one value is kept.
                        sNachNam(1, iNachN) = sWrkSn(1, i) & IIf(sWrkSn(1, i) = sWrkBd(1, i), "", "-" & sWrkBd(1, i))
                        sNachNam(2, iNachN) = CStr(1)
                        sNachNam(3, iNachN) = sWrkSn(2, i)
                    End If
                    If iNachN >= iTab4 Then
                        iTab4 += 100
                        ReDim Preserve sNachNam(3, iTab4)
                    End If
                Next
        End Select

        ' Cuts the array to the groups actually used; iNachN is at least 0 here because there is
        ' at least one id.
        ReDim Preserve sNachNam(3, iNachN)
        For i = 0 To iNachN
            ' Counts are zero-padded to five digits so that the string sort orders them
            ' numerically, e.g. 00007 and 00012, where 12 would otherwise compare below 7. The
            ' padding is removed again after sorting.
            sNachNam(2, i) = sNachNam(2, i).PadLeft(5, "0"c)
        Next
        ' Groups are ordered by the padded count, with the surname as second key.
        Base.SortString_2Z(sNachNam, 0, iNachN, 2, 0, False)
        For i = 0 To iNachN
            sNachNam(2, i) = sNachNam(2, i).TrimStart("0"c)
        Next

        ' Aufbereitung der Info für das Zeichenfeld
        If iNachN < iPersList Then
            sDsp = ""
            ' With fewer groups than iPersList, iTst becomes iNachN, so every group is listed and
            ' sDsp stays empty.
            iTst = Math.Min(iPersList, iNachN)
        Else
            ' Im sDsp: Anzahl weiterer Nachnamen, Gesamtzahl der Nennungen
            iDs = 0
            iSum = 0
            ' Groups from index iPersList onward are not listed; their number and the sum of their
            ' counts go into the summary. With iPersList 3 and counts 9, 5, 4, 2, 1, the last two
            ' groups give 2 further surnames and 3 mentions.
            For i = iPersList To iNachN
                iDs += 1
                iSum += CDbl(sNachNam(2, i))
            Next
            sDsp = CStr(iDs) & lOu(0) & CStr(iSum) & "x"
            ' Only the first iPersList groups, indexes 0 to iPersList - 1, are listed.
            iTst = iPersList - 1
        End If

        sWrk = ""
        For i = 0 To iTst
            sDpl = ""
            ' With boLinkName each surname becomes a link to its group's first person, built from
            ' sDaI row 18 with the surrounding @ signs trimmed; boOsm wraps it as [[url|name]].
            ' Type 0 matches no case here and leaves sDpl empty.
            If boLinkName Then
                Select Case bDbTyp
                    Case 1
                        sDpl = "https://ofb.genealogy.net/famreport.php?ofb=" & sOrtOut &
                                "&ID=" & sDaI(18, CInt(sNachNam(3, i))).Trim("@"c)
                        If boOsm Then sDpl = "[[" & sDpl & "|" & sNachNam(0, i) & "]]"
                    Case 2
                        sDpl = sUrlTng & "pedigree.php?tree=" & sStbKenn & "&personID=" &
                               sDaI(18, CInt(sNachNam(3, i))).Trim("@"c)
                        If boOsm Then sDpl = "[[" & sDpl & "|" & sNachNam(0, i) & "]]"
                    Case 3
                        sDpl = sUrlTng & "individual.php?ged=" & sStbKenn & "&pid=" &
                               sDaI(18, CInt(sNachNam(3, i))).Trim("@"c)
                        If boOsm Then sDpl = "[[" & sDpl & "|" & sNachNam(0, i) & "]]"
                    Case 4
                        sDpl = sUrlTng & sStbKenn & "?&type=fiche&i=" &
                               sDaI(18, CInt(sNachNam(3, i))).Trim("@"c).TrimStart("I"c)
                        If boOsm Then sDpl = "[[" & sDpl & "|" & sNachNam(0, i) & "]]"
                    Case 5
                        sDpl = sUrlTng & IIf(boLng, "de/", "en/") & sStbKenn & "ofb3k" &
                               sDaI(18, CInt(sNachNam(3, i))).Trim("@"c) & ".html"
                        If boOsm Then sDpl = "[[" & sDpl & "|" & sNachNam(0, i) & "]]"
                End Select
            Else
                sDpl = sNachNam(0, i)
            End If
            sPn = sNachNam(1, i)
            ' The values 0001 and 8000 are shown as ?? wherever they occur in the range text.
            sPn = sPn.Replace("0001", "??").Replace("8000", "??")

            ' Entries are separated by ♦️ and a line feed; the separator is left out only after
            ' the last listed entry when no summary follows. Type 1 prefixes its single value with
            ' lOu(1) or lOu(2) depending on boVorf. Outside OSM mode the name comes first and sDpl
            ' follows on its own line.
            Select Case bDbTyp
                Case 1
                    If boOsm Then
                        sWrk &= sDpl & ", " & IIf(boVorf, lOu(1), lOu(2)) & sPn & ", " & sNachNam(2, i) & "x " &
                                IIf(i = iTst AndAlso sDsp.Length = 0, "", "♦️" & vbLf)
                    Else
                        sWrk &= sNachNam(0, i) & ", " & IIf(boVorf, lOu(1), lOu(2)) & sPn & ", " & sNachNam(2, i) & "x " &
                                vbLf & sDpl & IIf(i = iTst AndAlso sDsp.Length = 0, "", " ♦️" & vbLf)
                    End If
                Case 2, 3, 4, 5
                    If boOsm Then
                        sWrk &= sDpl & ", " & sPn & ", " & sNachNam(2, i) & "x " &
                                IIf(i = iTst AndAlso sDsp.Length = 0, "", "♦️" & vbLf)
                    Else
                        sWrk &= sNachNam(0, i) & ", " & sPn & ", " & sNachNam(2, i) & "x " & vbLf & sDpl &
                                IIf(i = iTst AndAlso sDsp.Length = 0, "", " ♦️" & vbLf)
                    End If
                Case Else
                    If boOsm Then
                        sWrk &= sDpl & ", " & sPn & ", " & sNachNam(2, i) & "x " &
                                IIf(i = iTst AndAlso sDsp.Length = 0, "", "♦️" & vbLf)
                    Else
                        sWrk &= sNachNam(0, i) & ", " & sPn & ", " & sNachNam(2, i) & "x " &
                                IIf(i = iTst AndAlso sDsp.Length = 0, "", " ♦️" & vbLf)
                    End If
            End Select

        Next
        ' The summary from sDsp, if any, closes the cell after the last separator.
        If sDsp <> "" Then
            sWrk += sDsp
        End If

        ' Quoting keeps the embedded line feeds inside one TSV field.
        PrepNachnamen = """" & sWrk & """"
    End Function

    ''' <summary>
    ''' Sets the GOV link prefix and label in sLnkGov, and the place link prefix with up to two
    ''' labels in sLnkNam, for the current database type. In OSM mode the prefixes open with [[ and
    ''' the lOu labels close the link with ]], so GetTsvLngText must have run first. Outside OSM
    ''' mode the labels are empty and only the bare URL remains; types 0 and 4 get no place link.
    ''' </summary>
    Private Sub InitLinkDef()
        ' Es werden die Link-Präfixe und -Indikatoren vorbereitet
        If boOsm Then
            sLnkGov(0) = "[[http://gov.genealogy.net/item/show/"
            sLnkGov(1) = lOu(3)
            Select Case bDbTyp
                Case 1
                    ' Type 1 has two labels, lOu(4) and lOu(5), for the same place prefix.
                    sLnkNam(0) = "[[https://ofb.genealogy.net/namelist.php?ofb=" & sOrtOut & "&ort="
                    sLnkNam(1) = lOu(4)
                    sLnkNam(2) = lOu(5)
                Case 2
                    sLnkNam(0) = "[[" & sUrlTng & "placesearch.php?tree=" & sStbKenn & "&psearch="
                    sLnkNam(1) = lOu(6)
                    sLnkNam(2) = ""
                Case 3
                    sLnkNam(0) = "[[" & sUrlTng & "placelist.php?ged=" & sStbKenn & "&parent%5B%5D="
                    sLnkNam(1) = lOu(6)
                    sLnkNam(2) = ""
                Case 5
                    ' The %1 in the type-5 prefix is kept as written; this method does not replace
                    ' it.
                    sLnkNam(0) = "[[" & sUrlTng & "%1" & sStbKenn
                    sLnkNam(1) = lOu(7)
                    sLnkNam(2) = ""
                Case Else
                    sLnkNam(0) = ""
                    sLnkNam(1) = ""
                    sLnkNam(2) = ""
            End Select
        Else
            sLnkGov(0) = "http://gov.genealogy.net/item/show/"
            sLnkGov(1) = ""
            Select Case bDbTyp
                Case 1
                    sLnkNam(0) = "https://ofb.genealogy.net/namelist.php?ofb=" & sOrtOut & "&ort="
                    sLnkNam(1) = ""
                    sLnkNam(2) = ""
                Case 2
                    sLnkNam(0) = sUrlTng & "placesearch.php?tree=" & sStbKenn & "&psearch="
                    sLnkNam(1) = ""
                    sLnkNam(2) = ""
                Case 3
                    sLnkNam(0) = sUrlTng & "placelist.php?ged=" & sStbKenn & "&parent%5B%5D="
                    sLnkNam(1) = ""
                    sLnkNam(2) = ""
                Case 5
                    sLnkNam(0) = sUrlTng & "%1" & sStbKenn
                    sLnkNam(1) = ""
                    sLnkNam(2) = ""
                Case Else
                    sLnkNam(0) = ""
                    sLnkNam(1) = ""
                    sLnkNam(2) = ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes the TSV file: a title row from sTitelTsv, then one row per column of sOut from 0 to
    ''' iOut, each with iAnzSp + 1 tab-separated fields. The type-5 extra columns from sNr2Plac are
    ''' added only when iOG is 0.
    ''' </summary>
    Private Sub TsvOut(ByVal iOG As Integer)
        ' Die Funktion erleichtert die Anpassung an output-Anforderungen (Sortierung etc.) 

        Dim i, j, iAnzSp As Integer, sTsv As String, boRetry As Boolean

        ' oFiW may still be open from an earlier write or not be open at all, so closing errors
        ' are ignored.
        Try
            oFiW.Close()
        Catch ex As Exception
        End Try

        ' The file is overwritten; on failure the user may retry, and Cancel sets boErr and leaves
        ' without writing anything.
        Do
            boRetry = False
            Try
                oFiW = New StreamWriter(sTsvFile, False, Encoding.UTF8)
            Catch ex As Exception
                If MessageBox.Show(Base.InsDat(lMb(1), "Öffnen tsv-Datei", sTsvFile, "", "") & ex.Message &
                                    lMb(10) & lMb(9),
                                    lMb(2), MessageBoxButtons.RetryCancel, MessageBoxIcon.Error) =
                                    DialogResult.Cancel Then
                    boErr = True
                    Exit Sub
                End If
                boRetry = True
            End Try
        Loop While boRetry

        sTsv = sTitelTsv(0)
        ' Sets the count of columns after the first. It is 8 in OSM mode and for type 1, 6 for
        ' types 0 and 4, and 7 for types 2, 3 and 5. When GetTsvHeadText succeeded, sTitelTsv has
        ' 9 parts, so any parts beyond the count are not written.
        iAnzSp = 8
        If Not boOsm Then
            Select Case bDbTyp
                Case 0
                    iAnzSp = 6
                Case 2, 3
                    iAnzSp = 7
                Case 4
                    iAnzSp = 6
                Case 5
                    iAnzSp = 7
            End Select
        End If
        For i = 1 To iAnzSp
            sTsv += vbTab & sTitelTsv(i)
        Next
        ' zur Titelzeile die Spaltentitel zu Nr2Plac hinzufügen
        If boNr2Plac AndAlso iOG = 0 AndAlso bDbTyp = 5 Then
            sTsv += vbTab & sNr2PlacTit(0) & vbTab & sNr2PlacTit(1)
        End If
        ' The title parts come from a text split on vbCr, so every part after the first may start
        ' with a vbLf; removing it joins them into one line.
        oFiW.WriteLine(sTsv.Replace(vbLf, "")) ' zeilenumbrüche innerhalb der Titel-/Info-Zeile eliminieren

        ' Data rows are written unchanged, so line feeds inside a quoted cell from PrepNachnamen
        ' stay in the file.
        For i = 0 To iOut
            sTsv = sOut(0, i)
            For j = 1 To iAnzSp
                sTsv += vbTab & sOut(j, i)
            Next
            If boNr2Plac AndAlso iOG = 0 AndAlso bDbTyp = 5 Then
                ' A row whose column 1 has no match in aNr2Plac gets no extra columns and ends up
                ' shorter than the title row. The place is normalised like the keys (ReadRefFile).
                j = aNr2Plac.IndexOf(sOut(1, i).Replace(", ", ",").Replace("  ", " "))
                If j > -1 Then
                    sTsv += vbTab & sNr2Plac(0, j) & vbTab & sNr2Plac(1, j)
                End If
            End If
            oFiW.WriteLine(sTsv)
        Next

        oFiW.Close()
    End Sub

    ''' <summary>
    ''' Each index entry is added to two parallel lists: aOfbPlac gets the normalised place name,
    ''' and aOfbPlac1 at the same index gets the anchor name and region key joined by a semicolon.
    ''' </summary>
    Private Sub PrepOfbPlacXref()
        ' Die Funktion verarbeitet Info aus OFB/Public/Orte (Alle Orte sind aufgeteilt auf Regionen)
        ' Index-Seiten: Es liegen die Übersichten zu allen OFB-Regionen vor (vo3_locn*.html)
        ' Ortsindex-Seiten: Ortsnamen mit Link zur jeweiligen Ortsseite
        ' Verarbeitungsvariante für die html-Dateien (fixes Format vorgegeben!)

        Dim aVo3F As New ArrayList
        Dim sVo3F, sOrt, sLk, sRk As String
        Dim iDir, i As Integer

        sVo3F = txtOfbVerz.Text
        aVo3F.Clear()
        ' Only the top level of the directory typed into txtOfbVerz is searched for files matching
        ' vo3_locn*.html.
        For Each sFile As String In My.Computer.FileSystem.GetFiles(sVo3F, FileIO.SearchOption.SearchTopLevelOnly,
                                                                    "vo3_locn*.html")
            If sFile.Length > 0 Then
                aVo3F.Add(sFile)
            End If
        Next

        For iDir = 0 To aVo3F.Count - 1
            ' oFiR and sTxt are form-level fields, not locals of this method.
            oFiR = Base.FileOpen4Read(aVo3F(iDir).ToString, True)
            sTxt = oFiR.ReadLine ' Kopf
            Do While Not sTxt Is Nothing
                ' suche Index-Start
                If sTxt.StartsWith("<a name=""i") Then
                    sOrt = ""
                    sLk = ""
                    sRk = ""
                    ' Cutting the 9 characters of <a name=" leaves the anchor name first, e.g. <a
                    ' name="i42"></a>Berg, Ost</td></tr> gives anchor i42 and, after the six
                    ' characters of "></a>, the text Berg, Ost</td></tr>.
                    sTxt = sTxt.Substring(9)
                    i = sTxt.IndexOf("""></a>")
                    ' Entries with an empty anchor or an empty place name are skipped without a
                    ' message, because both checks require an index above 0.
                    If i > 0 Then
                        sLk = sTxt.Substring(0, i)
                        sTxt = sTxt.Substring(i + 6)
                        i = sTxt.IndexOf("<")
                        If i > 0 Then
                            ' Spaces are removed, doubled commas collapsed and &amp; decoded, so
                            ' "A &amp; B, C" becomes "A&B,C".
                            sOrt = sTxt.Substring(0, i).Replace(" ", "").Replace(",,", ",").Replace("&amp;", "&")
                            ' An entry that does not end exactly with </td></tr> stops the whole
                            ' import with a message; entries already added stay in the lists and
                            ' the remaining files are not read.
                            If sTxt.Substring(i) = "</td></tr>" Then
                                ' The region key is the file name after \vo3_ without .html, so
                                ' ...\vo3_locn12.html gives locn12 (also with "/" as the separator).
                                i = aVo3F(iDir).ToString.Replace("/", "\").LastIndexOf("\vo3_")
                                If i > 0 Then
                                    sRk = aVo3F(iDir).ToString.Substring(i + 5).Replace(".html", "")
                                    aOfbPlac.Add(sOrt)
                                    aOfbPlac1.Add(sLk & ";" & sRk)
                                End If
                            Else
                                MessageBox.Show(lMs(42), lMl(15), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                oFiR.Close()
                                Exit Sub
                            End If
                        End If ' korrektes Endezeichen
                    End If ' Link
                End If ' korrekter Index-Start
                sTxt = oFiR.ReadLine ' Index-Einträge
            Loop
            oFiR.Close()
        Next
    End Sub

    ''' <summary>
    ''' Writes one log line and counts it in iErrD; the first line of a run is preceded by the
    ''' header lMs(24). A positive i is right-aligned in seven characters, and 0 gives the prefix I:
    ''' instead. For example, LogWrite(15, "X1", "n", "r", "") writes "     15:   X1 -&gt; n -&gt;
    ''' r".
    ''' </summary>
    Private Sub LogWrite(i As Integer, xref As String, n As String, rec As String, sNam As String,
                         Optional c As String = "-")
        Dim nt As String
        nt = " " & c & "> "
        n = IIf(n.Length = 0, "", nt & n) & IIf(i = 0 AndAlso rec.Length = 0, "", nt)
        If iErrD = 0 Then oFiLog.WriteLine(vbCrLf & lMs(24))
        If i > 0 Then
            oFiLog.WriteLine(i.ToString.PadLeft(7, " "c) & ":   " & xref & n & rec & sNam)
            iErrD += 1
        Else
            oFiLog.WriteLine("I: " & xref & n & rec & sNam)
            iErrD += 1
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the GEDCOM file cannot be used: its first line must start with 0 HEAD, and
    ''' Base.GetHeadData must leave a type other than 9. The local boErr hides the form-level flag,
    ''' so callers must use the return value.
    ''' </summary>
    Private Function ReadHeaderData() As Boolean
        Dim boErr As Boolean, sAw As String, sTxt As String, iDbTyp As Byte, sLine As String

        sTxt = ""
        boErr = False
        sAw = ""
        iDbTyp = 9

        ' This reader only checks the first line and is closed before GetHeadData reads the file
        ' again.
        Dim objReader As New StreamReader(sGedFile, System.Text.Encoding.Default)
        sLine = objReader.ReadLine()

        If sLine Is Nothing Then
            boErr = True
        ElseIf Not sLine.StartsWith("0 HEAD") Then
            boErr = True
        End If

        If boErr Then
            WriteTss(lMb(25))
            objReader.Close()
            Return True
        End If
        objReader.Close()

        Base.GetHeadData(sGedFile, iDbTyp, sTxt, sAw)

        ' Type 3 is treated like 1, and type 0 switches boUtf8 on; iDbTyp itself is local and is
        ' not stored by this method.
        If iDbTyp = 3 Then
            iDbTyp = 1
        ElseIf iDbTyp = 9 Then
            WriteTss(Base.InsDat(lMb(40), sTxt, "", "", ""))
            boErr = True
            Me.Refresh()
        ElseIf iDbTyp = 0 AndAlso Not boUtf8 Then
            boUtf8 = True
        End If

        Return boErr
    End Function

    ''' <summary>
    ''' Starts a fresh log, deleting any previous file; it must run before LogWrite, Err2Log and
    ''' Err2LogO, which write to oFiLog.
    ''' </summary>
    Private Sub OpenLog()
        If File.Exists(sFiLog) Then File.Delete(sFiLog)
        oFiLog = Base.FileOpen4Write(sFiLog, True)
        oFiLog.WriteLine(lMb(28) & Now & Base.InsDat(lMb(19), sPgmName, PgmVers, "", ""))
    End Sub

    ''' <summary>
    ''' Appends the summary sections to the log: the count of LogWrite lines, then the lists aErrP,
    ''' aErrN, aErrL and, when chkLogMap is checked, aErrM. Empty lists are skipped. Each section
    ''' ends with its count formatted with group separators, e.g. 1234 as 1,234 under an English
    ''' culture.
    ''' </summary>
    Private Sub Err2Log()
        Dim i As Integer, sa() As String
        If iErrD > 0 Then
            oFiLog.WriteLine(iErrD.ToString("#,##0") & lMs(16))
        End If

        If aErrP.Count > 0 Then
            oFiLog.WriteLine(lMs(6) & vbCrLf & "-".PadRight(60, "-"c))
            For i = 0 To aErrP.Count - 1
                ' Each aErrP entry must hold two values separated by a semicolon; both are
                ' inserted into the text lMs(5).
                sa = aErrP(i).ToString.Split(";"c)
                oFiLog.WriteLine(Base.InsDat(lMs(5), sa(0), sa(1), "", ""))
            Next
            oFiLog.WriteLine(aErrP.Count.ToString("#,##0") & lMs(16))
        End If

        If aErrN.Count > 0 Then
            oFiLog.WriteLine(vbCrLf & lMs(31) & vbCrLf & "-".PadRight(60, "-"c))
            For i = 0 To aErrN.Count - 1
                oFiLog.WriteLine(aErrN(i))
            Next
            oFiLog.WriteLine(aErrN.Count.ToString("#,##0") & lMs(16))
        End If

        If aErrL.Count > 0 Then
            oFiLog.WriteLine(vbCrLf & lMs(29) & vbCrLf & "-".PadRight(60, "-"c))
            For i = 0 To aErrL.Count - 1
                oFiLog.WriteLine(aErrL(i))
            Next
            oFiLog.WriteLine(aErrL.Count.ToString("#,##0") & lMs(16))
        End If

        If chkLogMap.Checked Then
            If aErrM.Count > 0 Then
                oFiLog.WriteLine(vbCrLf & lMs(30) & vbCrLf & "-".PadRight(60, "-"c))
                For i = 0 To aErrM.Count - 1
                    oFiLog.WriteLine(aErrM(i))
                Next
                oFiLog.WriteLine(aErrM.Count.ToString("#,##0") & lMs(16))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes aErrO as its own log section; the list is sorted in place, so it keeps the new order
    ''' afterwards.
    ''' </summary>
    Private Sub Err2LogO()
        Dim i As Integer
        If aErrO.Count > 0 Then
            aErrO.Sort()
            oFiLog.WriteLine(vbCrLf & lMs(44) & vbCrLf & "-".PadRight(60, "-"c))
            For i = 0 To aErrO.Count - 1
                oFiLog.WriteLine(aErrO(i))
            Next
            oFiLog.WriteLine(aErrO.Count.ToString("#,##0") & lMs(16))
        End If
    End Sub

    ''' <summary>
    ''' Shows sTxt in the status bar after clearing both labels. A leading ! or ? selects red or
    ''' highlight colour in tssLabel, while a leading | or $ selects the same colours in tssLabelB
    ''' and hides tssLabel. The prefix is replaced by a space, e.g. !Fehler shows as red " Fehler";
    ''' an empty text leaves tssLabel visible and blank.
    ''' </summary>
    Private Sub WriteTss(ByVal sTxt As String)
        ' Statusfeld und 2. Info-Feld in der Fußzeile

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

    ''' <summary>
    ''' Picks the header text by language and OSM mode and splits it on vbCr. Exactly 9 parts are
    ''' required, indexes 0 to 8, matching the most columns TsvOut writes; otherwise boErr is set. A
    ''' trailing line break adds an empty tenth part and fails the check.
    ''' </summary>
    Private Sub GetTsvHeadText()
        ' Kopftext der tsv-Datei codieren
        If boLng Then
            If boOsm Then
                sTitelTsv = txtTextOsmDe.Text.Split(vbCr)
            Else
                sTitelTsv = txtTextGomDe.Text.Split(vbCr)
            End If
        Else
            If boOsm Then
                sTitelTsv = txtTextOsmEn.Text.Split(vbCr)
            Else
                sTitelTsv = txtTextGomEn.Text.Split(vbCr)
            End If
        End If
        If sTitelTsv.Length <> 9 Then
            WriteTss(lMs(1))
            boErr = True
        End If
    End Sub

    ''' <summary>
    ''' Fills lOu for the chosen language before InitLinkDef and PrepNachnamen read it. Entry 0 is
    ''' the summary text and 1 and 2 are the range prefixes. Entries 3 to 7 are link labels that
    ''' start with | and end with ]] to close the [[ opened in InitLinkDef.
    ''' </summary>
    Private Sub GetTsvLngText()
        ' Listentexte für tsv-Daten übernehmen
        If boLng Then
            lOu(0) = " weitere Nachnamen, "
            lOu(1) = "ab "
            lOu(2) = "bis "
            lOu(3) = " |● Link zum Geschichtlichen Ortsverzeichnis · GOV ]]"
            lOu(4) = " |● Geburten an diesem Ort · OFB ]]"
            lOu(5) = " |● Sterbefälle an diesem Ort · OFB ]]"
            lOu(6) = " |● Personen mit Ereignissen an diesem Ort ]]"
            lOu(7) = " |● Ortsverzeichnis im OFB Personenbericht ]]"
            lOu(8) = ""
            lOu(9) = ""
            lOu(10) = ""
        Else
            lOu(0) = " further surnames, "
            lOu(1) = "from "
            lOu(2) = "to "
            lOu(3) = " |● Link to the Historic Gazetteer · GOV ]]"
            lOu(4) = " |● Births at this Place · Local heritage book · OFB ]]"
            lOu(5) = " |● Deaths at this Place · Local heritage book · OFB ]]"
            lOu(6) = " |● Persons with Events at this place ]]"
            lOu(7) = " |● List of Locations in the OFB Person Report ]]"
            lOu(8) = ""
            lOu(9) = ""
            lOu(10) = ""
        End If
    End Sub
End Class
