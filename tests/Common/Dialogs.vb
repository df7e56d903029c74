Imports System.IO

' Test helpers: answer the modal dialogs (MessageBox, ShowDialog) that a program opens, and give each test fresh folders and files.
Public Module Dialogs

    ''' <summary>Answers every modal window that opens while <paramref name="act"/> runs, in turn, with the given results;
    ''' returns the texts of the windows answered (caption and message text).</summary>
    Public Function Answer(act As Action, ParamArray results() As DialogResult) As List(Of String)
        Return Answer(act, False, results)
    End Function

    ''' <summary>Answer; with boBoxesOnly only the message boxes are answered (other modal windows, e.g. a file dialog driven by
    ''' PickFile, are left alone) and their texts are "caption|message" without the control texts.</summary>
    Public Function Answer(act As Action, boBoxesOnly As Boolean, ParamArray results() As DialogResult) As List(Of String)
        Return ForEachModal(act, boBoxesOnly,
            Function(f, i)
                Dim sSeen As String = BoxText(f) & If(boBoxesOnly, "", "|" & String.Join("|", AllTexts(f)))
                f.DialogResult = If(i < results.Length, results(i), DialogResult.OK)
                If f.GetType().FullName.Contains("MessageBox") Then f.Close()
                Return sSeen
            End Function)
    End Function

    ''' <summary>Runs act; every modal window that opens meanwhile (with boBoxesOnly: every message box) goes, in turn, to
    ''' onWindow with its number (0, 1, ...), which answers it and returns its texts; returns these texts.</summary>
    Public Function ForEachModal(act As Action, boBoxesOnly As Boolean, onWindow As Func(Of Form, Integer, String)) As List(Of String)
        Dim seen As New List(Of String)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        RunWithTimer(act,
            Sub(t)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Modal AndAlso f.Visible AndAlso (Not boBoxesOnly OrElse f.GetType().FullName.Contains("MessageBox")) AndAlso known.Add(f) Then
                        seen.Add(onWindow(f, seen.Count))
                        Exit For
                    End If
                Next
            End Sub)
        Return seen
    End Function

    ''' <summary>"caption|message" of a modal window (the message of a message box is in Mono's private field msgbox_text;
    ''' other windows: "").</summary>
    Public Function BoxText(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return f.Text & "|" & If(fld Is Nothing, "", CStr(fld.GetValue(f)))
    End Function

    ''' <summary>Runs act while a timer calls onTick every iInterval ms (the modal windows act opens are found and answered
    ''' there; onTick may stop the timer); the timer ends with act.</summary>
    Public Sub RunWithTimer(act As Action, onTick As Action(Of Timer), Optional iInterval As Integer = 50)
        Dim t As New Timer With {.Interval = iInterval}
        AddHandler t.Tick, Sub() onTick(t)
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Clicks a button as the user does: its tab page is shown first (a hidden button takes no click).</summary>
    Public Sub Click(b As Button)
        Dim c As Control = b.Parent
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        Application.DoEvents()
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a control's own event (DoubleClick, MouseDown) as a user's action does.</summary>
    Public Sub RaiseOn(c As Control, sOn As String, e As EventArgs)
        GetType(Control).GetMethod(sOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Function AllTexts(c As Control) As List(Of String)
        Dim l As New List(Of String)
        For Each ch As Control In c.Controls
            If ch.Text <> "" Then l.Add(ch.Text)
            l.AddRange(AllTexts(ch))
        Next
        Return l
    End Function

    ''' <summary>Writes the lines, each ended with sEnd, in enc (default: UTF-8 without BOM) and returns the path.</summary>
    Public Function WriteLines(sPath As String, sLines As IEnumerable(Of String), Optional enc As Text.Encoding = Nothing, Optional sEnd As String = vbLf) As String
        File.WriteAllText(sPath, String.Join(sEnd, sLines) & sEnd, If(enc, New Text.UTF8Encoding(False)))
        Return sPath
    End Function

    ''' <summary>A new empty folder under the temp folder, its name with capitals as users' folders have.</summary>
    Public Function NewDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "OfbTest", "Daten" & Guid.NewGuid().ToString("N").ToUpperInvariant())
        Directory.CreateDirectory(d)
        Return d
    End Function

End Module
