' Compares place records from a tab-separated file with the GOV web service and lets the user pick
' matching GOV places by name. PrepOutAbg walks every row of sDatTsv, fetches each GOV entry
' through GetGovPosName and fills the form-level sOut table with both coordinate pairs and a match
' code, counting results in iAbgleich. GetGovOrte searches GOV by place name and fills lstAus
' together with the parallel lists aGovId, aGovName and aOutN, which must stay index-aligned with
' the list items. ShowGovOrt, BuildTsvLine and TransGovTyp format row text and GOV type names for
' display.
Imports OFB_Base.OFB_Base

Imports System.Web.Services


Partial Public Class FrmGovCheck
    Inherits System.Windows.Forms.Form

    Private Sub PrepOutAbg()
        ' Ticks divided by 10000 gives milliseconds, the start time used for the remaining-time
        ' estimate.
        Dim lStart As Long = CLng(Date.Now.Ticks / 10000)
        Dim boVorname As Boolean
        Dim boNachname As Boolean

        Dim iVgl As Integer

        ' Columns 0-3 hold the file values, 4-6 the GOV values, and 7 the match code.
        ReDim sOut(7, iCntTsvMax - 1)
        For iOut = 0 To iCntTsvMax - 1
            sOut(0, iOut) = sDatTsv(0, iOut)        ' gov-ID
            sOut(1, iOut) = sDatTsv(1, iOut)        ' Name
            sOut(2, iOut) = TransKomma(sDatTsv(2, iOut))        ' Latitude
            sOut(3, iOut) = TransKomma(sDatTsv(3, iOut))        ' Longitude

            If sDatTsv(0, iOut).Length > 0 Then
                ' The remaining-time estimate is shown only after 20 rows, and only for files with
                ' more than 100 rows.
                If iOut > 20 AndAlso iCntTsvMax > 100 Then
                    WriteTss(lMs(6) & "tsv-Zeile " & iOut + 1 & " -> " & iCntTsvMax & "    > " & Base.GetTimecode(Base.CalcRemainingTime(lStart, iOut, iCntTsvMax)))
                Else
                    WriteTss(lMs(6) & "tsv-Zeile " & iOut + 1 & " -> " & iCntTsvMax)
                End If
                Application.DoEvents()
                sGovDat = GetGovPosName(sDatTsv(0, iOut))
                ' GetGovPosName leaves both coordinates empty when the lookup fails, so that case
                ' gets the same "#" code as a row without an ID.
                If (sGovDat(2) & sGovDat(3)) = "" Then
                    sOut(4, iOut) = ""    ' Latitude (gov)
                    sOut(5, iOut) = ""    ' Longitude (gov)
                    sOut(6, iOut) = ""    ' Name (gov)
                    sOut(7, iOut) = "#"
                    iAbgleich(4) += 1

                Else
                    sGovDat(2) = TrimLatiLong(sGovDat(2))
                    sGovDat(3) = TrimLatiLong(sGovDat(3))

                    If chkLaLoLike.Checked Then
                        If chkLaLoTrim0.Checked Then
                            ' Trailing zeros are stripped from both sides before the prefix match,
                            ' so GOV "51.2300" and file "51.230" both become "51.23" and match.
                            boVorname = sGovDat(2).TrimEnd(New Char() {CChar("0")}) Like sDatTsv(2, iOut).TrimEnd(New Char() {CChar("0")}) & "*"
                            boNachname = sGovDat(3).TrimEnd(New Char() {CChar("0")}) Like sDatTsv(3, iOut).TrimEnd(New Char() {CChar("0")}) & "*"
                        Else
                            ' The file value is used as a Like pattern with "*" appended, so the
                            ' GOV value matches when it starts with the file value.
                            boVorname = sGovDat(2) Like sDatTsv(2, iOut) & "*"
                            boNachname = sGovDat(3) Like sDatTsv(3, iOut) & "*"
                        End If
                    Else
                        boVorname = sDatTsv(2, iOut) = sGovDat(2)
                        boNachname = sDatTsv(3, iOut) = sGovDat(3)
                    End If

                    sOut(4, iOut) = TransKomma(sGovDat(2))        ' Latitude (gov)
                    sOut(5, iOut) = TransKomma(sGovDat(3))        ' Longitude (gov)
                    sOut(6, iOut) = sGovDat(1)    ' Name (gov)

                    ' Match code 0 means both coordinates match, 1 only latitude differs, 2 only
                    ' longitude differs, and 3 both differ. iAbgleich(0..3) counts each code and
                    ' iAbgleich(4) counts rows without data.
                    iVgl = IIf(boVorname, 0, 1) + IIf(boNachname, 0, 2)
                    sOut(7, iOut) = iVgl
                    iAbgleich(iVgl) += 1
                End If
            Else
                sOut(4, iOut) = ""    ' Latitude (gov)
                sOut(5, iOut) = ""    ' Longitude (gov)
                sOut(6, iOut) = ""    ' Name (gov)
                sOut(7, iOut) = "#"
                iAbgleich(4) += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Index 0 of the result is never filled. Index 1 holds the name and indexes 2-3 hold latitude
    ''' and longitude with dot decimals.
    ''' </summary>
    Private Function GetGovPosName(ByVal sGov As String) As String()
        Dim sOut() As String =
                {"",
                 "",
                 "",
                 ""}

        Try
            ' json is late-bound, so a missing member throws at run time. The catch then keeps
            ' whatever entries were already filled and leaves the rest empty.
            Dim json As Object = service.getObject(sGov)
            If chkAllNames.Checked Then
                sOut(1) = GetNameAll(json)
            Else
                sOut(1) = GetNameDeu(json)
            End If

            sOut(2) = json.position.lat.ToString.Replace(",", ".")
            sOut(3) = json.position.lon.ToString.Replace(",", ".")

        Catch ex As Exception
        End Try

        GetGovPosName = sOut
    End Function

    ''' <summary>
    ''' idx is the 1-based row number, which is why sDatTsv is read at idx - 1.
    ''' </summary>
    Private Sub GetGovOrte(ByVal sOrt As String, ByVal idx As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim sLang As String
        Dim sXName As String
        Dim sType As String
        Dim sName As String
        Dim sId As String
        Dim sPartId As String
        Dim sLatitude As String
        Dim sLongitude As String

        ShowGovOrt(idx - 1)
        iAus = 0
        lstAus.Items.Clear()
        ' These lists are rebuilt from scratch so that their positions match the new lstAus items.
        aGovId.Clear()
        aGovName.Clear()
        aOutN.Clear()
        cmdCopy.Enabled = False
        cmdNext.Enabled = False
        cmdPrev.Enabled = False

        Try
            Dim json As Object = service.searchByName(sOrt)
            If json.Length > 0 Then
                lstAus.Enabled = False
                ReDim sLstAus(4, json.Length - 1)

                ' Each row of sLstAus holds the display text, the GOV ID, the first name, a
                ' tab-separated output line and the original result index.
                For i = 0 To json.Length - 1
                    WriteTss(lMs(21) & IIf(chkTsv.Checked, "tsv-Datei ", "") & "Zeile " & idx & " -> " & iAnzTsv & ": Ort " & i + 1 & " -> " & json.Length & " - " & Build1Ort(sDatTsv(0, idx - 1)))
                    Application.DoEvents()
                    sId = json(i).id
                    sLang = ""
                    sType = ""
                    sXName = ""
                    sName = json(i).name(0).value
                    For j = 0 To json(i).name.Length - 1
                        sLang &= IIf(sLang.Length > 0, "; ", "") & json(i).name(j).value & " (" & json(i).name(j).lang & ")"
                    Next
                    For j = 0 To json(i).type.Length - 1
                        sType &= IIf(sType.Length > 0, "; ", "") & TransGovTyp(json(i).type(j).value)
                    Next
                    Try
                        ' A missing partof member, or a failing parent lookup, jumps to the catch
                        ' and ends the loop. The parent column becomes "--" only if no parent name
                        ' was collected before that.
                        For j = 0 To json(i).partof.length - 1
                            sPartId = json(i).partof(j).ref
                            Dim json2 As Object = service.getObject(sPartId)
                            If chkAllNames.Checked Then
                                sXName &= IIf(sXName.Length > 0, ", ", "") & GetNameAll(json2)
                            Else
                                sXName &= IIf(sXName.Length > 0, ", ", "") & GetNameDeu(json2)
                            End If
                        Next
                    Catch ex As Exception
                        If sXName = "" Then sXName = "--"
                    End Try

                    sLstAus(0, i) = sLang & sTz & sType & sTz & sXName & sTz & sId
                    sLstAus(1, i) = sId
                    sLstAus(2, i) = sName

                    Try
                        sLatitude = TrimLatiLong(json(i).position.lat.ToString.Replace(",", "."))
                    Catch ex As Exception
                        sLatitude = "--"
                    End Try
                    Try
                        sLongitude = TrimLatiLong(json(i).position.lon.ToString.Replace(",", "."))
                    Catch ex As Exception
                        sLongitude = "--"
                    End Try
                    sLstAus(3, i) = vbTab & sId & vbTab & sLang & vbTab & TransKomma(sLatitude) & vbTab & TransKomma(sLongitude)
                    sLstAus(4, i) = i
                Next
                ' The sort runs on column 0, the display text, so the later loops add the list
                ' items and the parallel lists in the same sorted order.
                Base.SortString_1Z(sLstAus, 0, json.Length - 1, 0, True)

                lstAus.BeginUpdate()
                For i = 0 To json.Length - 1
                    lstAus.Items.Add(sLstAus(0, i))
                    aGovId.Add(sLstAus(1, i))
                    aGovName.Add(sLstAus(2, i))
                    aOutN.Add(sLstAus(3, i))
                Next
                iAus = lstAus.Items.Count
                lstAus.EndUpdate()
                lstAus.Enabled = True
            Else
                WriteTss(
                    "!" & lMs(21) & IIf(chkTsv.Checked, "tsv-Datei ", "") & "- Zeile " & idx & " -> " & iAnzTsv & " - " & Build1Ort(sDatTsv(0, idx - 1)) & " - keine Orte gefunden")
                Application.DoEvents()
                ' Places with no hits, and places whose lookup fails, are recorded in aNoFound and
                ' flag boNoFound.
                aNoFound.Add(Build1Ort(sDatTsv(0, idx - 1)))
                boNoFound = True
            End If
        Catch ex As Exception
            lstAus.Enabled = True
            WriteTss(
                "!" & lMs(21) & IIf(chkTsv.Checked, "tsv-Datei ", "") & "- Zeile " & idx & " -> " & iAnzTsv & " - " & Build1Ort(sDatTsv(0, idx - 1)) & " - " & ex.Message)
            Application.DoEvents()
            aNoFound.Add(Build1Ort(sDatTsv(0, idx - 1)))
            boNoFound = True
        End Try
        cmdCopy.Enabled = True
        cmdNext.Enabled = True
        ' Going back is allowed only when the current row is past the first.
        cmdPrev.Enabled = iAktTsv > 1
    End Sub

    Private Sub ShowGovOrt(ByVal idx As Integer)
        ' idx is zero-based here, so it is shown plus one.
        lblTsvDat.Text = "tsv-Zeile " & idx + 1 & ": " & BuildTsvLine(idx)
    End Sub

    Private Function BuildTsvLine(ByVal idx As Integer) As String
        BuildTsvLine = sDatTsv(0, idx)
        ' iDatTsv is the last column index, inclusive, so all columns 0..iDatTsv are joined with
        ' ", ".
        For i = 1 To iDatTsv
            BuildTsvLine &= ", " & sDatTsv(i, idx)
        Next
    End Function

    Private Function TransGovTyp(ByVal sTyp As String) As String
        ' aType and sType are looked up by the same index. A type found in aType is replaced by
        ' its entry in sType(0, …), and an unknown type is returned as given.
        Dim iIdx As Integer = aType.IndexOf(sTyp)

        If iIdx > -1 Then
            sTyp = sType(0, iIdx)
        End If

        TransGovTyp = sTyp
    End Function
End Class
