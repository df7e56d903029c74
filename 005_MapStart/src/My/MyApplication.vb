' Start: the default instance of FrmMapStart is the main form (FrmUpdate calls FrmMapStart.PutIniFile() through it).
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Map_Start.FrmMapStart
        End Sub
    End Class
End Namespace
