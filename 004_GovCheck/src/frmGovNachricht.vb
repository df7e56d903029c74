''' <summary>
''' A dialog whose Yes and No buttons set frmGovCheck.boSave2Log to True or False, then close this
''' form; no other handler changes that value.
''' </summary>
Public Class frmGovNachricht

    Private Sub FrmGovNachricht_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CmdNo_Click(sender As Object, e As EventArgs) Handles cmdNo.Click

        frmGovCheck.boSave2Log = False
        Me.Close()

    End Sub

    Private Sub CmdYes_Click(sender As Object, e As EventArgs) Handles cmdYes.Click

        frmGovCheck.boSave2Log = True
        Me.Close()

    End Sub

End Class
