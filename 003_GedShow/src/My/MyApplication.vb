' Start: the default instance of frmGedShow is the main form (frmShowRec calls back into it).
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GedShow.frmGedShow
        End Sub
    End Class
End Namespace
