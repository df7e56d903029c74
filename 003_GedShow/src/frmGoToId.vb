Public Class frmGoToId

    Private Sub frmGoToId_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Eigenschaften der Form vorbelegen
        txtId.Text = ""
        txtId.Select()
    End Sub

    Private Sub txtId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtId.KeyDown
        ' Enter schließt das Fenster wie der Knopf; die Suche startet dann in frmGedShow.
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdSuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSuch.Click
        Me.Close()
    End Sub

End Class
