' Part of the GEDCOM viewer form: it finds and lists the records that refer to an id, adds names
' to pointer lines, handles font size and colour settings, checks the file header, and reads
' values from the record held in aBuff. ListRecordUsed turns a tagged line into a key with a type
' prefix, searches the sorted sIdRef1 for it, and lists the referring records from the parallel
' sIdRefx in a new window. AddName, AddName2Fam and GetIndiName turn ids into names through
' FindIndexOf and the shared sDatI and sDatF tables. The colour buttons copy mColor into the
' shared colour arrays. mColor is set by the combo selection, so a colour has to be picked in
' cmbColor before any of these buttons has an effect.
Imports System.IO

Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows every record that refers to the id on one line. The id and its tag are parsed from the
    ''' line, the id gets a one-letter record-type prefix, and the result is looked up in sIdRef1.
    ''' The matching sIdRefx entry is a ¤-separated list, and each of its items is expanded by
    ''' GetRec0 into a row of a new frmShowRec window.
    ''' </summary>
    Public Sub ListRecordUsed(ByVal sLin As String)
        Dim i As Integer
        Dim var As String = ""
        Dim typ As String = ""

        If sLin Is Nothing Then Return
        ' Set before any early exit, so cOutTyp changes even when nothing is shown.
        cOutTyp = "U"c

        'Sichere record-type
        'Id aufbereiten
        ' 0 @S817@ 
        ' 0 @I7@ INDI
        ' 1 ASSO @I2633@
        'Find position of first " @"
        i = sLin.IndexOf(" @")
        ' A pointer line such as "1 ASSO @I2633@" has " @" at 6, so typ becomes Substring(2, 4) =
        ' "ASSO". A level-0 line has " @" at 1 and does not pass this test.
        If i > 4 Then
            var = GetIdNo(sLin)
            typ = sLin.Substring(2, i - 2)
        Else
            ' This branch handles a line that starts with "@". For "@I7@ INDI", "@ " is found at
            ' 3, so var = "@I7@", s1 = "INDI", and with no further space typ = "INDI".
            i = sLin.IndexOf("@")
            If i = 0 Then
                Dim iSp As Integer = sLin.IndexOf("@ ")
                If iSp > 2 Then
                    var = sLin.Substring(0, iSp + 1)                     'Id
                    Dim s1 As String = sLin.Substring(iSp + 2)           'Typ
                    iSp = s1.IndexOf(" ")
                    If iSp < 1 Then
                        typ = s1
                    Else
                        typ = s1.Substring(0, iSp)
                    End If
                End If
            End If
        End If

        ' No id could be parsed, so there is nothing to look up.
        If var = "" Then Exit Sub

        Dim sIdSuch As String = var

        ' @I7531@, HUSB, WIFE, F1661, S123, N17, L49

        Select Case typ
            Case "NOTE", "SNOTE"
                var = "N" + var
            Case "SOUR"
                var = "S" + var
            Case "_LOC"
                var = "L" + var
            Case "OBJE"
                var = "O" + var
            Case "REPO"
                var = "R" + var
            Case "INDI", "HUSB", "WIFE", "CHIL"
                var = "I" + var
            Case "ASSO", "_ASSO"
                ' An ASSO pointer can target any record type, so the prefix is taken from aRecTyp
                ' at the position found in aRecId. aRecId must be sorted for BinarySearch. If the
                ' id is not found there, var stays without a prefix.
                i = aRecId.BinarySearch(var)
                If i > -1 Then var = aRecTyp(i) & var
            Case "FAM", "FAMC", "FAMS"
                var = "F" + var
            Case Else
                var = ""
        End Select
        If var <> "" Then
            'Find position of record
            i = Array.BinarySearch(Of String)(sIdRef1, var)
            If i > -1 Then
                If sIdRefx(i) <> "" Then
                    boColor = False
                    WriteTss(lMs(44))
                    Dim aui() As String = sIdRefx(i).Split(New Char() {"¤"c})
                    prbMain.Value = 0
                    ' The progress bar appears only for lists of more than 200 entries. It is then
                    ' advanced every 50 rows, and DoEvents keeps the window repainting during the
                    ' fill.
                    prbMain.Visible = aui.Length > 200
                    prbMain.Maximum = aui.Length
                    If prbMain.Visible Then Me.BringToFront()

                    Dim f As New frmShowRec
                    f.lstShow.Font = New Font("Courier New", iFontSize)
                    ' The title drops the prefix letter again and shows only the id.
                    f.Text = var.Substring(1) + lMs(30)
                    f.Width = iWidthUse
                    f.lstShow.ItemHeight = lstRec.ItemHeight
                    f.lstShow.BeginUpdate()
                    f.lstShow.Items.Clear()
                    For i = 0 To aui.Length - 1
                        If i Mod 50 = 0 Then
                            prbMain.Value = Math.Min(i, prbMain.Maximum)
                            Application.DoEvents()
                        End If
                        f.lstShow.Items.Add(GetRec0(aui(i)))
                    Next i
                    f.lstShow.EndUpdate()
                    prbMain.Visible = False
                    WriteTss("")
                    f.Show()
                Else
                    ' A key that is known but has an empty reference list gets the same status
                    ' message as an unknown key. The id "@VOID@" never produces a message.
                    If sIdSuch <> "@VOID@" Then WriteTss(lMs(36) & sIdSuch)     'ID not found
                End If
            Else
                If sIdSuch <> "@VOID@" Then WriteTss(lMs(36) & sIdSuch)         'ID not found
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns sDat with a name inserted right after each pointer id. For cTyp "I", ASSO pointers
    ''' get the person's name and FAMS/FAMC pointers get the family's spouse names. For any other
    ''' type, ASSO, HUSB, WIFE and CHIL pointers get the person's name. Each tag is handled in its
    ''' own pass over the whole text.
    ''' </summary>
    Private Function AddName(ByVal sDat As String, ByVal cTyp As Char) As String
        Dim j, indx, k As Integer
        Dim sNow, sFind, sDiv As String

        If cTyp = "I" Then
            Dim aIdNam() As String = New String() {"ASSO @", "FAMS @", "FAMC @"}
            For j = 0 To aIdNam.Length - 1
                sNow = ""
                indx = sDat.IndexOf(aIdNam(j))
                Do While indx > -1
                    ' Position indx+5 is the opening "@", so sNow receives the text up to the
                    ' tag's space. sFind then starts at "@", and removing that first "@" before
                    ' searching finds the closing one. Example: "1 FAMS @F12@ x" gives sNow "1
                    ' FAMS ", sFind "@F12@ x", closing "@" at 3, and sDiv = Substring(0, 5) =
                    ' "@F12@".
                    sNow = sNow + sDat.Substring(0, indx + 5)   'Add up to "@"
                    sFind = sDat.Substring(indx + 5)            'sFind holds the rest of the string
                    indx = sFind.Remove(0, 1).IndexOf("@")      'Find next "@"
                    sDiv = sFind.Substring(0, indx + 2)         'The id number
                    sNow += sDiv                            'Add id numbe
                    Select Case j
                        Case 0                                  'ASSO @...@
                            k = FindIndexOf("I"c, sDiv)         'Id number
                            If k > -1 Then sNow = sNow + sDatI(2, k)  'Add indi name
                        Case 1                                  'FAMS @...@
                            k = FindIndexOf("F"c, sDiv)         'Id number
                            If k > -1 Then                      'Add spourse's name(s)
                                ' Columns 2 and 3 of sDatF are the two spouse ids (printed as H:
                                ' and W: in AddName2Fam). The current person sIdAct is skipped, so
                                ' only the partner's name is added.
                                If sIdAct <> sDatF(2, k) Then sNow = sNow + GetIndiName(sDatF(2, k))
                                If sIdAct <> sDatF(3, k) Then sNow = sNow + GetIndiName(sDatF(3, k))
                            End If
                        Case 2                                  'FAMC @...@
                            k = FindIndexOf("F"c, sDiv)         'Familie
                            If k > -1 Then
                                sNow = sNow + GetIndiName(sDatF(2, k))
                                sNow = sNow + GetIndiName(sDatF(3, k))
                            End If
                    End Select
                    ' Scanning continues after the closing "@". Once no tag is left, the untouched
                    ' rest is appended back, so the next tag's pass sees the already enriched
                    ' text.
                    sDat = sFind.Substring(indx + 2)            'Rumpf
                    indx = sDat.IndexOf(aIdNam(j))              'Find next tag
                Loop
                sDat = sNow + sDat
            Next
        Else
            Dim aIdNam() As String = New String() {"ASSO @", "HUSB @", "WIFE @", "CHIL @"}
            For j = 0 To aIdNam.Length - 1
                sNow = ""
                indx = sDat.IndexOf(aIdNam(j))
                Do While indx > -1
                    sNow = sNow + sDat.Substring(0, indx + 5)
                    sFind = sDat.Substring(indx + 5)
                    indx = sFind.Remove(0, 1).IndexOf("@")
                    sDiv = sFind.Substring(0, indx + 2)
                    sNow += sDiv
                    k = FindIndexOf("I"c, sDiv)           'Id number
                    If k > -1 Then sNow = sNow + sDatI(2, k)
                    sDat = sFind.Substring(indx + 2)
                    indx = sDat.IndexOf(aIdNam(j))          'Find next tag
                Loop
                sDat = sNow + sDat
            Next
        End If
        Return sDat
    End Function

    ''' <summary>
    ''' Builds one family list line: the column-0 key padded to iLenFam0, then the H: and W: ids.
    ''' When boNamAdd is set, each id is followed directly by its name with no separator. A missing
    ''' spouse is shown as "-".
    ''' </summary>
    Private Function AddName2Fam(ByVal idx As Integer) As String
        Dim str As String = sDatF(2, idx)
        Dim str1 As String = sDatF(3, idx)

        If boNamAdd Then
            If str = "" Then str = str + "-" Else str = str + GetIndiName(sDatF(2, idx))
            If str1 = "" Then str1 = str1 + "-" Else str1 = str1 + GetIndiName(sDatF(3, idx))
        Else
            If str = "" Then str = str + "-"
            If str1 = "" Then str1 = str1 + "-"
        End If
        Dim cLin As String = sDatF(0, idx).ToString.PadRight(iLenFam0) & "  H:" & str & "  W:" & str1
        Return cLin
    End Function

    'Command buttons
    Private Sub CmdDec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDecFont.Click
        ' The current size is rounded to a whole number before NewFontSize picks the next step.
        iFontSize = NewFontSize(CInt(lstRec.Font.Size), False)
        lstRec.Font = New Font("Courier New", iFontSize)
        lblFontXmp.Font = New Font("Courier New", iFontSize)
        lblFontVal.Text = CStr(iFontSize)
    End Sub

    Private Sub CmdInc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdIncFont.Click
        iFontSize = NewFontSize(CInt(lstRec.Font.Size), True)
        lstRec.Font = New Font("Courier New", iFontSize)
        lblFontXmp.Font = New Font("Courier New", iFontSize)
        lblFontVal.Text = CStr(iFontSize)
    End Sub

    ''' <summary>
    ''' Steps the font size by one point and keeps it within 8 to 12. Sizes are whole numbers, so
    ''' 100 * size is a multiple of 100 and never hits the open value 1050. Increasing gives 8 or
    ''' less → 9, 9 → 10, 10 → 11, and 11 or more → 12. Decreasing gives 9 or less → 8, 10 → 9, 11 →
    ''' 10, and 12 or more → 11.
    ''' </summary>
    Private Function NewFontSize(ByVal iOldSize As Integer, ByVal boInc As Boolean) As Integer

        Dim iSiz As Integer = iOldSize
        If boInc Then
            Select Case 100 * iOldSize
                Case Is < 850
                    iSiz = 9
                Case 850 To 949
                    iSiz = 10
                Case 950 To 1049
                    iSiz = 11
                Case Is > 1050
                    iSiz = 12
            End Select
        Else
            Select Case 100 * iOldSize
                Case Is < 950
                    iSiz = 8
                Case 950 To 1049
                    iSiz = 9
                Case 1050 To 1150
                    iSiz = 10
                Case Is > 1150
                    iSiz = 11
            End Select
        End If
        Return iSiz
    End Function
    'End Command Buttons

    Private Sub NupRec_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nupRec.ValueChanged
        iWidthRec = Convert.ToInt32(nupRec.Value)
    End Sub
    Private Sub NupUse_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nupUse.ValueChanged
        ' iWidthUse sets the width of the windows opened by ListRecordUsed.
        iWidthUse = Convert.ToInt32(nupUse.Value)
    End Sub

    Private Sub ChkColor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkColor.CheckedChanged
        grpColor.Enabled = chkColor.Checked
        grpColText.Enabled = chkColor.Checked
        grpTagCol.Enabled = chkColor.Checked
    End Sub

    ''' <summary>
    ''' Fills the combo with every static Color-typed property of Color, that is the named colours.
    ''' These properties are static, so the instance argument passed to GetValue plays no part.
    ''' </summary>
    Private Sub AddColorToCmb()
        'Add KnownColor to ComboBox
        Dim properties As System.Reflection.PropertyInfo() = GetType(Color).GetProperties()
        For Each colorProperty As System.Reflection.PropertyInfo In properties
            If colorProperty.PropertyType Is GetType(Color) Then
                Me.cmbColor.Items.Add(colorProperty.GetValue(Color.Red, Nothing))
            End If
        Next
    End Sub
    Public Property Color() As Color
        Get
            Return mColor
        End Get
        Set(ByVal value As Color)
            mColor = value
        End Set
    End Property

    ''' <summary>
    ''' Owner-drawn combo item: a square swatch as tall as the item minus 2 pixels with a black
    ''' border, and the colour name to its right in the form's font and fore colour. An index of -1
    ''' means there is no item, so only the background and focus are drawn.
    ''' </summary>
    Private Sub CmbColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbColor.DrawItem
        e.DrawBackground()
        If e.Index > -1 Then
            Dim itemColor As Color = DirectCast(cmbColor.Items(e.Index), Color)
            'Draw the background of the ListBox control for each item.
            'Create a square filled with the color to draw and a black border.
            Dim r As New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 1, e.Bounds.Height - 2, e.Bounds.Height - 2)
            Using brFill As New SolidBrush(itemColor)
                e.Graphics.FillRectangle(brFill, r)
            End Using
            e.Graphics.DrawRectangle(Pens.Black, r)
            Using brText As New SolidBrush(ForeColor)
                e.Graphics.DrawString(itemColor.Name, Font, brText, r.Width + 4, e.Bounds.Top)
            End Using
        End If
        If (e.State And DrawItemState.Focus) = DrawItemState.Focus Then e.DrawFocusRectangle()
    End Sub

    Private Sub CmbColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbColor.SelectedIndexChanged
        If cmbColor.SelectedIndex > -1 Then
            ' This is where the colour buttons get their value. When nothing is selected, mColor
            ' becomes Color.Empty.
            Me.mColor = DirectCast(cmbColor.SelectedItem, Color)
        Else
            mColor = Color.Empty
        End If
        ' lblColor turns red for index 0 or no selection, the same cases the colour buttons
        ' refuse.
        lblColor.ForeColor = IIf(cmbColor.SelectedIndex > 0, SystemColors.ControlText, Color.Red)
        WriteTss("")
    End Sub

    'Background color records
    Private Sub CmdColBg1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColBg1.Click
        ' Background slots 1 to 6 of cColB are set here. Slot 0 is not changed by any button in
        ' this file; ChkTagColSW_CheckedChanged copies it into the other slots. Index 0 of the
        ' combo counts as no choice, so a status message is written instead.
        If cmbColor.SelectedIndex > 0 Then
            lblBg1.BackColor = mColor
            ' GetColor trims "Color [Red]" to "Red" for the label.
            lblBgCol1.Text = GetColor(mColor.ToString)
            cColB(1) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColBg2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColBg2.Click
        If cmbColor.SelectedIndex > 0 Then
            lblBg2.BackColor = mColor
            lblBgCol2.Text = GetColor(mColor.ToString)
            cColB(2) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColBg3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColBg3.Click
        If cmbColor.SelectedIndex > 0 Then
            lblBg3.BackColor = mColor
            lblBgCol3.Text = GetColor(mColor.ToString)
            cColB(3) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColBg4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColBg4.Click
        If cmbColor.SelectedIndex > 0 Then
            lblBg4.BackColor = mColor
            lblBgCol4.Text = GetColor(mColor.ToString)
            cColB(4) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColBg5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColBg5.Click
        If cmbColor.SelectedIndex > 0 Then
            lblBg5.BackColor = mColor
            lblBgCol5.Text = GetColor(mColor.ToString)
            cColB(5) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColBg6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColBg6.Click
        If cmbColor.SelectedIndex > 0 Then
            lblBg6.BackColor = mColor
            lblBgCol6.Text = GetColor(mColor.ToString)
            cColB(6) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColB1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColB1.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            ' The tag colour arrays cColBi and cColFi are indexed from 0, matching text boxes 1 to
            ' 4.
            txtColTB1.BackColor = mColor
            lblColB1.Text = GetColor(mColor.ToString)
            cColBi(0) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColB2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColB2.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            txtColTB2.BackColor = mColor
            lblColB2.Text = GetColor(mColor.ToString)
            cColBi(1) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColB3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColB3.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            txtColTB3.BackColor = mColor
            lblColB3.Text = GetColor(mColor.ToString)
            cColBi(2) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColB4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColB4.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            txtColTB4.BackColor = mColor
            lblColB4.Text = GetColor(mColor.ToString)
            cColBi(3) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    'End Background color records

    'Foreground color records
    Private Sub CmdColFg1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg1.Click
        ' Text colour slots 1 to 12 of cColF are filled the same way as the background slots; slot
        ' 0 is left alone.
        If cmbColor.SelectedIndex > 0 Then
            lblFg1.ForeColor = mColor
            lblFgCol1.Text = GetColor(mColor.ToString)
            cColF(1) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg2.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg2.ForeColor = mColor
            lblFgCol2.Text = GetColor(mColor.ToString)
            cColF(2) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg3.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg3.ForeColor = mColor
            lblFgCol3.Text = GetColor(mColor.ToString)
            cColF(3) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg4.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg4.ForeColor = mColor
            lblFgCol4.Text = GetColor(mColor.ToString)
            cColF(4) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg5.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg5.ForeColor = mColor
            lblFgCol5.Text = GetColor(mColor.ToString)
            cColF(5) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg6.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg6.ForeColor = mColor
            lblFgCol6.Text = GetColor(mColor.ToString)
            cColF(6) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg7.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg7.ForeColor = mColor
            lblFgCol7.Text = GetColor(mColor.ToString)
            cColF(7) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg8.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg8.ForeColor = mColor
            lblFgCol8.Text = GetColor(mColor.ToString)
            cColF(8) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg9.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg9.ForeColor = mColor
            lblFgCol9.Text = GetColor(mColor.ToString)
            cColF(9) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg10.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg10.ForeColor = mColor
            lblFgCol10.Text = GetColor(mColor.ToString)
            cColF(10) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg11.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg11.ForeColor = mColor
            lblFgCol11.Text = GetColor(mColor.ToString)
            cColF(11) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColFg12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColFg12.Click
        If cmbColor.SelectedIndex > 0 Then
            lblFg12.ForeColor = mColor
            lblFgCol12.Text = GetColor(mColor.ToString)
            cColF(12) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColT1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColT1.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            ' Sets the text colour of tag box 1 and slot 0 of cColFi; its background comes from
            ' CmdColB1_Click.
            txtColTB1.ForeColor = mColor
            lblColT1.Text = GetColor(mColor.ToString)
            cColFi(0) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColT2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColT2.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            txtColTB2.ForeColor = mColor
            lblColT2.Text = GetColor(mColor.ToString)
            cColFi(1) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColT3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColT3.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            txtColTB3.ForeColor = mColor
            lblColT3.Text = GetColor(mColor.ToString)
            cColFi(2) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    Private Sub CmdColT4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColT4.Click
        'Assign color to last level
        If cmbColor.SelectedIndex > 0 Then
            txtColTB4.ForeColor = mColor
            lblColT4.Text = GetColor(mColor.ToString)
            cColFi(3) = mColor
        Else
            WriteTss(lMs(37))
        End If
    End Sub
    'End Foreground color records

    Private Sub TxtColTB_KeyPressed(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtColTB3.KeyPress,
                                                                      txtColTB2.KeyPress, txtColTB1.KeyPress, txtColTB4.KeyPress

        ' Only the listed character codes are accepted. Lowercase letters (97 to 122) are
        ' rejected, so tags can only be typed in uppercase.
        Select Case Asc(e.KeyChar)
            Case 8, 32, 49 To 57, 65 To 90, 95       'delete, space, numbers, uppercase, "_"
            Case Else         'exclude all other keys, incl ß,ä,ö,ü and special-characters
                e.Handled = True
        End Select
    End Sub

    Private Sub ChkTagColSW_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTagColSW.CheckedChanged

        ' While one colour applies to all tags, the per-slot colour groups are locked.
        grpColBg.Enabled = Not chkTagColSW.Checked
        grpColText.Enabled = Not chkTagColSW.Checked

        If chkTagColSW.Checked Then
            ' Clones of the current arrays are saved first, and then every slot from 1 up is
            ' overwritten with slot 0. The loop bounds come from the default arrays cColBO and
            ' cColFO.
            cColBtmp = CType(cColB.Clone, Color())
            cColFtmp = CType(cColF.Clone, Color())
            Dim i As Integer
            For i = 1 To cColBO.Length - 1
                cColB(i) = cColB(0)
            Next i
            For i = 1 To cColFO.Length - 1
                cColF(i) = cColF(0)
            Next i
        Else
            ' Unchecking puts back the arrays saved when the box was last checked. Any choice made
            ' in between is therefore replaced.
            cColB = cColBtmp
            cColF = cColFtmp
        End If
    End Sub
    ''' <summary>
    ''' Color.ToString gives text like "Color [Red]". The name is taken between "[" and the trailing
    ''' "]": "[" sits at 6, so Substring(7) of "Color [Red" gives "Red". Text without "[" after
    ''' position 0 is returned unchanged.
    ''' </summary>
    Private Function GetColor(ByVal sCol As String) As String
        Dim i As Integer = sCol.IndexOf("[")
        If i > 0 Then
            GetColor = sCol.TrimEnd("]"c).Substring(i + 1)
        Else
            GetColor = sCol
        End If
    End Function

    Private Sub CmdNewBc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNewBc.Click
        ' A clone is used so that later edits to cColB leave the default array cColBO unchanged.
        cColB = CType(cColBO.Clone, Color())
        FillColor("B"c)
    End Sub

    Private Sub CmdNewFc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNewFc.Click
        cColF = CType(cColFO.Clone, Color())
        FillColor("F"c)
    End Sub

    Private Sub CmdDelTagCol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelTagCol.Click

        'Assign color-array to default-colors
        cColBi = CType(cColBiO.Clone, Color())
        ' The tag colour arrays are reset from clones of their defaults, for the same reason as
        ' the B/F reset buttons.
        FillColor("b"c)
        cColFi = CType(cColFiO.Clone, Color())
        FillColor("f"c)

        'Clear the tag textboxes
        txtColTB1.Text = ""
        txtColTB2.Text = ""
        txtColTB3.Text = ""
        txtColTB4.Text = ""

        'Reset FamTag-Array
        Dim i, j As Integer
        For i = 0 To 3
            For j = 0 To 3
                ' Every one of the 4 x 4 tag entries is reset to the same marker value.
                sTagTB(i, j) = "€@€"
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Returns True when the file cannot be used. The first line must start with "0 HEAD",
    ''' otherwise a message is written and True is returned. The file is read with the system
    ''' default ANSI encoding only for this check. It is closed before GetHeadData7, which is passed
    ''' the file path.
    ''' </summary>
    Private Function ReadHeaderData() As Boolean
        Dim f As Boolean = False
        Dim s As String = ""
        Dim var As String = ""
        ' lvl starts at 9, so a value still 9 after GetHeadData7 is treated as a failed header. A
        ' value of 0 switches boUtf8 on.
        Dim lvl As Byte = 9
        Dim fs As New StreamReader(txtGedDatei.Text, System.Text.Encoding.Default)
        var = fs.ReadLine
        If var Is Nothing Then
            f = True
        Else
            If Not var.StartsWith("0 HEAD") Then f = True
        End If

        If f Then
            WriteTss(lMs(20))
            fs.Close()
        Else
            fs.Close()
            GetHeadData7(txtGedDatei.Text, lvl, s, var, sGedVers)
            If lvl = 3 Then
                lvl = 1
            ElseIf lvl = 9 Then
                WriteTss(InsDat(lMs(19), s, "", "", ""))
                f = True
                Me.Refresh()
            Else
                If lvl = 0 Then
                    If Not boUtf8 Then
                        boUtf8 = True
                    End If
                End If
            End If
        End If
        Return f
    End Function

    ''' <summary>
    ''' Starting after the line at iB, scans the following lines whose first character is "2" or
    ''' higher, i.e. the deeper lines of the current event, and stops at the first "2 DATE". iB is
    ''' ByRef, so the caller ends up at the DATE line or at the last line scanned. With boTimeDate
    ''' set, the full date text is returned unchanged.
    ''' </summary>
    Private Function GetTimeDate(ByRef iB As Integer) As String
        'Find "2 DATE via sDatI(5,i)" und aBuff(j)
        'short version, shows only year
        Dim iWerT() As Integer = New Integer(3) {}
        Dim sWerT() As String = New String(2) {"", "", ""}
        Dim sDatLoc As String = ""
        Dim boWerT As Boolean = False

        ' The string comparison is on the first character, so lines with level "3" and above also
        ' continue the scan.
        While iB < aBuff.Count - 1 AndAlso
            "2" <= aBuff(iB + 1).ToString.Chars(0)
            iB += 1
            If aBuff(iB).ToString.StartsWith("2 DATE") Then
                Dim sTemp As String = GetMerkmal(aBuff(iB))
                If boTimeDate Then
                    If sTemp.Trim.Length <= 0 Then Exit While
                    sDatLoc = sTemp
                    Exit While
                End If
                'short version
                If sTemp.Length < 4 AndAlso Not sTemp.StartsWith("-") AndAlso IsNumeric(sTemp) Then
                    sTemp = sTemp.PadLeft(4, "0"c)
                End If
                sTemp = Rem1Parenthesis(BuildDate_Corr(sTemp))
                Build2Date(iWerT, sWerT, boWerT, sTemp, "E"c, sDat0, sDatVG, sMonG, bDatVG, bMonG, True)
                ' A result that starts with "0000" means no usable year, and "" is returned.
                If sWerT(0).StartsWith("0000") Then Exit While
                sDatLoc = sWerT(0).Substring(0, 4)
                Exit While
            End If
        End While
        Return sDatLoc
    End Function

    ''' <summary>
    ''' Returns the HUSB and WIFE ids of family iRecF as "@...@". A partner that is missing gives
    ''' "". Only the first occurrence of each tag is read.
    ''' </summary>
    Private Function GetHW() As String()

        Dim sId() As String = {"", ""}
        Dim sLin As String
        Dim i As Integer

        Dim n1 As Integer = sDatF(1, iRecF).IndexOf("1 HUSB @")
        Dim n2 As Integer = sDatF(1, iRecF).IndexOf("1 WIFE @")

        If n1 > 0 Then
            ' Substring(n + 8) starts just after the opening "@". For "1 HUSB @I5@" this gives
            ' sLin "I5@", i = 2, and the id is rebuilt as "@I5@".
            sLin = sDatF(1, iRecF).Substring(n1 + 8)
            i = sLin.IndexOf("@")
            If i > -1 Then                      'Id number
                sId(0) = "@" + sLin.Substring(0, i + 1)
            End If
        End If
        If n2 > 0 Then
            sLin = sDatF(1, iRecF).Substring(n2 + 8)
            i = sLin.IndexOf("@")
            If i > -1 Then                      'Id number
                sId(1) = "@" + sLin.Substring(0, i + 1)
            End If
        End If
        Return sId
    End Function
    Private Function GetIndiName(ByVal sId As String) As String        'Aus "I123" Name 'sDatI' ermitteln
        Dim i As Integer
        Dim sLin As String = ""
        ' An empty id gives an empty name, and so does an id that FindIndexOf cannot find. Column
        ' 2 of sDatI holds the name text.
        If sId.Length <= 0 Then Return sLin
        i = FindIndexOf("I"c, sId)            'Id number
        If i > -1 Then
            sLin = sDatI(2, i)
        End If
        Return sLin
    End Function

    ''' <summary>
    ''' Returns the trimmed value of the first "1 NAME " line in aBuff, or "" if there is none. The
    ''' scan starts at index 1, skipping the record's own first line.
    ''' </summary>
    Private Function GetLocRepoName() As String
        Dim i As Integer = 1
        Dim s As String = ""

        While i <= aBuff.Count - 1 AndAlso s = ""
            If aBuff(i).ToString.StartsWith("1 NAME ") Then s = aBuff(i).ToString.Substring(7).Trim
            i += 1
        End While
        Return s
    End Function
End Class
