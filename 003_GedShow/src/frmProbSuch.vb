''' <summary>
''' Gathers search input: on load it clears the text boxes, then sets the caption, labels, visible
''' fields and a fixed window size from frmGedShow.cListed, with texts taken from frmGedShow.lMs.
''' Pressing Enter in any box or clicking cmdSuch only closes the form, leaving the typed values in
''' the boxes.
''' </summary>
Public Class frmProbSuch

    Private Sub frmProbSuch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Eigenschaften der Form vorbelegen

        txtNachName.Text = ""
        txtNachName2.Text = ""
        txtVorName.Text = ""
        txtVorName2.Text = ""
        txtSuch.Text = ""
        lblNachName.Text = frmGedShow.lMs(13)
        lblHusb.Text = "HUSB:"
        lblVorName.Visible = True
        txtVorName.Visible = True
        txtNachName.Visible = True
        txtSuch.Visible = False
        txtNachName.Select()

        ' In Abhängigkeit zum Haupt-Satzart-Typ die Namen ein- oder ausblenden

        Select Case frmGedShow.cListed
            Case "I"c
                Me.MaximumSize = New System.Drawing.Size(410, 90)
                Me.MinimumSize = New System.Drawing.Size(410, 90)
                Me.Text = frmGedShow.lMs(45)
            Case "F"c
                Me.MaximumSize = New System.Drawing.Size(445, 120)
                Me.MinimumSize = New System.Drawing.Size(445, 120)
                Me.Text = frmGedShow.lMs(46)
            Case "L"c, "N"c, "O"c, "R"c, "S"c
                Me.MaximumSize = New System.Drawing.Size(445, 90)
                Me.MinimumSize = New System.Drawing.Size(445, 90)
                ' For "N", "S", "O", "L" and "R", n runs from 0 to 4. For example, "O" gives 2, so
                ' the caption is lMs(49) and the label is "FILE:". The label array must keep the
                ' same order as "NSOLR".
                Dim n As Integer = "NSOLR".IndexOf(frmGedShow.cListed)
                Me.Text = frmGedShow.lMs(47 + n)
                lblNachName.Text = frmGedShow.lMs(31)
                lblHusb.Text = {"NOTE:", "Text:", "FILE:", "NAME:", "NAME:"}(n)
                lblVorName.Visible = False
                txtVorName.Visible = False
                ' These kinds hide the name fields and show only the single txtSuch box.
                txtNachName.Visible = False
                txtSuch.Visible = True
                txtSuch.Select()
            ' These codes keep the default layout, and only the size line below applies to them.
            Case "J"c, "K"c, "M"c, "P"c, "Q"c
                ' nothing
        End Select
        ' Because the minimum and maximum sizes are equal in each listed case, this fixes the
        ' window at that size.
        Me.Size = Me.MinimumSize

    End Sub

    ''' <summary>
    ''' Enter closes the form from any of the five boxes, just as cmdSuch does.
    ''' </summary>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNachName.KeyDown, txtVorName.KeyDown, txtNachName2.KeyDown, txtVorName2.KeyDown, txtSuch.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdSuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSuch.Click
        Me.Close()
    End Sub

End Class
