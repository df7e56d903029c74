' For one row of the loaded TSV data, this code asks the service object for all places inside a
' square around the row's coordinates. It lists each place as one line and marks the place nearest
' to the row's point. GetGovPosition resets the lists that share the row's state and fills the
' parallel arrays sLstAus and dLstAus, which MarkNearest reads afterwards. Helper functions build
' names of parent places and format coordinates for output. Rows with no hits or with a failed
' query are collected in aNoFound and flagged through boNoFound.
Imports System.Security.Cryptography

Partial Public Class FrmGovCheck
    Inherits System.Windows.Forms.Form

    'Verarbeitung TSV-Datei
    '----------------------
    ' Index TSV
    ' 0 Stanni-ID
    ' 1 Stanni-Breite
    ' 2 Stanni-Länge
    ' 3 ZI-ID
    ' 4 Quelle
    ' 5 Anmerkung
    'Geo-Liste für Output


    Private Sub GetGovPosition(ByVal idx As Integer)
        '\\ Gov-Orte suchen
        Dim dBBox(1, 1) As Decimal

        ' idx counts rows from 1, while the columns of sDatTsv are indexed from 0, hence idx - 1
        ' throughout.
        ShowGovOrt(idx - 1)

        ' The list box, aGovId, aGovName and aOutN are cleared together because they are filled in
        ' the same order and must stay index-aligned.
        iAus = 0
        lstAus.Items.Clear()
        aGovId.Clear()
        aGovName.Clear()
        aOutN.Clear()


        cmdCopy.Enabled = False
        cmdNext.Enabled = False
        cmdPrev.Enabled = False
        ' CDec parses with the current culture, so the dot is swapped for a comma first; this
        ' expects a culture with a comma decimal separator.
        Dim dGeoLati As Decimal = CDec(sDatTsv(1, idx - 1).Replace(".", ","))
        Dim dGeoLong As Decimal = CDec(sDatTsv(2, idx - 1).Replace(".", ","))
        Dim dLagePos As Decimal = nudPos.Value

        ' Row 0 holds latitude and row 1 longitude, column 0 the minimum and column 1 the maximum;
        ' e.g. 50.5 / 8.2 with nudPos 0.1 gives 50.4–50.6 and 8.1–8.3.
        dBBox(0, 0) = dGeoLati - dLagePos
        dBBox(1, 0) = dGeoLong - dLagePos
        dBBox(0, 1) = dGeoLati + dLagePos
        dBBox(1, 1) = dGeoLong + dLagePos
        Try
            ' The result is late-bound, so a missing member on any returned object throws at
            ' runtime and ends up in the outer Catch.
            Dim govorte As Object = service.searchByBoundingBox(dBBox(0, 0), dBBox(0, 1), dBBox(1, 0), dBBox(1, 1))
            If govorte.Length > 0 Then
                lstAus.Enabled = False
                ' sLstAus rows: 0 display text, 1 id, 2 first name, 3 output line, 4 pre-sort
                ' index; dLstAus holds latitude and longitude by that pre-sort index.
                ReDim sLstAus(4, govorte.Length - 1)
                ReDim dLstAus(1, govorte.Length - 1)
                Dim obj As Object
                For i As Integer = 0 To govorte.Length - 1
                    WriteTss(lMs(24) & IIf(chkTsv.Checked, "tsv-Datei ", "") & "Zeile " & CStr(idx) & " -> " & CStr(iAnzTsv) &
                                ": Ort " & CStr(i + 1) & " -> " & CStr(govorte.Length) & " - " & CStr(Build1Ort(sDatTsv(0, idx - 1))))
                    Application.DoEvents()
                    Dim s1 As String = govorte(i).id
                    Dim sUo As String = ""
                    Dim sTy As String = ""
                    Dim sNa As String = ""
                    Dim s2 As String = govorte(i).name(0).value
                    For j As Integer = 0 To govorte(i).name.Length - 1
                        sUo = sUo & IIf(sUo.Length > 0, "; ", "") & govorte(i).name(j).value & " (" & govorte(i).name(j).lang & ")"
                    Next j
                    For j As Integer = 0 To govorte(i).type.Length - 1
                        sTy = sTy & IIf(sTy.Length > 0, "; ", "") & TransGovTyp(CStr(govorte(i).type(j).value))
                    Next j
                    ' If partof is missing or a lookup fails, the loop stops, and the parent names
                    ' gathered so far are kept; "--" appears only when none were gathered.
                    Try
                        For j As Integer = 0 To govorte(i).partof.length - 1
                            Dim sGovRef As String = govorte(i).partof(j).ref
                            obj = service.getObject(sGovRef)
                            If chkAllNames.Checked Then
                                sNa = sNa & IIf(sNa.Length > 0, ", ", "") & GetNameAll(obj)
                            Else
                                sNa = sNa & IIf(sNa.Length > 0, ", ", "") & GetNameDeu(obj)
                            End If
                        Next j
                    Catch Ex As Exception
                        If sNa = "" Then
                            sNa = "--"
                        End If
                    End Try

                    sLstAus(0, i) = sUo & sTz & sTy & sTz & sNa & sTz & s1
                    sLstAus(1, i) = s1
                    sLstAus(2, i) = s2
                    Dim slat As String
                    Try
                        slat = TrimLatiLong(govorte(i).position.lat.ToString.Replace(",", "."))
                        dLstAus(0, i) = CDec(govorte(i).position.lat)
                    Catch Ex As Exception
                        slat = "--"
                        ' -999 stands for a missing coordinate and makes the place count as far
                        ' away in MarkNearest.
                        dLstAus(0, i) = -999
                    End Try
                    Dim slon As String
                    Try
                        slon = TrimLatiLong(govorte(i).position.lon.ToString.Replace(",", "."))
                        dLstAus(1, i) = CDec(govorte(i).position.lon)
                    Catch Ex As Exception
                        slon = "--"
                        dLstAus(1, i) = -999
                    End Try
                    sLstAus(3, i) = vbTab & s1 & vbTab & sUo & vbTab & TransKomma(slat) & vbTab & TransKomma(slon)
                    ' The pre-sort index is stored as text so that it moves with its entry when
                    ' sLstAus is sorted, while dLstAus stays unsorted.
                    sLstAus(4, i) = CStr(i)
                Next i
                Base.SortString_1Z(sLstAus, 0, CLng(govorte.Length - 1), 0, True)
                lstAus.BeginUpdate()
                For i As Integer = 0 To govorte.Length - 1
                    lstAus.Items.Add(sLstAus(0, i))
                    aGovId.Add(sLstAus(1, i))
                    aGovName.Add(sLstAus(2, i))
                    aOutN.Add(sLstAus(3, i))
                Next i
                ' iAus is the hit count that MarkNearest uses as its loop bound.
                iAus = lstAus.Items.Count
                lstAus.EndUpdate()
                lstAus.Enabled = True

                If iAus > 1 Then
                    MarkNearest(dGeoLati, dGeoLong)
                ElseIf iAus = 1 Then
                    ' A single hit is marked with the sSm prefix and selected without any distance
                    ' check.
                    lstAus.Items(0) = sSm & lstAus.Items(0)
                    lstAus.SetSelected(0, True)
                End If
            Else
                WriteTss("!" & lMs(24) & IIf(chkTsv.Checked, "tsv-Datei ", "") & "- Zeile " & CStr(idx) & " -> " & CStr(iAnzTsv) & " - " & CStr(Build1Ort(sDatTsv(0, idx - 1))) & " - keine Orte gefunden")
                Application.DoEvents()
                aNoFound.Add(Build1Ort(sDatTsv(0, idx - 1)) & ", " & CStr(sDatTsv(1, idx - 1)) & ", " & CStr(sDatTsv(2, idx - 1)))
                boNoFound = True
            End If
        Catch Ex As Exception
            lstAus.Enabled = True
            WriteTss("!" & lMs(24) & IIf(chkTsv.Checked, "tsv-Datei ", "") & "- Zeile " & CStr(idx) & " -> " & CStr(iAnzTsv) & " - " & CStr(Build1Ort(sDatTsv(0, idx - 1))) & " - " & Ex.Message)
            Application.DoEvents()
            aNoFound.Add(Build1Ort(sDatTsv(0, idx - 1)) & ", " & CStr(sDatTsv(1, idx - 1)) & ", " & CStr(sDatTsv(2, idx - 1)))
            boNoFound = True
        End Try
        cmdCopy.Enabled = True
        cmdNext.Enabled = True
        ' Prev is enabled only when the current row is after the first one.
        cmdPrev.Enabled = iAktTsv > 1
    End Sub

    ''' <summary>
    ''' Picks the closest entry by plain Euclidean distance in degrees, without scaling longitude.
    ''' For example, from 50/8 a place at 50.03/8.04 gives sqrt(0.0009+0.0016)=0.05. The strict &lt;
    ''' keeps the first of equal distances.
    ''' </summary>
    Private Sub MarkNearest(ByVal dLatiTsv As Decimal, ByVal dLongTsv As Decimal)
        Dim DifMin(1) As Decimal
        DifMin(0) = 9999
        Dim iAus As Integer
        Dim iMin As Integer = -1
        For i As Integer = 0 To Me.iAus - 1
            ' The local iAus shadows the field, which serves as the loop bound through Me.iAus;
            ' here it maps list position i to the entry's row in dLstAus.
            iAus = CInt(sLstAus(4, i))
            DifMin(1) = CDec(Math.Sqrt(Math.Pow(Convert.ToDouble(dLatiTsv - dLstAus(0, iAus)), 2) + Math.Pow(Convert.ToDouble(dLongTsv - dLstAus(1, iAus)), 2)))
            If DifMin(1) < DifMin(0) Then
                iMin = i
                DifMin(0) = DifMin(1)
            End If
        Next i
        lstAus.ClearSelected()
        lstAus.Items(iMin) = sSm & lstAus.Items(iMin)
        lstAus.SetSelected(iMin, True)
    End Sub

    ''' <summary>
    ''' Returns the first name tagged "deu", or else the first name in the list.
    ''' </summary>
    Private Function GetNameDeu(ByVal oPlac As Object) As String
        Dim n As String = ""
        For i As Byte = 0 To oPlac.Name.length - 1
            If oPlac.name(i).lang = "deu" Then
                n = oPlac.name(i).value
                Exit For
            End If
        Next i
        If n = "" Then
            n = oPlac.name(0).value
        End If
        Return (n)
    End Function

    ''' <summary>
    ''' Lists German names first, then all others, each with its language tag. For example, Mainz
    ''' (deu) and Mayence (fra) give "Mainz (deu); Mayence (fra)". The joining "; " is added only
    ''' when both parts are non-empty.
    ''' </summary>
    Private Function GetNameAll(ByVal oPlac As Object) As String
        Dim sDeu As String = ""
        Dim sAll As String = ""
        For i As Byte = 0 To oPlac.Name.length - 1
            If oPlac.name(i).lang = "deu" Then
                sDeu = sDeu & IIf(sDeu.Length = 0, "", "; ") & oPlac.name(i).value & " (deu)"
            Else
                sAll = sAll & IIf(sAll.Length = 0, "", "; ") & oPlac.name(i).value & " (" & oPlac.name(i).lang & ")"
            End If
        Next i
        sAll = sDeu & IIf(sDeu.Length = 0 OrElse sAll.Length = 0, "", "; ") & sAll
        Return (sAll)
    End Function

    Private Function TransKomma(ByVal sDat As String) As String
        ' boKomma switches output to comma decimals.
        If boKomma Then
            sDat = sDat.Replace(".", ",")
        End If
        Return (sDat)
    End Function

    ''' <summary>
    ''' Cuts the fraction to six digits and appends ".0" to whole numbers: "50.12345678" becomes
    ''' "50.123456" and "8" becomes "8.0". Text with more than one dot is returned unchanged.
    ''' </summary>
    Private Function TrimLatiLong(ByVal sDat As String) As String
        Dim sR As String
        Dim sa As String() = sDat.Split("."c)
        sR = sDat
        If sa.Length = 2 Then
            If sa(1).Length > 6 Then
                sa(1) = sa(1).Substring(0, 6)
                sR = Join(sa, ".")
            End If
        ElseIf sa.Length = 1 Then
            sR = sR & ".0"
        End If
        Return (sR)
    End Function

End Class
