' Start: the default instance of FrmFind3Gen is the main form.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Find3Gen.FrmFind3Gen
        End Sub
    End Class
End Namespace
