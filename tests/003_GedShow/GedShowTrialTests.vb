Imports System.IO
Imports Xunit

Namespace GedShow003
    ' GedShow started as its own process (mono GedShow.exe): the command-line GEDCOM, and the trial counter that ends
    ' the program (VB End) after the last of its 20 trial starts. The trial message is answered with a mouse click.
    <Collection("GedShow")>
    Public Class GedShowTrialTests

        ''' <summary>Starts GedShow.exe as a child with its own HOME, answers the trial message with a mouse click on OK and
        ''' returns the process and the first window of the program that follows: the main window or the end message.</summary>
        Private Function StartChild(sExe As String, sHome As String, ByRef sNext As String, ByRef wMain As Long, Optional sArg As String = "") As Process
            Dim before As Dictionary(Of Long, String) = TopWindows()
            Dim psi As New ProcessStartInfo("mono", """" & sExe & """ " & sArg) With {.UseShellExecute = False}
            psi.EnvironmentVariables("HOME") = sHome
            psi.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(sHome, ".config")
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim p As Process = Process.Start(psi)
            Dim wM As Long = WaitWindow(Function(w, s) Not before.ContainsKey(w) AndAlso s.StartsWith("Util - GedShow"), 60)
            Dim wBox As Long = WaitWindow(Function(w, s) SameClient(w, wM) AndAlso s = "Programm Nachricht", 60)
            Assert.True(wBox <> 0, "trial message")
            ' a click on a window that is not yet mapped is lost: click again until the program goes on
            Dim wNext As Long = 0
            Dim tEnd As Date = Now.AddSeconds(60)
            Do While wNext = 0 AndAlso Now < tEnd
                ClickButton(wBox, "OK")
                wNext = WaitWindow(Function(w, s) SameClient(w, wM) AndAlso (s.EndsWith("Lizenz fehlt") OrElse s.StartsWith("Fehlende Lizenz")), 1)
            Loop
            Assert.True(wNext <> 0, "program goes on after the trial message")
            sNext = TopWindows()(wNext)
            If sNext.StartsWith("Fehlende Lizenz") Then
                Assert.DoesNotContain("Lizenz fehlt", TopWindows()(wM))
                Do While Not p.HasExited AndAlso Now < tEnd
                    ClickButton(wNext, "OK")
                    p.WaitForExit(1000)
                Loop
            End If
            wMain = wM
            Return p
        End Function

        <Fact>
        Public Sub Trial_EndsProgramAfterTwentyStarts()
            Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GedShow.exe")
            Dim sHome As String = NewDir()
            Dim sNext As String = "", wMain As Long
            For i As Integer = 1 To 20
                Using p As Process = StartChild(sExe, sHome, sNext, wMain)
                    Assert.Equal("Util - GedShow  -  Lizenz fehlt", sNext)
                    p.Kill()
                    p.WaitForExit()
                End Using
                ' the next start may get the same window ids once these are gone
                Dim tEnd As Date = Now.AddSeconds(10)
                Do While TopWindows().ContainsKey(wMain) AndAlso Now < tEnd
                    Threading.Thread.Sleep(100)
                Loop
            Next
            Using p As Process = StartChild(sExe, sHome, sNext, wMain)
                Assert.StartsWith("Fehlende Lizenz", sNext)
                Assert.True(p.WaitForExit(30000), "program ends after the last trial start")
                Assert.Equal(0, p.ExitCode)
            End Using
        End Sub

        <Fact>
        Public Sub CommandLine_LoadsTheGedcomAtStart()
            ' as the other programs of the suite start it: GedShow.exe "<file>.ged"
            Dim sGed As String = Path.Combine(NewDir(), "start.ged")
            WriteGed(sGed)
            Dim sNext As String = "", wMain As Long
            Using p As Process = StartChild(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GedShow.exe"), NewDir(), sNext, wMain, """" & sGed & """")
                Dim sRec As String = "Datei: 188 Zeilen, Datensätze: 40 INDI, 1 FAM, 1 NOTE/SNOTE, 1 SOUR, 1 OBJE, 1 _LOC, 1 REPO"
                Dim tEnd As Date = Now.AddSeconds(30)
                Do Until InnerTexts(wMain).Contains(sRec) OrElse Now > tEnd
                    Threading.Thread.Sleep(200)
                Loop
                Dim l As List(Of String) = InnerTexts(wMain)
                p.Kill()
                p.WaitForExit()
                Assert.Contains(sRec, l)
            End Using
        End Sub

    End Class

End Namespace
