Imports System.IO
Imports Xunit
Imports Xunit.Abstractions

Public Class Scratch001
    Private ReadOnly o As ITestOutputHelper
    Public Sub New(o As ITestOutputHelper)
        Me.o = o
    End Sub

    <Fact>
    Public Sub Explore()
        Dim d = NewDir()
        Lg("PF=[" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "]")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", d)
        Lg("AD=[" & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "]")
        File.WriteAllText(d & "/x.jpg", "x")
        Lg("drive: " & File.Exists("C:" & d.Replace("/", "\") & "\x.jpg"))
        ' script
        Dim sc = d & "/rec.sh"
        File.WriteAllText(sc, "#!/bin/sh" & vbLf & "echo ""$@"" >> " & d & "/rec.txt" & vbLf)
        Process.Start("chmod", "+x " & sc).WaitForExit()
        Try
            Dim p = Process.Start(sc, """" & d & "/x.jpg""")
            p.WaitForExit()
            Lg("script ok " & File.ReadAllText(d & "/rec.txt"))
        Catch ex As Exception
            Lg("script: " & ex.ToString)
        End Try
        Lg("drive2: " & File.Exists("c:" & d.Replace("/", "\") & "\x.jpg") & " " & File.Exists("c:" & d & "/x.jpg"))
        Directory.CreateDirectory(d & "/bin")
        File.WriteAllText(d & "/bin/xdg-open", "#!/bin/sh" & vbLf & "echo ""$@"" >> " & d & "/open.txt" & vbLf)
        Process.Start("chmod", "+x " & d & "/bin/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", d & "/bin:" & Environment.GetEnvironmentVariable("PATH"))
        Try
            Process.Start(d & "/x.jpg")
            Threading.Thread.Sleep(500)
            Lg("open.txt " & File.Exists(d & "/open.txt"))
            Lg("shell ok")
        Catch ex As Exception
            Lg("shell: " & ex.GetType.Name & " " & ex.Message)
        End Try
        Dim f = AddIndiTags.My.MyProject.Forms.FrmAddIndiTags
        f.Show()
        Application.DoEvents()
        Lg(f.Text)
        Lg("supN=" & f.txtSupN.BackColor.Name & " ged=" & f.txtGedDatei.BackColor.Name)
        File.WriteAllText(d & "/a.ged", "0 HEAD")
        Dim seen = PickFile(Sub() f.cmdGedLade.PerformClick(), d & "/a.ged")
        For Each s In seen
            Lg("dlg: " & s)
        Next
        Lg("after: " & f.txtGedDatei.Text & "|" & f.tssLabel.Text)
        f.txtMedienVerz.Text = d
        seen = Answer(Sub() f.cmdMedienVerz.PerformClick(), DialogResult.OK)
        For Each s In seen
            Lg("dlg: " & s)
        Next
        Lg("after: " & f.txtMedienVerz.Text & "|" & f.tssLabel.Text)
        f.Close()
    End Sub

    Sub Lg(s As String)
        o.WriteLine(s)
        File.AppendAllText("/tmp/exp001/log", s & vbLf)
    End Sub
    Function PickFile(act As Action, sFile As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If fm.Modal AndAlso fm.Visible Then
                        Dim cb = All(fm).OfType(Of ComboBox).FirstOrDefault(Function(c) c.Name = "fileNameComboBox" OrElse True)
                        Lg(fm.GetType.FullName & ": " & String.Join(",", All(fm).Select(Function(c) c.GetType.Name & ":" & c.Name)))
                        t.Stop()
                        If cb IsNot Nothing Then cb.Text = sFile
                        Dim b = All(fm).OfType(Of Button).FirstOrDefault(Function(x) x.Text = "Open" OrElse x.Text = "OK")
                        If b IsNot Nothing Then b.PerformClick() Else fm.Close()
                    End If
                Next
            End Sub
        t.Start()
        act()
        Return seen
    End Function
    Function All(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each ch As Control In c.Controls
            l.Add(ch)
            l.AddRange(All(ch))
        Next
        Return l
    End Function
End Class
