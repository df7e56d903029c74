Namespace OFB_Base
    Public Class OFB_Base
        Public Shared Function InsDat(sText As String, Optional s1 As String = "") As String
            Return sText
        End Function
    End Class
End Namespace
