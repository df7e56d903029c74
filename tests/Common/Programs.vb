Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit

' Test helpers for the programs' outside world: the file dialog answered with a path, stand-in tools that record their
' calls, programs run as child processes (mono), and the command lines of the children a program starts.
Public Module Programs

    ''' <summary>Runs act; when the program's file dialog dlg opens, types sFile into its name box and clicks its Open/Save
    ''' button ("" = Cancel).</summary>
    Public Sub PickFile(dlg As FileDialog, sFile As String, act As Action)
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim cmb As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", fl).GetValue(dlg), ComboBox)
        Dim cmd As Button = CType(GetType(FileDialog).GetField(If(sFile = "", "cancelButton", "openSaveButton"), fl).GetValue(dlg), Button)
        RunWithTimer(act, Sub(t)
                              If cmb.Visible Then
                                  t.Stop()
                                  cmb.Text = sFile
                                  cmd.PerformClick()
                              End If
                          End Sub, 100)
    End Sub

    ''' <summary>An executable shell script sName in sDir that appends "name arguments" to rec.txt in sRecDir (default: sDir),
    ''' a stand-in editor or browser.</summary>
    Public Function MakeTool(sDir As String, sName As String, Optional sRecDir As String = Nothing) As String
        Dim sPath As String = Path.Combine(sDir, sName)
        File.WriteAllText(sPath, "#!/bin/sh" & vbLf & "echo """ & sName & " $*"" >> """ & Path.Combine(If(sRecDir, sDir), "rec.txt") & """" & vbLf)
        Process.Start("chmod", "+x """ & sPath & """").WaitForExit()
        Return sPath
    End Function

    ''' <summary>Waits until rec.txt in sDir holds n lines and returns them.</summary>
    Public Function Recorded(sDir As String, n As Integer) As String()
        Dim sRec As String = Path.Combine(sDir, "rec.txt")
        Dim l As String() = {}
        For i As Integer = 1 To 100
            If File.Exists(sRec) Then l = File.ReadAllLines(sRec)
            If l.Length >= n Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return l
    End Function

    ''' <summary>Runs mono with sExe and sArgs in sWorkDir, with the given HOME and XDG_CONFIG_HOME; returns the exit code
    ''' (-1: still running after 90 s, then ended).</summary>
    Public Function RunMono(sExe As String, sArgs As String, sWorkDir As String, sHome As String, sCfg As String, Optional sMonoPath As String = "") As Integer
        Dim psi As New ProcessStartInfo("mono", """" & sExe & """ " & sArgs) With {.UseShellExecute = False, .WorkingDirectory = sWorkDir}
        psi.EnvironmentVariables("HOME") = sHome
        psi.EnvironmentVariables("XDG_CONFIG_HOME") = sCfg
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("LANG") = "de_DE.UTF-8"
        If sMonoPath <> "" Then psi.EnvironmentVariables("MONO_PATH") = sMonoPath
        Using p As Process = Process.Start(psi)
            If Not p.WaitForExit(90000) Then
                p.Kill()
                Return -1
            End If
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>A small exe sName.exe in a new folder whose Main calls entry (a public shared method of this test assembly),
    ''' for the paths that end a program with End; with boLng the language file lng/map-de.lng lies beside it. Run it with
    ''' MONO_PATH = the test output folder. Returns its path.</summary>
    Public Function ChildExe(sName As String, entry As MethodInfo, Optional boLng As Boolean = False) As String
        Dim sBin As String = NewDir()
        Dim ab As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName(sName), AssemblyBuilderAccess.Save, sBin)
        Dim mb As ModuleBuilder = ab.DefineDynamicModule(sName, sName & ".exe")
        Dim tb As TypeBuilder = mb.DefineType("Start", TypeAttributes.Public)
        Dim mMain As MethodBuilder = tb.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, GetType(Void), Type.EmptyTypes)
        mMain.GetILGenerator().Emit(OpCodes.Call, entry)
        mMain.GetILGenerator().Emit(OpCodes.Ret)
        tb.CreateType()
        ab.SetEntryPoint(mMain, PEFileKinds.WindowApplication)
        ab.Save(sName & ".exe")
        If boLng Then
            Directory.CreateDirectory(Path.Combine(sBin, "lng"))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lng", "map-de.lng"), Path.Combine(sBin, "lng", "map-de.lng"))
        End If
        Return Path.Combine(sBin, sName & ".exe")
    End Function

    ''' <summary>Command line (program, arguments) of the child this test host started for sExe (found in /proc; mono runs
    ''' a .exe as "mono-sgen exe args"). The child is ended; with lKids it is noted there instead and left running, and its
    ''' command line is returned only if it still runs 1.5 s later.</summary>
    Public Function Kid(sExe As String, Optional lKids As List(Of Integer) = Nothing) As List(Of String)
        Dim sMe As String = Process.GetCurrentProcess().Id.ToString
        For i As Integer = 1 To 100
            For Each d As String In Directory.GetDirectories("/proc")
                Try
                    Dim sStat As String = File.ReadAllText(d & "/stat")
                    If sStat.Substring(sStat.LastIndexOf(")") + 2).Split(" "c)(1) <> sMe Then Continue For
                    Dim l As List(Of String) = File.ReadAllText(d & "/cmdline").Split(ChrW(0)).Select(Function(x) x.Replace("\", "/")).ToList()
                    Dim iPgm As Integer = l.FindIndex(Function(x) x.EndsWith("/" & sExe))
                    If iPgm < 0 Then Continue For
                    If lKids Is Nothing Then
                        Process.GetProcessById(CInt(Path.GetFileName(d))).Kill()
                    Else
                        lKids.Add(CInt(Path.GetFileName(d)))
                        Threading.Thread.Sleep(1500)                ' came up: still running after its start
                        If Not File.Exists(d & "/stat") OrElse File.ReadAllText(d & "/stat").Contains(") Z ") Then Return New List(Of String)
                    End If
                    Return l.Skip(iPgm).Where(Function(x) x <> "").ToList()
                Catch ex As Exception
                End Try
            Next
            Threading.Thread.Sleep(50)
        Next
        Return New List(Of String)
    End Function

End Module
