' Runs searches over the loaded GEDCOM record tables, exports or copies the result list, and
' starts the file read. A search click branches on cListed to a person, family or generic search.
' Each search reads the dialog inputs in lower case, wraps them in '*' wildcards, sorts the
' working table if needed, and scans it with Like. Column 0 of the search tables (sIndiSS, sFamSS,
' sDatSS) holds row indices into the data tables (sDatI, sDatF, sDatX), which supply the list text
' and IDs. lstRec and aIdLstRec are always rebuilt together, so entry n of one belongs to item n
' of the other.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections
Imports System.IO
Imports System.Text
Imports System.Linq
Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

    'MaxLen je Typ vom Endergebnis (Version mit Id):

    Private Sub CmdSuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSuch.Click
        WriteTss("")
        cmdGo.Enabled = False
        frmProbSuch.StartPosition = FormStartPosition.Manual
        ' The search dialog is placed 30 px right and 10 px below the form's top-left corner.
        frmProbSuch.DesktopLocation = New Point(Me.Left + 30, Me.Top + 10)
        ' NOTE and SOUR test column 2 of their search table, OBJE, _LOC and REPO test column 1;
        ' the first argument indexes the type names and bSorted(2 + bTyp). Letters J, Q, P, K and
        ' M run no search, and only the cmdGo check follows.
        Select Case cListed
            Case "I"c
                SuchPerson()
            Case "F"c
                SuchFamily()
            Case "N"c
                Such_NSOLR(0, sNoteSS, sDatN, iRecN, iLenNote0, 2)
            Case "S"c
                Such_NSOLR(1, sSourSS, sDatS, iRecS, iLenSour0, 2)
            Case "O"c
                Such_NSOLR(2, sObjeSS, sDatO, iRecO, iLenObje0, 1)
            Case "L"c
                Such_NSOLR(3, sLocSS, sDatL, iRecL, iLenLoc0, 1)
            Case "R"c
                Such_NSOLR(4, sRepoSS, sDatR, iRecR, iLenRepo0, 1)
            Case "J"c
            Case "Q"c
            Case "P"c
            Case "K"c
            Case "M"c
        End Select
        cmdGo.Enabled = lstRec.Items.Count > bGo
    End Sub
    Private Sub SuchPerson()
        Dim sNa, sVNa As String
        Dim i As Integer 'Zeiger
        Dim j As Integer
        Dim aX As New ArrayList 'Zeiger auf sDatX IndexWerte (nur Rec.) - List
        aX.Clear()
        'Neue Suchdaten ermitteln:
        frmProbSuch.ShowDialog()
        ' ShowDialog has returned by now; the status text names the searched type, and DoEvents
        ' repaints it before the scan.
        WriteTss(lMs(18) & "INDI" & lMs(43)) 'Suche in xxx läuft
        Application.DoEvents()
        sNa = frmProbSuch.txtNachName.Text.ToLower
        sVNa = frmProbSuch.txtVorName.Text.ToLower
        ' At least one name needs two or more characters; otherwise only message 22 is shown and
        ' the old list stays untouched.
        If sNa.Length > 1 OrElse sVNa.Length > 1 Then
            pnlMain3.Enabled = False
            pnlButton.Enabled = pnlMain3.Enabled
            Me.Refresh()
            'Sort if necessary:
            If bSorted(0) = 0 Then SortPerson(False)
            ' An empty name becomes "*", which matches any value, including an empty field.
            If sVNa.Length = 0 Then
                'Vorname wird übergangen
                sVNa = "*"
            End If
            If sNa.Length = 0 Then
                'Nachname wird übergangen
                sNa = "*"
            End If
            ' Trim("*") changes nothing only when neither end has a star, and then both are added:
            ' "mai" becomes "*mai*" and matches "hermaier". Input like "mai*" or "*er" is kept,
            ' giving a prefix or suffix match.
            If sVNa = sVNa.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                sVNa = "*" & sVNa & "*"
            End If
            If sNa = sNa.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                sNa = "*" & sNa & "*"
            End If
            prbMain.Value = 0
            ' The bar is only visible above 500 records; every 50 rows it is advanced and DoEvents
            ' keeps the form responsive, with Math.Min keeping Value within Maximum.
            prbMain.Visible = iRecI > 500
            prbMain.Maximum = iRecI
            'loop through sIndiSS:
            For i = 0 To iRecI - 1
                If i Mod 50 = 0 Then
                    prbMain.Value = Math.Min(i, prbMain.Maximum)
                    Application.DoEvents()
                End If
                ' Test on wildcard sn* / sn*sch and vn*:
                If sIndiSS(2, i).ToLower Like sNa AndAlso sIndiSS(1, i).ToLower Like sVNa Then
                    ' Surname (column 2) and given name (column 1) must both match; the stored
                    ' value is the row index into sDatI.
                    aX.Add(sIndiSS(0, i))
                End If
            Next
            If aX.Count > 0 Then
                WriteTss(lMs(41)) 'Einfügen der Ergebnis-Sätze ...
                prbMain.Value = 0
                prbMain.Visible = aX.Count > 100
                prbMain.Maximum = aX.Count
                ' Both lists are cleared together; the Catch below adds "???" to each, so their
                ' positions stay aligned even when a row fails.
                lstRec.Items.Clear()
                aIdLstRec.Clear()
                lstRec.BeginUpdate()
                'Write results into ListBox:
                For i = 0 To aX.Count - 1
                    If i Mod 50 = 0 Then
                        prbMain.Value = Math.Min(i, prbMain.Maximum)
                        Application.DoEvents()
                    End If
                    Try
                        j = CInt(aX.Item(i))
                        ' PadRight aligns the second column to iLenIndi0 characters; a longer ID
                        ' is not cut.
                        lstRec.Items.Add(sDatI(0, j).ToString.PadRight(iLenIndi0) & sDatI(2, j).ToString)
                        ' Keeps the ID through its last '@', e.g. "@I12@ x" gives "@I12@"; without
                        ' any '@', Remove(0) leaves an empty string.
                        aIdLstRec.Add(sDatI(0, j).Remove(1 + sDatI(0, j).LastIndexOf("@")))
                    Catch ex As Exception
                        lstRec.Items.Add("???")
                        aIdLstRec.Add("???")
                    End Try

                Next
                lstRec.EndUpdate()
                ' bSorted(0) picks the sort label: 0 gives "Standard", 1 gives lMs(34).
                WriteTss("?" & aX.Count & " INDI" & lMs(32) & lMs(33) & (New String() {"Standard", lMs(34)})(bSorted(0)))
            Else
                'keine Suchergebnisse
                WriteTss(lMs(23))
            End If
            prbMain.Visible = False
            ' After a search without hits the earlier list is still shown, so the panels stay
            ' usable if it has items.
            pnlMain3.Enabled = lstRec.Items.Count > 0
            pnlButton.Enabled = pnlMain3.Enabled
        Else
            'weniger als 2 Buchstaben => Keine (Neu-) Suche!
            WriteTss(lMs(22))
        End If
    End Sub
    Private Sub SuchFamily()
        Dim sNa, sVNa, sNa2, sVNa2 As String
        Dim i, j As Integer 'Zeiger
        Dim aX As New ArrayList 'Zeiger auf sDatX IndexWerte (nur Rec.) - List
        aX.Clear()
        'Neue Suchdaten ermitteln:
        frmProbSuch.ShowDialog()
        WriteTss(lMs(18) & "FAM" & lMs(43)) 'Suche in xxx läuft
        Application.DoEvents()
        sNa = frmProbSuch.txtNachName.Text.ToLower
        sVNa = frmProbSuch.txtVorName.Text.ToLower
        sNa2 = frmProbSuch.txtNachName2.Text.ToLower
        sVNa2 = frmProbSuch.txtVorName2.Text.ToLower
        ' Length counts all elements of the 2-D table, so 5 means five columns holding a single
        ' row; PrepFamSort is called first in that case.
        If sFamSS.Length = 5 Then
            PrepFamSort()
        End If
        ' Any of the four name fields with two or more characters starts a search.
        If sNa.Length > 1 OrElse sVNa.Length > 1 OrElse sNa2.Length > 1 OrElse sVNa2.Length > 1 Then
            pnlMain3.Enabled = False
            pnlButton.Enabled = pnlMain3.Enabled
            Me.Refresh()
            'Sort if necessary:
            If sNa.Length > 1 OrElse sVNa.Length > 1 Then
                ' Husband input expects bSorted(1) = 1, input for the second pair alone expects 2;
                ' if not so, bSorted(1) is set to 0 or 1 before SortFamily(False) runs.
                If bSorted(1) <> 1 Then
                    bSorted(1) = 0
                    SortFamily(False) 'Sort # L2: Ehemann Standard
                End If
            ElseIf sNa2.Length > 1 OrElse sVNa2.Length > 1 Then
                If bSorted(1) <> 2 Then
                    bSorted(1) = 1
                    SortFamily(False) 'Sort # L2/3: Ehemann und Ehefrau 
                End If
            End If

            ' Blank fields become "*" so that only the filled ones restrict the result.
            If sVNa.Length = 0 Then
                'Vorname wird übergangen
                sVNa = "*"
            End If
            If sNa.Length = 0 Then
                'Nachname wird übergangen
                sNa = "*"
            End If
            If sVNa2.Length = 0 Then
                'Vorname wird übergangen
                sVNa2 = "*"
            End If
            If sNa2.Length = 0 Then
                'Nachname wird übergangen
                sNa2 = "*"
            End If
            If sVNa = sVNa.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                sVNa = "*" & sVNa & "*"
            End If
            If sNa = sNa.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                sNa = "*" & sNa & "*"
            End If
            If sVNa2 = sVNa2.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                sVNa2 = "*" & sVNa2 & "*"
            End If
            If sNa2 = sNa2.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                sNa2 = "*" & sNa2 & "*"
            End If
            prbMain.Value = 0
            prbMain.Visible = iRecF > 500
            prbMain.Maximum = iRecF
            'loop through sFamSS:
            For i = 0 To iRecF - 1
                If i Mod 50 = 0 Then
                    prbMain.Value = Math.Min(i, prbMain.Maximum)
                    Application.DoEvents()
                End If
                ' Test on wildcard sn* / sn*sch and vn*:
                If sFamSS(2, i).ToLower Like sNa AndAlso sFamSS(1, i).ToLower Like sVNa AndAlso _
                  sFamSS(4, i).ToLower Like sNa2 AndAlso sFamSS(3, i).ToLower Like sVNa2 Then
                    ' The first name pair is tested against columns 2 and 1, the second against 4
                    ' and 3; all four must match.
                    aX.Add(sFamSS(0, i))
                End If
            Next
            If aX.Count > 0 Then
                WriteTss(lMs(41)) 'Einfügen der Ergebnis-Sätze ...
                prbMain.Value = 0
                prbMain.Visible = aX.Count > 100
                prbMain.Maximum = aX.Count
                lstRec.Items.Clear()
                aIdLstRec.Clear()
                lstRec.BeginUpdate()
                'Write results into ListBox:
                For i = 0 To aX.Count - 1
                    If i Mod 50 = 0 Then
                        prbMain.Value = Math.Min(i, prbMain.Maximum)
                        Application.DoEvents()
                    End If
                    Try
                        j = CInt(aX.Item(i))
                        ' The list text is built by AddName2Fam from the sDatF row j.
                        lstRec.Items.Add(AddName2Fam(j))
                        aIdLstRec.Add(sDatF(0, j).Remove(1 + sDatF(0, j).LastIndexOf("@")))
                    Catch ex As Exception
                        lstRec.Items.Add("???")
                        aIdLstRec.Add("???")
                    End Try

                Next
                lstRec.EndUpdate()
                ' bSorted(1) selects the label: 0 Standard, 1 HUSB, 2 WIFE.
                WriteTss("?" & aX.Count & " FAM" & lMs(32) & lMs(33) & (New String() {"Standard", "HUSB", "WIFE"})(bSorted(1)))
            Else
                'keine Suchergebnisse
                WriteTss(lMs(21))
            End If
            prbMain.Visible = False
            pnlMain3.Enabled = lstRec.Items.Count > 0
            pnlButton.Enabled = pnlMain3.Enabled
        Else
            'weniger als 2 Buchstaben => Keine (Neu-) Suche!
            WriteTss(lMs(22))
        End If
    End Sub
    ''' <summary>
    ''' Shared search for NOTE, SOUR, OBJE, _LOC and REPO: bIdx is the tested column of sDatSS, iAnz
    ''' its row count, iLen the padding width of the ID. sDatSS is ByRef, so a reassigned array
    ''' reaches the caller's field.
    ''' </summary>
    Private Sub Such_NSOLR(ByVal bTyp As Byte, ByRef sDatSS(,) As String, ByVal sDatX(,) As String, ByVal iAnz As Integer, ByVal iLen As Integer, ByVal bIdx As Byte)
        'bTyp: 0..NOTE(len=20), 1..SOUR(15), 2..OBJE(15), 3..LOC(15), 4..REPO(10)
        'Index für sDatS,..: 0..Id, 1..Text(NOTE,SOUR,REPO), TITL(LOC), FIlennamen(OBJE)
        Dim s As String ''das aufbereitete Suchwort
        Dim i, j As Integer 'Zeiger
        Dim aX As New ArrayList 'Zeiger auf sDatX IndexWerte (nur Rec.) - List
        ' Both arrays are indexed by bTyp; sTxt names the sort label shown when bSorted(2 + bTyp)
        ' is 1.
        Dim sTyp() As String = {"NOTE/SNOTE", "SOUR", "OBJE", "_LOC", "REPO"}  'nur für WriteTss
        Dim sTxt() As String = {"Text", "ABBR", "FILE", "NAME", "NAME"}
        aX.Clear()
        'Neue Suchdaten ermitteln:
        frmProbSuch.ShowDialog()
        WriteTss(lMs(18) & sTyp(bTyp) & lMs(43)) 'Suche in xxx läuft
        Application.DoEvents()
        s = frmProbSuch.txtSuch.Text.ToLower
        ' Only one search word is used here, with the same two-character minimum and star wrapping
        ' as the name searches.
        If s.Length > 1 Then
            If s = s.Trim("*"c) Then
                'Kein '*' am Anfang und am Ende vorhanden:
                s = "*" & s & "*"
            End If
            pnlMain3.Enabled = False 'während Suche
            pnlButton.Enabled = pnlMain3.Enabled
            Me.Refresh()
            'Sort if necessary:
            If bSorted(2 + bTyp) = 0 Then
                ' The sort runs only when the flag for this type is still 0.
                Sort_NSOLR(bTyp, sDatSS, sDatX, iAnz, iLen, False)
            End If
            prbMain.Value = 0
            prbMain.Visible = iAnz > 500
            prbMain.Maximum = iAnz
            'loop through sDatSS:
            For i = 0 To iAnz - 1
                If i Mod 50 = 0 Then
                    prbMain.Value = Math.Min(i, prbMain.Maximum)
                    Application.DoEvents()
                End If
                ' Test on wildcard:
                If sDatSS(bIdx, i).ToLower Like s Then
                    ' Adds the row index into sDatX, which is read back with CInt below.
                    aX.Add(sDatSS(0, i))
                End If
            Next
            If aX.Count > 0 Then
                WriteTss(lMs(41)) 'Einfügen der Ergebnis-Sätze ...
                prbMain.Value = 0
                prbMain.Visible = aX.Count > 100
                prbMain.Maximum = aX.Count
                lstRec.Items.Clear()
                aIdLstRec.Clear()
                lstRec.BeginUpdate()
                'Write results into ListBox:
                For i = 0 To aX.Count - 1
                    If i Mod 50 = 0 Then
                        prbMain.Value = Math.Min(i, prbMain.Maximum)
                        Application.DoEvents()
                    End If
                    Try
                        j = CInt(aX.Item(i))
                        ' List text is the padded ID followed by column 2 of sDatX.
                        lstRec.Items.Add(sDatX(0, j).ToString.PadRight(iLen) & sDatX(2, j).ToString)
                        aIdLstRec.Add(sDatX(0, j).Remove(1 + sDatX(0, j).LastIndexOf("@")))
                    Catch ex As Exception
                        lstRec.Items.Add("???")
                        aIdLstRec.Add("???")
                    End Try

                Next
                lstRec.EndUpdate()
                ' The sort label comes from the same flag that decided the sort above.
                WriteTss("?" & aX.Count & " " & sTyp(bTyp) & lMs(32) & lMs(33) & (New String() {"Standard", sTxt(bTyp)})(bSorted(2 + bTyp)))
            Else
                'keine Suchergebnisse
                WriteTss(lMs(3))
            End If
            prbMain.Visible = False
            pnlMain3.Enabled = lstRec.Items.Count > 0
            pnlButton.Enabled = pnlMain3.Enabled
        Else
            'weniger als 2 Buchstaben => Keine (Neu-) Suche!
            WriteTss(lMs(22))
        End If
    End Sub
    Private Sub CmdFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFile.Click
        ' "IFNSOLR".IndexOf(cListed) maps the listed letter to its position in the seven record
        ' names.
        Dim sTyp As String = (New String() {"INDI", "FAM", "NOTE/SNOTE", "SOUR", "OBJE", "_LOC", "REPO"})("IFNSOLR".IndexOf(cListed))
        ' ".ged" is replaced in any case. For example, "c:\Data\Tree.GED" listed as _LOC becomes
        ' "c:\Data\Tree_show_loc.txt".
        Dim sDstX As String = Regex.Replace(txtGedDatei.Text, "\.ged", "_show_" & sTyp.Split("/"c)(0).ToLower.Trim("_"c) & ".txt", RegexOptions.IgnoreCase)
        ' The file is written UTF-8 or not according to boUtf8, which Start sets from the GEDCOM
        ' file check.
        Dim sw As StreamWriter = Base.FileOpen4Write(sDstX, boUtf8)
        sw.WriteLine(lMs(52) & Now()) 'erstellt am / mit 
        ' Second header line: record type, message 56 with the GEDCOM path inserted, then that
        ' file's last write time.
        sw.WriteLine(sTyp & Base.InsDat(lMs(56), txtGedDatei.Text, "", "", "") & File.GetLastWriteTime(txtGedDatei.Text))
        sw.WriteLine("")
        For Each item As Object In lstRec.Items
            sw.WriteLine(item.ToString)
        Next
        ' A blank line and "#####" close the file after all list items.
        sw.WriteLine(vbCrLf & "#####")
        sw.Close()
        WriteTss(Base.InsDat(lMs(57), sDstX, "", "", ""))
    End Sub
    Private Sub CmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        'Kopieren des Exports in Clipboard (primär für OD_Txt)
        Dim s As New StringBuilder
        For Each l As Object In lstRec.Items
            s.AppendLine(l.ToString)
        Next
        'Send to Clipboard:
        If s.Length > 0 Then
            ' Each list item becomes one line; the clipboard is replaced only when the list had
            ' text.
            Windows.Forms.Clipboard.SetText(s.ToString)
            WriteTss(lstRec.Items.Count & lMs(38))
        End If
    End Sub
    Private Sub CmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        Start()
    End Sub
    Private Sub AutoStart()
        ' Resets list, buttons and record label before the same Start used by the button.
        cmdStart.Enabled = True
        lstRec.Items.Clear()
        cmdGo.Enabled = False
        pnlMain3.Enabled = False
        pnlButton.Enabled = pnlMain3.Enabled
        lblRec.Text = ""
        Start()
    End Sub
    Private Sub Start()
        ' Column tag boxes are checked first; if any box fails, message 63 is shown and nothing is
        ' read.
        If Not IsTxtColTBok() Then
            WriteTss(lMs(63))
            Exit Sub
        End If
        WriteTss("")
        tabMain.SelectTab(0)
        ' Reading only proceeds when IsReady4Start accepts the file box; otherwise message 4 is
        ' shown.
        If IsReady4Start() Then
            'notwendig einmal bei Programm-Start, später nur bei Dateiwechsel:
            boUtf8 = Base.CheckAndConvert2Utf8N(txtGedDatei.Text, False)

            'Read GEDCOM-Header data:
            If Not ReadHeaderData() Then
                'Read all GEDCOM data:
                WriteTss(lMs(17))
                ' The full read runs only when ReadHeaderData returns False; DoEvents shows
                ' message 17, and Start and Load stay disabled until the read and list refill are
                ' done.
                Application.DoEvents()
                cmdStart.Enabled = False
                cmdGedLade.Enabled = False
                lstRec.Items.Clear()
                cmdGo.Enabled = False
                WriteTss("")
                ReadGedData()
                ' Refills the list for the record kind currently selected in cListed.
                WriteOutLst(cListed)
                cmdStart.Enabled = True
                cmdGedLade.Enabled = True
            End If
        Else
            WriteTss(lMs(4))
        End If
    End Sub
    Private Function IsTxtColTBok() As Boolean
        'Returns False, wenn einer der Columnn-TextBox nicht ok (> 4 Tags) !
        Dim s As String = ""
        Dim k As Integer
        ' Every slot of the 4 x 4 tag table is first set to "€@€", so unused slots keep this
        ' marker after the check.
        IsTxtColTBok = True
        For i As Integer = 0 To 3
            For j As Integer = 0 To 3
                sTagTB(i, j) = "€@€"
            Next
        Next
        For Col = 0 To 3
            Select Case Col
                Case 0
                    ' Each box is trimmed and passed through Base.RemMultBlank, written back to
                    ' the box, then split on single spaces.
                    txtColTB1.Text = Base.RemMultBlank(txtColTB1.Text.Trim)
                    s = txtColTB1.Text
                Case 1
                    txtColTB2.Text = Base.RemMultBlank(txtColTB2.Text.Trim)
                    s = txtColTB2.Text
                Case 2
                    txtColTB3.Text = Base.RemMultBlank(txtColTB3.Text.Trim)
                    s = txtColTB3.Text
                Case 3
                    txtColTB4.Text = Base.RemMultBlank(txtColTB4.Text.Trim)
                    s = txtColTB4.Text
            End Select
            Dim sWrd() As String = s.Split(" "c)
            k = sWrd.Length
            ' More than four words make the result False, but the remaining boxes are still
            ' processed; that box's row keeps the markers. An empty box splits into one empty
            ' word, which is skipped.
            If k > 4 Then
                'more than 4 words => not ok!
                IsTxtColTBok = False
            Else
                For i As Integer = 0 To k - 1
                    If sWrd(i).Length > 0 Then
                        sTagTB(Col, i) = sWrd(i)
                    End If
                Next
            End If
        Next
    End Function
    ''' <summary>
    ''' True only when the file box background color is named "Control"; any other color there
    ''' blocks Start.
    ''' </summary>
    Private Function IsReady4Start() As Boolean
        'Check Conditions for "Start":
        IsReady4Start = (txtGedDatei.BackColor.Name = "Control")
    End Function
End Class
