' Runs the form's four check modes, chosen by bTyp: 1 looks up one GOV id, 2 compares a TSV file,
' 3 searches by coordinates and 4 searches by place name. Option and text events enable controls
' and colour the input fields through SetFieldColor, and CmdStart_Click later reads those colours
' back in IsReady4Start as its validation result. A start then checks that gov.genealogy.net
' answers, lets InitStart set the column counts and load the type reference, and hands off to the
' Get…Data routine for the mode. TSV input is read by ReadTsvData into sDatTsv and logged through
' oFiLog. Results collect in lstTsvN with aGovIdN kept parallel, and CmdSave_Click writes them out
' through WriteTsvN and closes the session; boManu marks a manual session that keeps its list
' across several starts.
Imports System.IO
Imports OFB_Base
Imports System.Net

Partial Public Class FrmGovCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the place option and the TSV checkbox: the place group is usable only without a
    ''' TSV file and the TSV place panel only with one, and the log button needs a TSV source in
    ''' mode 3 or 4. PrepAnalyse then refreshes colours and ends any manual session so it matches
    ''' the new choice.
    ''' </summary>
    Private Sub RdbOrt_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOrt.CheckedChanged, chkTsv.CheckedChanged
        ' Only checking sets mode 4; unchecking leaves bTyp unchanged here.
        If rdbOrt.Checked Then bTyp = 4
        tabListe.Enabled = (rdbPos.Checked Or rdbOrt.Checked)
        chkTsv.Enabled = (rdbPos.Checked Or rdbOrt.Checked)
        grpOrt.Enabled = (rdbOrt.Checked And Not chkTsv.Checked)
        lstTsvN.Enabled = (rdbPos.Checked Or rdbOrt.Checked)
        pnlTsvOrt.Enabled = (rdbOrt.Checked And chkTsv.Checked)
        pnlTsvOrtE.Enabled = (rdbOrt.Checked)
        pnlSaveCnt.Enabled = (rdbPos.Checked Or rdbOrt.Checked)
        cmdEditLog.Enabled = ((rdbOrt.Checked Or rdbPos.Checked) AndAlso chkTsv.Checked)
        PrepAnalyse()
    End Sub

    ''' <summary>
    ''' Resets the derived file state, field colours, messages and the output counter before a new
    ''' analysis, then ends any running manual session.
    ''' </summary>
    Private Sub PrepAnalyse()
        InitTsvFile()
        SetFieldColor()
        lblGovErr.Text = ""
        WriteTss("")
        iAnzTsvN = 0
        CheckManu()
    End Sub

    ''' <summary>
    ''' Ends a manual session by clearing the result list, its parallel id list, the message lists
    ''' and the counters.
    ''' </summary>
    Private Sub CheckManu()
        If boManu Then
            Try
                boManu = False
                lstTsvN.Items.Clear()
                aGovIdN.Clear()
                aGovMsg.Clear()
                aNoFound.Clear()
                iAnzTsvN = 0
                lblAnzAus.Text = iAnzTsvN & lMs(30)
                lblAnzAusN.Text = iAnzTsvN & lMs(30)
                ' The writer may not be open; the close comes after all the resets, so the empty
                ' Catch cannot skip them.
                oFiW.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub TxtGov_TextChanged(sender As Object, e As EventArgs) Handles txtKen.TextChanged
        SetFieldColor()
        WriteTss("")
        lblGovErr.Text = ""
        lblDbNameN.Text = ""
        lblDbLatiN.Text = ""
        lblDbLongN.Text = ""
    End Sub

    ''' <summary>
    ''' Key filter for the coordinate boxes: backspace, minus, decimal point and digits pass, and
    ''' every other key is dropped, so typing "," or "a" has no effect and decimals need a point.
    ''' </summary>
    Private Sub TxtPos_TextChanged(sender As Object, e As KeyPressEventArgs) Handles txtPosLati.KeyPress, txtPosLong.KeyPress
        Select Case Asc(e.KeyChar)
            Case 8
                '  ok
            Case 45
                '  ok
            Case 46
                '  ok
            Case 48 To 57
                '  ok
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub TxtPosOrt_TextChanged(sender As Object, e As EventArgs) Handles txtPosLati.TextChanged, txtPosLong.TextChanged, txtOrt.TextChanged
        SetFieldColor()
        WriteTss("")
    End Sub

    ''' <summary>
    ''' Any change to a TSV path recomputes the file state and colours, then checks the folder; a
    ''' pink path box makes IsReady4Start fail, because that check expects the name "Control".
    ''' </summary>
    Private Sub TxtTsvDatei_TextChanged(sender As Object, e As EventArgs) Handles txtTsvDateiAbg.TextChanged, txtTsvDateiPos.TextChanged, txtTsvDateiOrt.TextChanged
        InitTsvFile()
        SetFieldColor()
        WriteTss("")
        lblGovErr.Text = ""
        If Not IsTsvFolderOk() Then
            ' SetFieldColor just reset the colours, so only the box of the current mode is marked
            ' here.
            WriteTss(lMb(5))
            Select Case bTyp
                Case 2
                    txtTsvDateiAbg.BackColor = Color.Pink
                Case 3
                    txtTsvDateiPos.BackColor = Color.Pink
                Case 4
                    txtTsvDateiOrt.BackColor = Color.Pink
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns False when sTsvFileO contains one of the listed folder segments or lies under the
    ''' application folder. IndexOf is case-sensitive, so "C:\Users\a\Desktop\orte.tsv" gives False,
    ''' while a path with "\desktop\" in lower case passes.
    ''' </summary>
    Private Function IsTsvFolderOk() As Boolean
        Dim boOk As Boolean = True
        If sTsvFileO.IndexOf("\Programme\") > -1 _
            OrElse sTsvFileO.IndexOf("\Program Files\") > -1 _
            OrElse sTsvFileO.IndexOf("\Desktop\") > -1 _
            OrElse sTsvFileO.IndexOf("\Windows\") > -1 _
            OrElse sTsvFileO.StartsWith(sAppDir & "\") Then boOk = False

        Return boOk
    End Function

    ''' <summary>
    ''' Field colours carry the validation state: typed boxes are reset to Window and path boxes to
    ''' Control, and a missing input turns pink. IsReady4Start later compares these colour names.
    ''' </summary>
    Private Sub SetFieldColor()
        txtKen.BackColor = SystemColors.Window
        txtTsvDateiAbg.BackColor = SystemColors.Control
        txtTsvDateiPos.BackColor = SystemColors.Control
        txtTsvDateiOrt.BackColor = SystemColors.Control
        txtPosLati.BackColor = SystemColors.Window
        txtPosLong.BackColor = SystemColors.Window
        txtOrt.BackColor = SystemColors.Window
        ' Only the inputs of the current mode are checked. In mode 3 without a TSV file both
        ' coordinate boxes can turn pink, because the check for latitude does not exit early.
        Select Case bTyp
            Case 1
                If txtKen.Text.Length = 0 Then
                    txtKen.BackColor = Color.Pink
                    Exit Sub
                End If
            Case 2
                If txtTsvDateiAbg.Text.Length = 0 OrElse Not File.Exists(txtTsvDateiAbg.Text) Then
                    txtTsvDateiAbg.BackColor = Color.Pink
                    Exit Sub
                End If
            Case 3
                If chkTsv.Checked Then
                    If txtTsvDateiPos.Text.Length = 0 OrElse Not File.Exists(txtTsvDateiPos.Text) Then
                        txtTsvDateiPos.BackColor = Color.Pink
                        Exit Sub
                    End If
                Else
                    If txtPosLati.Text.Length = 0 Then
                        txtPosLati.BackColor = Color.Pink
                    End If
                    If txtPosLong.Text.Length = 0 Then
                        txtPosLong.BackColor = Color.Pink
                        Exit Sub
                    End If
                End If
            Case 4
                If chkTsv.Checked Then
                    If txtTsvDateiOrt.Text.Length = 0 OrElse Not File.Exists(txtTsvDateiOrt.Text) Then
                        txtTsvDateiOrt.BackColor = Color.Pink
                        Exit Sub
                    End If
                Else
                    If txtOrt.Text.Length = 0 Then
                        txtOrt.BackColor = Color.Pink
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Start runs in order: reset the output unless a manual session is active, validate through
    ''' the colours, check the connection, prepare, then dispatch by mode.
    ''' </summary>
    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        WriteTss("")
        ' While a manual session runs, the list and the writer stay as they are, so each further
        ' manual lookup adds to the same result list.
        If Not boManu Then
            lstTsvN.Items.Clear()
            aGovIdN.Clear()
            iAnzTsvN = 0
            lblAnzAus.Text = iAnzTsvN & lMs(30)
            lblAnzAusN.Text = iAnzTsvN & lMs(30)
            Try
                oFiW.Close()
            Catch ex As Exception
            End Try
            Try
                oFiLog.Close()
            Catch ex As Exception
            End Try
        End If
        If IsReady4Start() Then
            If CheckInetConn() Then
                ' Set before InitStart, because ReadTypeRefData and ReadTsvData open their files
                ' with this flag.
                boUtf8 = True
                InitStart()
                If Not boErr Then
                    cmdNext.Enabled = False
                    cmdPrev.Enabled = False
                    ' Only modes 3 and 4 fill lstTsvN, so only they can save.
                    cmdSave.Enabled = bTyp > 2
                    Select Case bTyp
                        Case 1
                            TabMain.SelectTab(1)
                            GetGovData()
                        Case 2
                            TabMain.SelectTab(0)
                            GetAbglData()
                        Case 3
                            TabMain.SelectTab(2)
                            ' Next is used only for TSV input; a manual entry is a single lookup.
                            cmdNext.Enabled = chkTsv.Checked
                            lblAnzAus.Text = iAnzTsvN & lMs(30)
                            lblAnzAusN.Text = iAnzTsvN & lMs(30)
                            GetPosData()
                        Case 4
                            TabMain.SelectTab(2)
                            cmdNext.Enabled = chkTsv.Checked
                            lblAnzAus.Text = iAnzTsvN & lMs(30)
                            lblAnzAusN.Text = iAnzTsvN & lMs(30)
                            GetOrtData()
                    End Select
                End If
            End If
        Else
            WriteTss(lMb(15))
        End If
    End Sub

    ''' <summary>
    ''' Readiness comes from colour names: SystemColors.Window and SystemColors.Control keep the
    ''' names "Window" and "Control", and Color.Pink is named "Pink", so any pink field gives False.
    ''' The result is only correct after SetFieldColor has run for the current inputs.
    ''' </summary>
    Private Function IsReady4Start() As Boolean
        Dim boOk As Boolean
        Select Case bTyp
            Case 1
                boOk = (txtKen.BackColor.Name = "Window")
            Case 2
                boOk = (txtTsvDateiAbg.BackColor.Name = "Control")
            Case 3
                boOk = (txtTsvDateiPos.BackColor.Name = "Control" AndAlso txtPosLati.BackColor.Name = "Window" AndAlso
                    txtPosLong.BackColor.Name = "Window")
            Case 4
                boOk = (txtTsvDateiOrt.BackColor.Name = "Control" AndAlso txtOrt.BackColor.Name = "Window")
            Case Else
                boOk = False
        End Select
        Return boOk
    End Function

    Private Function CheckInetConn() As Boolean
        Dim boOk As Boolean = False
        Try
            ' DoEvents lets the status text paint before the request blocks the UI thread.
            WriteTss(lMs(14))
            Application.DoEvents()
            boOk = IsConnectionAvailable()
            Application.DoEvents()
            If Not boOk Then
                WriteTss(lMs(15))
            Else
                WriteTss("")
            End If
        Catch ex As Exception
        End Try
        Return boOk
    End Function

    ''' <summary>
    ''' Any exception counts as no connection, including a non-success HTTP status, which
    ''' GetResponse raises as a WebException. Closing the response frees the connection.
    ''' </summary>
    Public Function IsConnectionAvailable() As Boolean
        Dim reqFP As WebRequest = WebRequest.Create(New Uri("http://gov.genealogy.net"))

        Try
            'Get a response from the server
            reqFP.GetResponse().Close()
            Return True
        Catch ex As Exception ' Error: No internet connection
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Clears boErr, reads the comma-coordinates option and sets the per-mode array sizes before
    ''' any data is read.
    ''' </summary>
    Private Sub InitStart()
        boErr = False
        boKomma = chkKoordKomma.Checked
        Select Case bTyp
            Case 1
                lblDbNameN.Text = ""
                lblDbLatiN.Text = ""
                lblDbLongN.Text = ""
            Case 2
                ' Five counters with indices 0 to 4, which GetAbglData reports in its summary.
                ReDim iAbgleich(4)
                ' iDatTsv is the highest field index kept per input row: mode 2 keeps 4 fields,
                ' mode 3 keeps 3 and mode 4 keeps 1. iDatTsvN is set 4 higher in each mode.
                iDatTsv = 3
                iDatTsvN = 7
            Case 3
                iDatTsv = 2
                iDatTsvN = 6
            Case 4
                iDatTsv = 0
                iDatTsvN = 4
        End Select
        ' The type reference loads once for modes 3 and 4. A failed load is cleared so the next
        ' start tries again.
        If bTyp > 2 AndAlso aType.Count = 0 Then
            ReadTypeRefData()
            If boErr Then aType.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Reads GovTypeRef.csv from sIniDir; its header must start with "ID", and each data row adds a
    ''' key to aType and a text to sType at the same index.
    ''' </summary>
    Private Sub ReadTypeRefData()
        Dim sFil As String = sIniDir & "\GovTypeRef.csv"
        boErr = False
        If File.Exists(sFil) Then
            Dim sZeile As String, sAc() As String, iZr As Integer = 0,
                iAnz As Integer = Base.GetLinesOfFile(sFil) - 1
            aType.Clear()
            ReDim sType(1, iAnz - 1)
            oFiR = Base.FileOpen4Read(sFil, boUtf8)
            sZeile = oFiR.ReadLine
            If Not sZeile.StartsWith("ID") Then
                WriteTss(lMs(32))
                boErr = True
                oFiR.Close()
                Exit Sub
            End If
            sZeile = oFiR.ReadLine
            Do Until sZeile Is Nothing
                ' Uses the same iCntTsv counter as ReadTsvData, which resets it to zero before
                ' use.
                iCntTsv += 1
                If sZeile.Length <> 0 Then
                    ' Splits at every comma and uses only the first two fields; a row "A,B" adds
                    ' "A" to aType and "B" to sType(0, k), where k is the matching index in aType.
                    sAc = sZeile.Split(CChar(","))
                    If sAc.Length >= 2 AndAlso sAc(0) <> "" Then
                        aType.Add(sAc(0))
                        sType(0, iZr) = sAc(1)
                        iZr += 1
                    End If
                End If
                sZeile = oFiR.ReadLine
            Loop
            oFiR.Close()
            ' ReDim Preserve can change only the last dimension, which is why rows are the second
            ' index.
            ReDim Preserve sType(1, iZr - 1)
        Else
            WriteTss(Base.InsDat(lMs(31), sFil, "", "", ""))
            boErr = True
        End If
    End Sub

    ''' <summary>
    ''' Mode 1: the returned array holds the name in index 1, latitude in 2 and longitude in 3.
    ''' </summary>
    Private Sub GetGovData()
        WriteTss(lMs(6))
        Application.DoEvents()
        sGovDat = GetGovPosName(txtKen.Text)
        lblDbNameN.Text = sGovDat(1)
        ' Several names joined by "; " show one per line in the tooltip.
        ToolTip1.SetToolTip(lblDbNameN, sGovDat(1).Replace("; ", vbCrLf))
        lblDbLatiN.Text = sGovDat(2)
        lblDbLongN.Text = sGovDat(3)
        ' The joined text is empty only when both coordinates are empty.
        If sGovDat(2) & sGovDat(3) = "" Then
            WriteTss(lMs(7))
        Else
            WriteTss(lMs(8))
        End If
    End Sub

    ''' <summary>
    ''' Mode 2: read, prepare the output, compare, then write a summary to the log. ReadTsvData
    ''' opened the log, so each early exit closes it.
    ''' </summary>
    Private Sub GetAbglData()
        ReadTsvData()
        If boErr Then
            oFiLog.Close()
            WriteTss(lMb(3))
            Exit Sub
        End If
        PrepOutAbg()
        If boErr Then
            oFiLog.Close()
            Exit Sub
        End If
        TsvOutAbg()
        ' iCntTsvMax now counts only the accepted rows; the five iAbgleich counters fill the text
        ' slots of the message.
        oFiLog.WriteLine(vbCrLf & iCntTsvMax.ToString("#,##0") & Base.InsDat5(lMs(2), CStr(iAbgleich(0)), CStr(iAbgleich(1)), CStr(iAbgleich(2)), CStr(iAbgleich(3)), CStr(iAbgleich(4))))
        oFiLog.WriteLine(lMs(11))
        oFiLog.WriteLine(lMs(16))
        ' Records in the log which coordinate-matching options were used.
        If chkLaLoLike.Checked Then
            oFiLog.WriteLine(lMs(18))
            If chkLaLoTrim0.Checked Then
                oFiLog.WriteLine(lMs(19))
            End If
        Else
            oFiLog.WriteLine(lMs(17))
        End If
        oFiLog.WriteLine(vbCrLf & Now & lMb(36))
        oFiLog.Close()
        WriteTss(lMs(9) & " - " & iCntTsvMax.ToString("#,##0") & Base.InsDat5(lMs(2), CStr(iAbgleich(0)), CStr(iAbgleich(1)), CStr(iAbgleich(2)), CStr(iAbgleich(3)), CStr(iAbgleich(4))))
    End Sub

    ''' <summary>
    ''' Mode 3: takes coordinates from a TSV file, or from the two boxes as one manual row.
    ''' </summary>
    Private Sub GetPosData()
        WriteTss(lMs(24))
        Application.DoEvents()
        If chkTsv.Checked Then
            ReadTsvData()
            If boErr Then
                oFiLog.Close()
                WriteTss(lMb(3))
                Exit Sub
            End If
        Else
            ' Manual header: label, the two typed coordinates, then the four GOV columns that the
            ' lookup fills.
            sHeadN = "Pos Benennung" & vbTab & "Latitude ori" & vbTab & "Longitude ori" & vbTab & "GOV Kennung" & vbTab & "Bezeichnung GOV" & vbTab & "Latitude GOV" & vbTab & "Longitude GOV"
        End If
        cmdEditTsvPosN.Enabled = False
        cmdEditLog.Enabled = False
        ' Only the first start of a session decides its kind; later manual starts keep boManu
        ' True, so results keep adding to the list until Save.
        If Not boManu Then
            ' Freigabe manueller Einträge erfolgt nach stop mit cmdSave
            boManu = False
            iAnzTsvN = 0
            If Not chkTsv.Checked Then
                boManu = True
            End If
        End If
        ' iAktTsv counts from 1, so 1 is column 0 of sDatTsv; Prev stays disabled on the first
        ' row.
        iAktTsv = 1
        cmdPrev.Enabled = (iAktTsv > 1)
        If chkTsv.Checked Then
            ' Only the first TSV row is looked up here, and Next moves on from it.
            If iAnzTsv > 0 Then GetGovPosition(iAktTsv)
        Else
            iAnzTsv = 1
            ' Builds a one-row table in the TSV layout (label "--", latitude, longitude), so
            ' GetGovPosition treats manual input like a file row.
            ReDim sDatTsv(2, 0)
            sDatTsv(0, 0) = "--"
            sDatTsv(1, 0) = txtPosLati.Text
            sDatTsv(2, 0) = txtPosLong.Text
            GetGovPosition(iAktTsv)
            WriteTss(lMs(24) & "abgeschlossen - " & If(iAus = 0, "keine Orte gefunden", iAus & " Zeilen in Liste"))
        End If
    End Sub

    ''' <summary>
    ''' Mode 4: same flow as GetPosData, but with one place-name field per row.
    ''' </summary>
    Private Sub GetOrtData()
        WriteTss(lMs(21))
        Application.DoEvents()
        If chkTsv.Checked Then
            ReadTsvData()
            If boErr Then
                oFiLog.Close()
                WriteTss(lMb(3))
                Exit Sub
            End If
        Else
            sHeadN = "Ort Benennung" & vbTab & "GOV Kennung" & vbTab & "Bezeichnung GOV" & vbTab & "Latitude GOV" & vbTab & "Longitude GOV"
        End If
        cmdEditTsvOrtN.Enabled = False
        cmdEditLog.Enabled = False
        If Not boManu Then
            ' Freigabe manueller Einträge erfolgt nach stop mit cmdSave
            boManu = False
            iAnzTsvN = 0
            If Not chkTsv.Checked Then
                boManu = True
            End If
        End If
        iAktTsv = 1
        cmdPrev.Enabled = (iAktTsv > 1)
        If chkTsv.Checked Then
            ' The first row's name is cut at its first comma before the search.
            If iAnzTsv > 0 Then GetGovOrte(Build1Ort(sDatTsv(0, 0)), iAktTsv)
        Else
            iAnzTsv = 1
            ReDim sDatTsv(0, 0)
            sDatTsv(0, 0) = txtOrt.Text
            GetGovOrte(Build1Ort(txtOrt.Text), iAktTsv)
            WriteTss(lMs(21) & "abgeschlossen - " & If(iAus = 0, "keine Orte gefunden", iAus & " Zeilen in Liste"))
        End If
    End Sub

    ''' <summary>
    ''' Returns the text before the first comma: "Berlin, Brandenburg" gives "Berlin", and text
    ''' without a comma is returned whole.
    ''' </summary>
    Private Function Build1Ort(sOrt As String) As String
        Return sOrt.Split(CChar(","))(0)
    End Function

    ''' <summary>
    ''' Reads the TSV input of modes 2 to 4 into sDatTsv(field, row), checks the header keyword,
    ''' builds the input and output headers and logs each rejected row.
    ''' </summary>
    Private Sub ReadTsvData()
        boErr = False
        iErr = 0
        iCntTsv = 0
        Dim sZeile As String, sAc() As String, iZr As Integer = 0
        sHead = ""
        sHeadN = ""

        ' The log is opened here, so callers close it even when this method sets boErr.
        OpenLog()
        oFiLog.WriteLine(Base.InsDat(lMb(29), sTsvFileO, CStr(IO.File.GetLastWriteTime(sTsvFileO)), "", ""))
        oFiLog.WriteLine(Base.InsDat(lMb(31), sTsvFileN, "", "", ""))

        ' Header excluded; every rejected row lowers the count, so it ends as the number of
        ' accepted rows.
        iCntTsvMax = Base.GetLinesOfFile(sTsvFileO) - 1
        oFiLog.WriteLine(Base.InsDat(lMs(4), iCntTsvMax.ToString("#,##0"), "", "", ""))
        ' Laid out field by field so that ReDim Preserve at the end can shrink the row count.
        ReDim sDatTsv(iDatTsv, iCntTsvMax - 1)
        oFiR = Base.FileOpen4Read(sTsvFileO, boUtf8)
        sZeile = oFiR.ReadLine()

        ' The header must start with the keyword for the mode: 2 "GOV", 3 "Pos", 4 "Ort".
        If sZeile.StartsWith({"", "", "GOV", "Pos", "Ort"}(bTyp)) Then
            sHead = sZeile.Replace(sTz, vbTab)
            ' Copy writes only the columns read per row (label, lat, long or the name), so the
            ' header of modes 3 and 4 keeps only those.
            If bTyp > 2 Then sHead = String.Join(vbTab, sHead.Split(CChar(vbTab)).Take(iDatTsv + 1))
            Select Case bTyp
                Case 2
                    ' Mode 2 keeps only the first four header fields when the header has more than
                    ' four.
                    Dim sAbg() As String = sZeile.Split(CChar(vbTab))
                    If sAbg.Length > 4 Then
                        sHead = sAbg(0) & vbTab & sAbg(1) & vbTab & sAbg(2) & vbTab & sAbg(3)
                        sHead = sHead.Replace(sTz, vbTab)
                    End If
                    sHeadN = sHead & vbTab & "Lati GOV" & vbTab & "Long GOV" & vbTab & "Bezeichnung GOV" & vbTab & "Abgleichwert"
                Case 3
                    sHeadN = sHead & vbTab & "GOV Kennung" & vbTab & "Bezeichnung GOV" & vbTab & "Latitude GOV" & vbTab & "Longitude GOV"
                    lblHeadTsvN.Text = sHeadN.Replace(vbTab, sTz)
                Case 4
                    sHeadN = sHead & vbTab & "GOV Kennung" & vbTab & "Bezeichnung GOV" & vbTab & "Latitude GOV" & vbTab & "Longitude GOV"
                    lblHeadTsvN.Text = sHeadN.Replace(vbTab, sTz)
            End Select
        Else
            ' A wrong header reports the expected keyword and closes the reader; the log stays
            ' open for the caller to close.
            WriteTss(Base.InsDat(lMs(0), {"", "", "GOV", "Pos", "Ort"}(bTyp), "", "", ""))
            boErr = True
            oFiR.Close()
            Exit Sub
        End If
        sZeile = oFiR.ReadLine
        Do Until sZeile Is Nothing
            iCntTsv += 1
            If sZeile.Length = 0 Then
                ' A heading line is written once, before the first rejected row.
                If iErr = 0 Then oFiLog.WriteLine(lMs(1) & "-".PadRight(50, CChar("-")))
                oFiLog.WriteLine(CStr(1 + iCntTsv).PadLeft(6) & ": " & lMs(13))
                iErr += 1
                iCntTsvMax -= 1
            Else
                sAc = sZeile.Split(CChar(vbTab))
                ' Rows with too few fields or an empty first field are rejected; in mode 3 the row
                ' "Haus<tab>52.5" has 2 fields, fewer than the 3 needed.
                If sAc.Length < iDatTsv + 1 OrElse sAc(0) = "" Then
                    If iErr = 0 Then oFiLog.WriteLine(lMs(1) & "-".PadRight(50, CChar("-")))
                    oFiLog.WriteLine(CStr(1 + iCntTsv).PadLeft(6) & ": " & sZeile.TrimStart)
                    iErr += 1
                    iCntTsvMax -= 1
                Else
                    Select Case bTyp
                        Case 1

                        Case 2
                            sDatTsv(0, iZr) = sAc(0)
                            sDatTsv(1, iZr) = sAc(1)
                            ' Coordinates pass through TrimLatiLong; the label and the second
                            ' field are kept as read.
                            sDatTsv(2, iZr) = TrimLatiLong(sAc(2))
                            sDatTsv(3, iZr) = TrimLatiLong(sAc(3))
                            iZr += 1
                        Case 3
                            sDatTsv(0, iZr) = sAc(0)
                            sDatTsv(1, iZr) = TrimLatiLong(sAc(1))
                            sDatTsv(2, iZr) = TrimLatiLong(sAc(2))
                            iZr += 1
                        Case 4
                            sDatTsv(0, iZr) = sAc(0)
                            iZr += 1
                    End Select
                End If
            End If
            sZeile = oFiR.ReadLine
        Loop
        oFiR.Close()
        ' Shrinks to the iZr accepted rows, and iAnzTsv takes that same count.
        ReDim Preserve sDatTsv(iDatTsv, iZr - 1)
        iAnzTsv = iZr
        lblGovErr.Text = CStr(IIf(iErr > 0, iErr & lMs(12), ""))
    End Sub

    ''' <summary>
    ''' Removes the selected result together with its GOV id at the same index and lowers the output
    ''' counter.
    ''' </summary>
    Private Sub CmdDelLine_Click(sender As Object, e As EventArgs) Handles cmdDelLine.Click
        WriteTss("")
        If lstTsvN.SelectedItems.Count > 0 Then
            Dim iA As Integer = lstTsvN.SelectedIndices(0)
            lstTsvN.Items.RemoveAt(iA)
            ' aGovIdN runs parallel to lstTsvN; removing from only one would make Browse open the
            ' wrong item.
            aGovIdN.RemoveAt(iA)
            iAnzTsvN -= 1
            lblAnzAus.Text = iAnzTsvN & lMs(30)
            lblAnzAusN.Text = iAnzTsvN & lMs(30)
            Application.DoEvents()
        End If
    End Sub

    Private Sub CmdBrowseN_Click(sender As Object, e As EventArgs) Handles cmdBrowseN.Click
        WriteTss("")
        If lstTsvN.SelectedIndex > -1 Then
            ' The list index chooses the id, which relies on aGovIdN staying parallel to the list.
            Dim sUrl As String = CStr("https://gov.genealogy.net/item/show/" & aGovIdN(lstTsvN.SelectedIndex))
            Try
                Process.Start(sUrl)
            Catch ex As Exception
                MessageBox.Show(Base.InsDat(lMb(1), "Browser", "Process.Start(" & sUrl & ")", "", "") & ex.Message, lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the result list to the output file and, for TSV runs, adds the summary to the log,
    ''' then resets the list and ends the session.
    ''' </summary>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        WriteTss("")
        WriteTsvN()
        ' Manual sessions write no log entries, only a status line.
        If boManu Then
            WriteTss("Beenden verarbeiten der tsv-Datei - " & lMs(10) & iAnzTsvN)
        Else
            ' The place and GOV id messages go into the log once and are then cleared, so a later
            ' run starts with empty lists.
            If Not oFiLog Is Nothing Then
                oFiLog.WriteLine(lMs(10) & iAnzTsvN)
                If aNoFound.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf & CStr(IIf(bTyp = 4, "*** Nicht gefundene Orte", "*** Keine Orte gefunden in Position")))
                    For iZ As Integer = 0 To aNoFound.Count - 1
                        oFiLog.WriteLine(aNoFound(iZ))
                    Next
                    aNoFound.Clear()
                End If
                If aGovMsg.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf & "*** Nicht gefundene GOV Kennungen")
                    For iZ As Integer = 0 To aGovMsg.Count - 1
                        oFiLog.WriteLine(aGovMsg(iZ))
                    Next
                    aGovMsg.Clear()
                End If
                WriteTss("Beenden verarbeiten der tsv-Datei")
                oFiLog.WriteLine(vbCrLf & Now & lMb(36))
            End If
        End If
        lstTsvN.Items.Clear()
        aGovIdN.Clear()
        iAnzTsvN = 0
        lblAnzAus.Text = iAnzTsvN & lMs(30)
        lblAnzAusN.Text = iAnzTsvN & lMs(30)
        Try
            oFiLog.Close()
        Catch ex As Exception
        End Try
        ' Clearing boManu lets the next start begin a fresh list; the edit buttons for the new
        ' output file and the log become available.
        boManu = False
        Select Case bTyp
            Case 3
                cmdEditTsvPosN.Enabled = True
            Case 4
                cmdEditTsvOrtN.Enabled = True
        End Select
        cmdEditLog.Enabled = True
        cmdCopy.Enabled = False
        cmdNext.Enabled = False
        cmdPrev.Enabled = False
        cmdSave.Enabled = False
        TabMain.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Closes any open writer (a failure is ignored), then writes sHeadN and one line per list
    ''' entry to sTsvFileN.
    ''' </summary>
    Private Sub WriteTsvN()
        Try
            oFiW.Close()
        Catch ex As Exception
        End Try
        oFiW = Base.FileOpen4Write(sTsvFileN, True)

        oFiW.WriteLine(sHeadN)
        For iZ As Integer = 0 To lstTsvN.Items.Count - 1
            ' List entries show sTz as the separator; the file gets tabs in its place.
            oFiW.WriteLine(lstTsvN.Items(iZ).ToString.Replace(sTz, vbTab))
        Next
        oFiW.Close()
    End Sub

End Class
