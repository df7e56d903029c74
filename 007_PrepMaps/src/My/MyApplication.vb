' Start: the default instance of FrmPrepMaps is the main form.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PrepMaps.FrmPrepMaps
        End Sub
    End Class
End Namespace
