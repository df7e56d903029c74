' Start: the default instance of FrmGovCheck is the main form (frmGovNachricht is used through its default instance too).
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GovCheck.FrmGovCheck
        End Sub
    End Class
End Namespace
