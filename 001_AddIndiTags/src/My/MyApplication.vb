' Start: the default instance of FrmAddIndiTags is the main form.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AddIndiTags.FrmAddIndiTags
        End Sub
    End Class
End Namespace
