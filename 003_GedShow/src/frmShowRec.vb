''' <summary>
''' Shows a list of GEDCOM-style text lines in an owner-drawn list box and colours each line by its
''' record or tag type. On load the form picks its palettes, sizes itself from the item count and
''' calls SetColorItem. SetColorItem fills two parallel index lists, one foreground and one
''' background entry per item, and the DrawItem handler reads them by item index. frmGedShow.cOutTyp
''' picks the filler: "R" treats item 0 as a header and colours the rest by tag, otherwise each line
''' is coloured by the record type it names. Double and right clicks hand the clicked line back to
''' frmGedShow, and the copy button puts all lines on the clipboard.
''' </summary>
Public Class frmShowRec

    ''' <summary>
    ''' Default palettes used when colour mode is off; in that mode the fillers only produce
    ''' foreground indices 0–1 and background indices 0–2, which fit these arrays.
    ''' </summary>
    Private cColF() As Color = {Color.Black, Color.Gray}
    Private cColB() As Color = {Color.White, Color.WhiteSmoke, Color.Gainsboro}

    ''' <summary>
    ''' Per-item index into cColF (aColS) and cColB (aColB); entry i belongs to list item i, so both
    ''' lists need one entry per item before any item is drawn.
    ''' </summary>
    Private aColS As New ArrayList
    Private aColB As New ArrayList

    Private Sub frmShowRec_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If frmGedShow.boColor Then
            cColB = frmGedShow.cColB.Clone
            cColF = frmGedShow.cColF.Clone

            ' ReDim Preserve to upper bound 3 + Length gives Length + 4 elements, e.g. a 10-entry
            ' source becomes 14 with free slots 10–13 for the four appended colours.
            ReDim Preserve cColB(3 + frmGedShow.cColB.Length)
            ReDim Preserve cColF(3 + frmGedShow.cColF.Length)
            For i As Integer = 0 To 3
                cColB(frmGedShow.cColB.Length + i) = frmGedShow.cColBi(i)
                cColF(frmGedShow.cColF.Length + i) = frmGedShow.cColFi(i)
            Next

        End If

        ' The count and all colour indices are taken from the items already in lstShow when the
        ' form loads.
        lblLines.Text = frmGedShow.Base.InsDat(frmGedShow.lMs(14), lstShow.Items.Count.ToString("#,##0"), "", "", "")
        ' Shows between 3 and 18 rows of 14 pixels: 0 items gives 100 + 3 * 14 = 142, 5 items
        ' gives 100 + 7 * 14 = 198, and 30 items is capped at 100 + 18 * 14 = 352.
        Me.Height = 100 + Math.Min(18, Math.Max(lstShow.Items.Count + 2, 3)) * 14

        cmdClose.Text = frmGedShow.lMs(28)
        SetColorItem()

        ToolTip1.SetToolTip(cmdCopy, frmGedShow.lMs(1))
    End Sub

    Private Sub DrawItemHandlerL(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstShow.DrawItem
        e.DrawBackground()
        ' Index is -1 when the list has nothing to draw, so only the default background is painted
        ' then.
        If e.Index > -1 Then
            ' The ArrayList entries come back as Object and are used directly as array indices, so
            ' each stored index must lie inside the palette in use.
            Using brFill As New SolidBrush(cColB(aColB(e.Index)))
                e.Graphics.FillRectangle(brFill, e.Bounds)
            End Using
            Using brText As New SolidBrush(cColF(aColS(e.Index)))
                e.Graphics.DrawString(lstShow.Items(e.Index).ToString, e.Font, brText, e.Bounds)
            End Using
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Public Sub SetColorItem()
        aColB.Clear()
        aColS.Clear()

        ' Both fillers append to the just-cleared lists, so calling this again after the items
        ' change rebuilds the colours from scratch.
        If frmGedShow.cOutTyp = "R" Then
            ' Item 0 is the header line and gets plain colours; ColorRecords therefore starts at
            ' item 1.
            aColB.Add(0)
            aColS.Add(0)
            If lstShow.Items.Count > 1 Then
                ColorRecords()
            End If
        Else
            ColorRecUsed()
        End If

    End Sub

    Public Sub ColorRecUsed()
        Dim p As Integer
        Dim zL, sF As String

        For i As Integer = 0 To lstShow.Items.Count - 1

            If frmGedShow.boColor Then
                zL = lstShow.Items(i).ToString
                ' The word after "@ " is the record type, e.g. "0 @I12@ INDI" yields "INDI"; "@ "
                ' at position 0 or 1 is not cut off, and a line without a space is taken whole.
                p = zL.IndexOf("@ ")
                If p > 1 Then
                    zL = zL.Substring(p + 2)
                End If
                p = zL.IndexOf(" ")
                If p > -1 Then
                    sF = zL.Substring(0, p)
                Else
                    sF = zL
                End If

                ' In this mode only the background marks the record type; the foreground stays at
                ' index 0.
                aColS.Add(0)

                Select Case sF
                    Case "INDI"
                        aColB.Add(1)
                    Case "FAM"
                        aColB.Add(2)
                    Case "SOUR"
                        aColB.Add(3)
                    Case "NOTE", "SNOTE"
                        aColB.Add(4)
                    Case "OBJE"
                        aColB.Add(5)
                    Case "_LOC"
                        aColB.Add(6)
                    Case Else
                        aColB.Add(0)
                End Select
            Else
                ' Without colour mode every line uses entry 0 of the default palettes.
                aColS.Add(0)
                aColB.Add(0)
            End If

        Next
    End Sub

    Public Sub ColorRecords()
        Dim zLine, zType As String

        For i As Integer = 1 To lstShow.Items.Count - 1
            zLine = lstShow.Items(i).ToString
            zType = frmGedShow.Base.GetTag(zLine)

            If frmGedShow.boColor Then
                Select Case zType
                    ' Cases are tried in order, so a tag listed in one of the four sTagTB rows
                    ' takes that row's colour before the fixed tag cases below are checked.
                    Case frmGedShow.sTagTB(0, 0), frmGedShow.sTagTB(0, 1), frmGedShow.sTagTB(0, 2), frmGedShow.sTagTB(0, 3)
                        aColS.Add(13)
                    Case frmGedShow.sTagTB(1, 0), frmGedShow.sTagTB(1, 1), frmGedShow.sTagTB(1, 2), frmGedShow.sTagTB(1, 3)
                        aColS.Add(14)
                    Case frmGedShow.sTagTB(2, 0), frmGedShow.sTagTB(2, 1), frmGedShow.sTagTB(2, 2), frmGedShow.sTagTB(2, 3)
                        aColS.Add(15)
                    Case frmGedShow.sTagTB(3, 0), frmGedShow.sTagTB(3, 1), frmGedShow.sTagTB(3, 2), frmGedShow.sTagTB(3, 3)
                        aColS.Add(16)
                    Case "NAME"
                        aColS.Add(1)
                    Case "BIRT", "CHR"
                        aColS.Add(2)
                    Case "DEAT", "BURI"
                        aColS.Add(3)
                    Case "OCCU"
                        aColS.Add(10)
                    Case "FAMC"
                        aColS.Add(5)
                    Case "FAMS"
                        aColS.Add(4)
                    Case "HUSB"
                        aColS.Add(2)
                    Case "WIFE"
                        aColS.Add(5)
                    Case "NO"
                        aColS.Add(5)
                    Case "CHIL"
                        aColS.Add(10)
                    Case "MARR", "DIV"
                        aColS.Add(4)
                    Case "SOUR"
                        aColS.Add(6)
                    Case "NOTE", "SNOTE"
                        aColS.Add(7)
                    Case "EVEN", "FACT"
                        aColS.Add(8)
                    Case "TYPE"
                        aColS.Add(9)
                    Case "_LOC", "PLAC"
                        aColS.Add(1)
                    Case "ASSO", "_ASSO"
                        aColS.Add(11)
                    Case "CHAN", "TIME", "UID", "CREA", "_UID", "_CREAT"
                        aColS.Add(12)
                    Case "DATE"
                        ' At this point aColS still ends with the previous line's index, so a DATE
                        ' right after a change or creation line (12) keeps that colour instead of
                        ' the event colour 8.
                        If aColS(aColS.Count - 1) = 12 Then
                            aColS.Add(12)
                        Else
                            aColS.Add(8)
                        End If
                    Case Else
                        ' Lines that are not matched by tag are checked from the third character
                        ' on for an object or repository reference.
                        If zLine.Substring(2).StartsWith("OBJE @") _
                            OrElse zLine.Substring(2).StartsWith("REPO @") Then
                            aColS.Add(9)
                        ElseIf zType.StartsWith("_") Then
                            aColS.Add(11)
                        Else
                            aColS.Add(0)
                        End If
                End Select

                Select Case zType
                    Case frmGedShow.sTagTB(0, 0), frmGedShow.sTagTB(0, 1), frmGedShow.sTagTB(0, 2), frmGedShow.sTagTB(0, 3)
                        aColB.Add(7)
                    Case frmGedShow.sTagTB(1, 0), frmGedShow.sTagTB(1, 1), frmGedShow.sTagTB(1, 2), frmGedShow.sTagTB(1, 3)
                        aColB.Add(8)
                    Case frmGedShow.sTagTB(2, 0), frmGedShow.sTagTB(2, 1), frmGedShow.sTagTB(2, 2), frmGedShow.sTagTB(2, 3)
                        aColB.Add(9)
                    Case frmGedShow.sTagTB(3, 0), frmGedShow.sTagTB(3, 1), frmGedShow.sTagTB(3, 2), frmGedShow.sTagTB(3, 3)
                        aColB.Add(10)
                    Case Else
                        ' Reference lines get background 2; other level-1 lines get background 1
                        ' unless their just-added foreground is 1, which leaves them on background
                        ' 0.
                        If IsAttRefId(zLine) Then
                            aColB.Add(2)
                        Else
                            If zLine.StartsWith("1") Then
                                If aColS(aColS.Count - 1) = 1 Then
                                    aColB.Add(0)
                                Else
                                    aColB.Add(1)
                                End If
                            Else
                                aColB.Add(0)
                            End If
                        End If
                End Select
            Else
                ' Without colour mode, foreground 1 (gray) marks change and creation data, and a
                ' DATE inherits it from the line before, as in the coloured branch.
                Select Case zType
                    Case "CHAN", "TIME", "UID", "CREA", "_UID", "_CREAT"
                        aColS.Add(1)

                    Case "DATE"
                        If aColS(aColS.Count - 1) = 1 Then
                            aColS.Add(1)
                        Else
                            aColS.Add(0)
                        End If

                    Case Else
                        aColS.Add(0)
                End Select

                ' Same background rule as the coloured branch, but only indices 0–2 occur,
                ' matching the default cColB.
                If IsAttRefId(zLine) Then
                    aColB.Add(2)
                Else
                    If zLine.StartsWith("1") Then
                        If aColS(aColS.Count - 1) = 1 Then
                            aColB.Add(0)
                        Else
                            aColB.Add(1)
                        End If
                    Else
                        aColB.Add(0)
                    End If

                End If

            End If
        Next
    End Sub

    Private Function IsAttRefId(ByVal sTxt As String) As Boolean
        Dim aEndRef() As String = {"ASSO", "_ASSO", "FAM", "FAMC", "FAMS", "HUSB", "WIFE", "CHIL", "NOTE", "SOUR", "REPO", "_LOC", "INDI", "OBJE"}
        Dim zTag As String = ""
        Dim zMeml As String = ""
        ' zTag and zMeml are read back after the call, so it fills them with the tag part and the
        ' value part of the line.
        frmGedShow.Base.SplitTagMerkmal(zTag, zMeml, sTxt, True)
        ' True only when the value starts with "@" and the tag, after its first two characters are
        ' skipped, is one of the reference tags in aEndRef.
        IsAttRefId = zMeml.StartsWith("@")
        If IsAttRefId Then
            IsAttRefId = Array.IndexOf(aEndRef, zTag.Substring(2)) >= 0
        End If
    End Function

    Private Sub lstShow_NoAction(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstShow.Click, lstShow.SelectedIndexChanged
        '# To prevent Toggle of listBox after work is done
    End Sub

    Private Sub lstShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstShow.DoubleClick
        If Me.lstShow.SelectedIndex >= 0 Then
            frmGedShow.ListRecord(CStr(Me.lstShow.SelectedItem))
        End If
    End Sub

    Private Sub lstShow_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstShow.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ' IndexFromPoint returns -1 below the last item, so clicks on empty space are
                    ' ignored.
                    Dim Index As Integer = lstShow.IndexFromPoint(New Point(e.X, e.Y))
                    If Index >= 0 Then
                        frmGedShow.ListRecordUsed(CStr(Me.lstShow.Items(Index)))
                    End If

                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim aTxt As New System.Text.StringBuilder

        For Each o As Object In lstShow.Items
            aTxt.AppendLine(o.ToString)
        Next
        ' AppendLine adds a line break per item, so the text is empty only when the list has no
        ' items, and the clipboard and label are then left unchanged.
        If aTxt.Length > 0 Then
            Clipboard.SetText(aTxt.ToString)
            Me.lblLines.Text = lstShow.Items.Count & frmGedShow.lMs(38)
        End If

    End Sub
End Class
