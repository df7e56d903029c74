' Start: the default instance of FrmModPlac is the main form.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ModPlac.FrmModPlac
        End Sub
    End Class
End Namespace
