Imports System.IO
Imports Xunit
Imports Map_Start

' 005_MapStart: the launcher as the program starts it (default instance of FrmMapStart, its Load), its jobs and the rules they rest on.
' The data folder is <test folder>\GedMapPro (FrmMapStart.sUsrDir is set the way its initialiser sets it); the program folder is the test output folder.
Public Class MapStartTests
    Implements IDisposable

    ''' <summary>
    ''' Every test instance gets its own folder, so its data folder and files never meet another
    ''' test's.
    ''' </summary>
    Private ReadOnly sUsr As String = NewDir()
    Private ReadOnly sIni As String = Path.Combine(sUsr, "GedMapPro")
    ''' <summary>
    ''' Separators are trimmed so that sApp &amp; "/X.exe" and the comparison with
    ''' FrmMapStart.sAppDir contain no doubled separator.
    ''' </summary>
    Private ReadOnly sApp As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    Private ReadOnly lMade As New List(Of String)       ' files this test put into the program folder
    Private ReadOnly lKids As New List(Of Integer)      ' processes started by the launcher

    ''' <summary>
    ''' The data folder exists before any Start or file write in the tests.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(sIni)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot, because disposing a form removes it from OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Assembly Is GetType(FrmMapStart).Assembly).ToList()
            f.Dispose()
        Next
        For Each id As Integer In lKids
            Try
                ' A process that has already ended makes GetProcessById or Kill throw; that
                ' exception is swallowed.
                Process.GetProcessById(id).Kill()
            Catch ex As Exception
            End Try
        Next
        For Each s As String In lMade
            ' Only copies this test made are deleted, so built programs in the program folder
            ' stay.
            File.Delete(s)
        Next
    End Sub

    ''' <summary>The default instance, shown: its Load runs as at the program start.</summary>
    Private Function Start() As FrmMapStart
        ' sUsrDir must be set before the default instance is first read, because Load takes the
        ' data folder from it.
        FrmMapStart.sUsrDir = sUsr
        ' My.Forms hands out a new instance when the old one was disposed, so tests that Dispose
        ' and Start again get a fresh Load.
        Dim f As FrmMapStart = Map_Start.My.MyProject.Forms.FrmMapStart
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The program as its users start it: "mono MapStart.exe" in the program folder, as a child process with its own home,
    ''' data folder (sIni), temp folder (sUsr/tmp) and http_proxy; returns it once its window is shown (wMain).</summary>
    Private Function StartChild(ByRef wMain As IntPtr) As Process
        ' Standard output is redirected so the Install test can read what the child printed; that
        ' needs UseShellExecute False.
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(sApp, "MapStart.exe") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Directory.CreateDirectory(Path.Combine(sUsr, "tmp"))
        ' The child's home, config and temp folders all lie in the test folder. Its http_proxy
        ' points at the local port 8765, and MONO_IOMAP all is passed to mono.
        For Each kv As String() In {({"HOME", sUsr}), ({"XDG_CONFIG_HOME", sUsr}), ({"TMPDIR", Path.Combine(sUsr, "tmp")}), ({"http_proxy", "http://127.0.0.1:8765"}), ({"MONO_IOMAP", "all"})}
            psi.EnvironmentVariables(kv(0)) = kv(1)
        Next
        File.WriteAllText(Path.Combine(sIni, "MapSetting.ini"), ";;;10;" & Path.GetFileName(sUsr))       ' user name: a title of its own
        Dim p As Process = Process.Start(psi)
        ' The id is recorded so that Dispose kills the child if the test leaves it running.
        lKids.Add(p.Id)
        wMain = FindWindow("Gedcom Map Programme  -  " & Path.GetFileName(sUsr))
        Return p
    End Function

    ''' <summary>Waits up to 20 s for a file to reach the size of its source (a download).</summary>
    Private Shared Sub WaitFor(sFile As String, sLike As String)
        ' 200 × 100 ms gives up to 20 s. On timeout it just returns, and the assertions that
        ' follow fail. Passing the same file twice only waits until it exists.
        For i As Integer = 1 To 200
            If File.Exists(sFile) AndAlso File.Exists(sLike) AndAlso New FileInfo(sFile).Length = New FileInfo(sLike).Length Then Return
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>An exe in the program folder: the built program if there, else a stand-in (a copy of MapStart.exe) removed after the test.</summary>
    Private Sub NeedExe(sName As String)
        Dim s As String = Path.Combine(sApp, sName)
        ' An existing exe is left alone and not added to lMade, so it is never deleted.
        If File.Exists(s) Then Return
        File.Copy(Path.Combine(sApp, "MapStart.exe"), s)
        lMade.Add(s)
    End Sub

    ''' <summary>Captions of the 20 small buttons, "" for a hidden one.</summary>
    Private Shared Function Shown(f As FrmMapStart) As String()
        ' Buttons are found by the names cmdSpec1 to cmdSpec20, and a hidden button yields "".
        Return Enumerable.Range(1, 20).Select(Function(i) CType(f.Controls("cmdSpec" & i), Button)).Select(Function(b) If(b.Visible, b.Text, "")).ToArray()
    End Function

    ''' <summary>Runs act; every modal window that opens meanwhile goes, in turn, to the next step (no step left: closed).
    ''' Returns "caption|message" of each window.</summary>
    Private Shared Function Drive(act As Action, ParamArray steps() As Action(Of Form)) As List(Of String)
        Return ForEachModal(act, False,
            Function(f, i)
                ' Windows past the last step are closed without any answer.
                Dim st As Action(Of Form) = If(i < steps.Length, steps(i), Sub(x) x.Close())
                ' BeginInvoke runs the step once the modal's message loop is running, not inside
                ' the detection callback; BoxText therefore captures the text before the step
                ' changes it.
                f.BeginInvoke(Sub() st(f))
                Return BoxText(f)
            End Function)
    End Function

    Private Shared Sub Reply(m As Form, r As DialogResult)
        ' Setting DialogResult before Close makes ShowDialog return r to the code that opened the
        ' box.
        m.DialogResult = r
        m.Close()
    End Sub

    <Fact>
    Public Sub Start_OpensMainWindowWithTextsFromLanguageFile()
        Dim f As FrmMapStart = Start()

        Assert.True(f.Visible)
        Assert.Equal("Gedcom Map Programme  -  Freeware", f.Text)
        Assert.Equal("&Einstellungen", f.cmdSetting.Text)
        Assert.Equal("Version: 2.0.0", f.lblVersion.Text)
        Assert.Equal("Karten aus der GED-Datei vorbereiten (PrepMaps)", f.ToolTip1.GetToolTip(f.cmdPrepMap))
        ' The address read at start points at the local port set as the proxy.
        Assert.Equal("http://127.0.0.1:8765/map", FrmMapStart.lFd(2))
        Assert.Equal(sApp, FrmMapStart.sAppDir)
        Assert.True(Directory.Exists(sIni))
    End Sub

    <Fact>
    Public Sub BigButtons_StartPrepMapsAndModPlac()
        NeedExe("PrepMaps.exe")
        NeedExe("ModPlac.exe")
        Dim f As FrmMapStart = Start()

        Assert.True(f.cmdPrepMap.Visible)
        Assert.True(f.cmdModPlac.Visible)
        ' Kid reports the command line of the process the click started: here only the exe path.
        f.cmdPrepMap.PerformClick()
        Assert.Equal({sApp & "/PrepMaps.exe"}, Kid("PrepMaps.exe", lKids))
        f.cmdModPlac.PerformClick()
        Assert.Equal({sApp & "/ModPlac.exe"}, Kid("ModPlac.exe", lKids))
    End Sub

    <Fact>
    Public Sub SmallButtons_StartUserListAndBuiltInPrograms()
        NeedExe("GedShow.exe")
        NeedExe("BatchRun.exe")
        Dim sGed As String = Path.Combine(sUsr, "familie.ged")
        File.WriteAllText(sGed, "0 HEAD" & vbCrLf & "1 CHAR UTF-8" & vbCrLf & "0 TRLR" & vbCrLf)
        File.WriteAllLines(Path.Combine(sIni, "_start-map.txt"), {
            "// eigene Knöpfe",
            "1;Zeigen;" & sApp & "/GedShow.exe," & sGed & ";r;B;y",
            "3;Leer;;g",
            "4;Fehlt;nicht-da.exe;g"})
        Dim f As FrmMapStart = Start()

        Assert.Equal({"Zeigen", "Red", "Yellow", "True"}, {f.cmdSpec1.Text, f.cmdSpec1.ForeColor.Name, f.cmdSpec1.BackColor.Name, f.cmdSpec1.Font.Bold.ToString})
        Dim sShown() As String = Shown(f)                 ' GedShow, named in the list by its full path, gets no second button
        Assert.Equal({"BatchRun", "Zeigen"}, sShown.Where(Function(x) x = "BatchRun" OrElse x = "Zeigen" OrElse x = "GedShow" OrElse x = "Leer" OrElse x = "Fehlt").OrderBy(Function(x) x))
        ' BatchRun's button is found through its position among the 20 captions.
        Dim cmdBatch As Button = CType(f.Controls("cmdSpec" & (Array.IndexOf(sShown, "BatchRun") + 1)), Button)
        Assert.Equal(Color.Green, cmdBatch.ForeColor)
        f.cmdSpec1.PerformClick()
        ' The text after the comma in the list reaches the program as its argument.
        Assert.Equal({sApp & "/GedShow.exe", sGed}, Kid("GedShow.exe", lKids))
        cmdBatch.PerformClick()
        Assert.Equal({sApp & "/BatchRun.exe"}, Kid("BatchRun.exe", lKids))
    End Sub

    <Fact>
    Public Sub SmallButtons_XLineKeepsBuiltInsOff_SingleLineListIgnored()
        NeedExe("BatchRun.exe")
        ' A first line of "X" keeps the built-in buttons off, so only button 2 shows, and the
        ' window's minimum size is 410 × 300.
        File.WriteAllLines(Path.Combine(sIni, "_start-map.txt"), {"X", "2;Zwei;BatchRun.exe;k;I;s"})
        Dim f As FrmMapStart = Start()
        Assert.Equal({"", "Zwei", "", ""}, Shown(f).Take(4))
        Assert.Equal(New Size(410, 300), f.MinimumSize)
        ' Dispose makes the next Start build a new instance that reads the changed list.
        f.Dispose()

        ' A list that has only one line is ignored: the built-in BatchRun comes back and "Eins" is
        ' not shown.
        File.WriteAllLines(Path.Combine(sIni, "_start-map.txt"), {"1;Eins;BatchRun.exe;k;I;s"})
        Dim sShown() As String = Shown(Start())
        Assert.Contains("BatchRun", sShown)
        Assert.DoesNotContain("Eins", sShown)
    End Sub

    <Fact>
    Public Sub Settings_SaveWritesMapSetting_ReadBackAtStart()
        Dim sSet As String = Path.Combine(sIni, "MapSetting.ini")
        File.WriteAllText(sSet, "/ed/ged.exe;/basis/;/ed/log.exe;15;Ann" & vbCrLf)
        Dim f As FrmMapStart = Start()
        Assert.Equal("Gedcom Map Programme  -  Ann", f.Text)

        Dim sShown As String = ""
        Dim seen As List(Of String) = Drive(Sub() f.cmdSetting.PerformClick(),
            Sub(s)
                Dim fs As frmSetting = CType(s, frmSetting)
                sShown = fs.txtGedTextEdit.Text & "|" & fs.txtLogTextEdit.Text & "|" & fs.txtBaseFolder.Text & "|" & fs.nudDefFiles.Value & "|" & fs.txtUname.Text
                fs.txtUname.Text = "Bea"
                fs.nudDefFiles.Value = 20
                fs.cmdLogTextEditNeu.PerformClick()
                fs.cmdBaseFolderNeu.PerformClick()
                fs.cmdSaveSetting.PerformClick()
                fs.cmdSchliessen.PerformClick()
            End Sub)

        Assert.Equal("/ed/ged.exe|/ed/log.exe|/basis/|15|Ann", sShown)
        ' Because it was saved first, closing opened no second box.
        Assert.Equal(1, seen.Count)                     ' saved, so closing asks nothing
        Assert.Equal("/ed/ged.exe;C:\;;20;Bea", File.ReadAllLines(sSet)(0))
        f.Dispose()
        f = Start()
        Assert.Equal("Gedcom Map Programme  -  Bea", f.Text)

        f.Dispose()
        File.WriteAllText(sSet, ";;;5;Dora" & vbCrLf)                   ' a count below the dialog's range 10..25
        f = Start()
        Assert.Equal("Gedcom Map Programme  -  Dora", f.Text)
        Drive(Sub() f.cmdSetting.PerformClick(),
            Sub(s)
                sShown = CType(s, frmSetting).nudDefFiles.Value.ToString
                CType(s, frmSetting).cmdSchliessen.PerformClick()
            End Sub)
        ' The dialog shows 10, the lowest value of its range, for the file's 5, while the title
        ' still takes the name from the file.
        Assert.Equal("10", sShown)
    End Sub

    <Fact>
    Public Sub Settings_CloseAsksOnlyAfterAChange()
        Dim sSet As String = Path.Combine(sIni, "MapSetting.ini")
        Dim f As FrmMapStart = Start()
        Dim seen As List(Of String) = Drive(Sub() f.cmdSetting.PerformClick(), Sub(s) CType(s, frmSetting).cmdSchliessen.PerformClick())
        Assert.Equal(1, seen.Count)
        ' Closing without a change writes no settings file.
        Assert.False(File.Exists(sSet))

        seen = Drive(Sub() f.cmdSetting.PerformClick(),
                     Sub(s)
                         CType(s, frmSetting).txtUname.Text = "Cem"
                         CType(s, frmSetting).cmdSchliessen.PerformClick()
                     End Sub,
                     Sub(m) Reply(m, DialogResult.Yes))
        Assert.Equal(2, seen.Count)
        ' After a change, Close asks whether to save, and Yes writes the line with the default
        ' count of 10.
        Assert.StartsWith("Speichern ini-Datei|Die Einstellungs-Datei wurde ge", seen(1))
        Assert.Equal(";;;10;Cem", File.ReadAllLines(sSet)(0))
    End Sub

    <Fact>
    Public Sub Help_Home_Info()
        Dim f As FrmMapStart = Start()
        Dim seen As List(Of String) = Drive(Sub() f.cmdHilfe.PerformClick())
        ' Without the handbook, a box names the file and the data folder.
        Assert.StartsWith("Hilfe|Die Hilfedatei ""map-help.pdf"" wurde im Ordner """ & FrmMapStart.sMapIniDir & """ nicht gefunden.", seen.Single())

        ' Found in the data folder, the handbook goes to the system's opener (a child process, or an error where this machine has none).
        File.WriteAllText(Path.Combine(sIni, "map-help.pdf"), "%PDF-1.4")
        Dim ex As Exception = Nothing
        ' Record.Exception catches the Win32Exception that is thrown where no opener exists.
        ' Either way no box appears.
        seen = Drive(Sub() ex = Record.Exception(Sub() f.cmdHilfe.PerformClick()))
        Assert.Empty(seen)
        Assert.True(TypeOf ex Is ComponentModel.Win32Exception OrElse Kid("map-help.pdf", lKids).Count > 0)

        seen = Drive(Sub() f.cmdHome.PerformClick())
        ' The result is either an Info box about the browser or a child process for the local
        ' address.
        Assert.True(If(seen.FirstOrDefault, "").StartsWith("Info ") AndAlso seen(0).Contains("|!Browser-") OrElse Kid("127.0.0.1:8765/", lKids).Count > 0)

        seen = Drive(Sub() f.cmdInfo.PerformClick())
        ' The Info box lists the program folder, the data folder and the licence finding.
        Assert.Equal({"Map Ordner + Lizenzen|Programmordner:" & vbCrLf & sApp & vbCrLf & "Datenordner:" & vbCrLf & FrmMapStart.sMapIniDir & vbCrLf & "Keine Lizenz gefunden"}, seen)
    End Sub

    <Fact>
    Public Sub Update_ListsNewerPrograms_DownloadsHandbooksAndSetup_RecordsDates()
        StandInServer.Ensure()
        Dim sPc As String = Path.Combine(sApp, "VC_Map_PC.txt")
        ' Entries are separated by "#", and each holds name;date.
        File.WriteAllText(sPc, "MapStart;20260301#PrepMaps;20250101#GedShow;20260401")
        lMade.Add(sPc)
        File.WriteAllText(Path.Combine(sIni, "MapStart.ini"), "20250101;20250105;30")
        For Each s As String In {"map-help.pdf", "GedShow.pdf"}
            File.WriteAllText(Path.Combine(sIni, s), "%PDF")
            File.SetLastWriteTime(Path.Combine(sIni, s), If(s = "GedShow.pdf", #2026-01-01#, #2026-06-01#))
        Next
        Dim f As FrmMapStart = Start()
        ' The downloaded setup lands at sSetUpStart, so it is queued for deletion after the test.
        lMade.Add(FrmMapStart.sSetUpStart)

        Dim sRows() As String = {}, sUg As String = "", sTss As String = "", boInstall As Boolean
        Dim seen As List(Of String) = Drive(Sub() f.cmdNewVers.PerformClick(),
            Sub(u)
                Dim fu As FrmUpdate = CType(u, FrmUpdate)
                ' Finally clicks cmdEnde even when a step throws, so the modal closes and Drive
                ' returns.
                Try
                    fu.cmdCheck.PerformClick()
                    sRows = fu.lstVers.Items.Cast(Of String).ToArray()
                    sUg = String.Join(",", {fu.chkUg1, fu.chkUg2, fu.chkUg3, fu.chkUg4, fu.chkUg5, fu.chkUg6, fu.chkUg7}.Select(Function(c) If(c.Checked, c.Text, "-")))
                    fu.cmdDownload.PerformClick()
                    sTss = fu.tssLabel.Text
                    boInstall = fu.cmdInstall.Enabled
                Finally
                    fu.cmdEnde.PerformClick()
                End Try
            End Sub)

        ' Each row holds the program name padded to a column, the date from VC_Map_PC.txt or "--",
        ' and the date on offer.
        Assert.Equal({"PrepMaps                 20250101  20260301", "ModPlac                  --        20260301", "AddIndiTags              --        20260301",
                      "Find3Gen                 --        20260301", "GovCheck                 --        20260301"}, sRows)
        ' Unchecked boxes show "-": only the first handbook box is off.
        Assert.Equal("-,PrepMaps.pdf (Karten),ModPlac.pdf (Orte),GedShow.pdf (Anzeige),AddIndiTags.pdf,Find3Gen.pdf,GovCheck.pdf", sUg)
        Assert.Equal({" Setup heruntergeladen - ""Installation"" startet das Setup", "True"}, {sTss, boInstall.ToString})
        Dim sWww As String = Path.Combine(sApp, "www", "map")
        For Each s As String In {"PrepMaps.pdf", "ModPlac.pdf", "GedShow.pdf", "AddIndiTags.pdf", "Find3Gen.pdf", "GovCheck.pdf"}
            Assert.Equal(File.ReadAllBytes(Path.Combine(sWww, s)), File.ReadAllBytes(Path.Combine(sIni, s)))
        Next
        Assert.Equal("%PDF", File.ReadAllText(Path.Combine(sIni, "map-help.pdf")))
        Assert.Equal(File.ReadAllBytes(Path.Combine(sWww, "map-setup.exe")), File.ReadAllBytes(FrmMapStart.sSetUpStart))
        ' A check that succeeds writes today, today plus 30 days, and the 30 carried over from the
        ' third field.
        Assert.Equal(Today.ToString("yyyyMMdd") & ";" & Today.AddDays(30).ToString("yyyyMMdd") & ";30", File.ReadAllLines(Path.Combine(sIni, "MapStart.ini"))(0))
        ' The update dialog was the only modal window, so no error box came up.
        Assert.Single(seen)
    End Sub

    <Fact>
    Public Sub Install_StartsTheDownloadedSetupAndEndsMapStart()
        StandInServer.Ensure()
        Dim w As IntPtr
        Dim p As Process = StartChild(w)
        ' Keys go to the child's windows through their mnemonic letters.
        Press(w, AscW("d"), Alt)                                    ' Up&date
        Dim u As IntPtr = FindWindow("Internet Update", w.ToInt64)
        Press(u, AscW("s"), Alt)                                    ' &Start: the check
        ' The same file is passed twice, so this only waits until the check has written
        ' MapStart.ini.
        WaitFor(Path.Combine(sIni, "MapStart.ini"), Path.Combine(sIni, "MapStart.ini"))
        Press(u, AscW("d"), Alt)                                    ' &Download
        ' The download is complete once the temp copy has the size of the served file.
        WaitFor(Path.Combine(sUsr, "tmp", "map-setup.exe"), Path.Combine(sApp, "www", "map", "map-setup.exe"))
        Press(u, AscW("i"), Alt)                                    ' &Installation

        Assert.True(p.WaitForExit(15000))
        Assert.Equal(0, p.ExitCode)
        ' The setup the child started printed its line into the redirected output before MapStart
        ' ended with code 0.
        Assert.Contains("map-setup.exe: Platzhalter anstelle des Setups", p.StandardOutput.ReadToEnd())
        Assert.True(File.Exists(Path.Combine(sIni, "map-help.pdf")))
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgram()
        Dim w As IntPtr
        Dim p As Process = StartChild(w)
        ' A handle of zero would mean the child's window with the user-named title never appeared.
        Assert.NotEqual(IntPtr.Zero, w)
        Press(w, AscW("c"), Alt)                                    ' S&chließen
        Assert.True(p.WaitForExit(10000))
        Assert.Equal(0, p.ExitCode)
    End Sub

    <Fact>
    Public Sub Update_WithoutConnection_StopsAfterTheConnectivityCheck()
        StandInServer.Ensure()
        ' Port 1 gets no answer, so every request through the default proxy fails.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
        Try
            Dim f As FrmMapStart = Start()
            Dim sTss As String = "", boDown As Boolean = True
            Drive(Sub() f.cmdNewVers.PerformClick(),
                  Sub(u)
                      Dim fu As FrmUpdate = CType(u, FrmUpdate)
                      fu.cmdCheck.PerformClick()
                      sTss = fu.tssLabel.Text & "|" & fu.tssLabel.ForeColor.Name
                      boDown = fu.cmdDownload.Enabled
                      fu.cmdEnde.PerformClick()
                  End Sub)
            Assert.StartsWith(" Keine Internetverbindung", sTss)
            Assert.EndsWith("|Red", sTss)
            Assert.False(boDown)
            ' A failed connectivity check writes no MapStart.ini.
            Assert.False(File.Exists(Path.Combine(sIni, "MapStart.ini")))
        Finally
            ' Ensure runs whatever the outcome, after the default proxy was pointed at port 1.
            StandInServer.Ensure()
        End Try
    End Sub

End Class
