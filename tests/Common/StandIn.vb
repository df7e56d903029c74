Imports System.Net

' Test helper: starts the stand-in server (stubs/StandIn.vb: GOV web service + update server) once per test process,
' in-process on 127.0.0.1:8765, and points the default web proxy at it (the same as http_proxy=http://127.0.0.1:8765).
Public Module StandInServer

    Public Const Port As Integer = 8765

    ''' <summary>Starts the stand-in (a second call does nothing) and routes every http request of the process through it.</summary>
    Public Sub Ensure()
        Global.StandIn.StandIn.Start(Port)
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
    End Sub

End Module
