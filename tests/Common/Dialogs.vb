Imports System.IO

' Test helpers: answer the modal dialogs (MessageBox, ShowDialog) that a program opens, and give each test fresh folders.
Public Module Dialogs

    ''' <summary>Answers every modal window that opens while <paramref name="act"/> runs, in turn, with the given results;
    ''' returns the texts of the windows answered (caption and message text).</summary>
    Public Function Answer(act As Action, ParamArray results() As DialogResult) As List(Of String)
        Dim seen As New List(Of String)
        Dim iNext As Integer = 0
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Modal AndAlso Not known.Contains(f) AndAlso f.Visible Then
                        known.Add(f)
                        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        Dim sMsg As String = If(fld Is Nothing, "", CStr(fld.GetValue(f)))
                        seen.Add(f.Text & "|" & sMsg & "|" & String.Join("|", AllTexts(f)))
                        Dim r As DialogResult = If(iNext < results.Length, results(iNext), DialogResult.OK)
                        iNext += 1
                        f.DialogResult = r
                        If f.GetType().FullName.Contains("MessageBox") Then f.Close()
                        Exit For
                    End If
                Next
            End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return seen
    End Function

    Private Function AllTexts(c As Control) As List(Of String)
        Dim l As New List(Of String)
        For Each ch As Control In c.Controls
            If ch.Text <> "" Then l.Add(ch.Text)
            l.AddRange(AllTexts(ch))
        Next
        Return l
    End Function

    ''' <summary>A new empty folder under the temp folder (lower-case path: some programs lower-case paths).</summary>
    Public Function NewDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "ofbtest", Guid.NewGuid().ToString("N")).ToLowerInvariant()
        Directory.CreateDirectory(d)
        Return d
    End Function

End Module
