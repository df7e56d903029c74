Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Text
Imports Xunit
Imports PrepMaps

' 007_PrepMaps: the map-file builder as the program starts it (default instance of FrmPrepMaps, its Load), its jobs
' and the rules they rest on. Each test has its own data folder (lower-case: the program lower-cases the GEDCOM path)
' and its own settings folder (XDG_CONFIG_HOME, so the data folder of the program is <it>\GedMapPro).
Public Class PrepMapsTests
    Implements IDisposable

    Private ReadOnly sDir As String = NewDir()
    Private ReadOnly sCfg As String = NewDir()
    Private ReadOnly sIni As String = Path.Combine(sCfg, "GedMapPro")
    Private ReadOnly sApp As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    Private ReadOnly sGed As String = Path.Combine(sDir, "tree.ged")
    Private ReadOnly lMade As New List(Of String)

    ''' <summary>A small family: Hans (Köln 1850, died Bonn 1910) and Anna (Bonn 1855) with their son Karl (Aachen 1880),
    ''' an unrelated Otto whose place has no coordinates, and a family member @I9@ that has no record.</summary>
    Private Shared ReadOnly GedLines As String() = {
        "0 HEAD", "1 SOUR TEST", "1 GEDC", "2 VERS 5.5.1", "1 CHAR UTF-8",
        "0 @I1@ INDI", "1 NAME Hans /Müller/", "1 BIRT", "2 DATE 12 MAR 1850", "2 PLAC Köln", "3 _GOV KOELNJO30FW", "3 MAP", "4 LATI N50.9375", "4 LONG E6.9603",
        "1 DEAT", "2 DATE 1910", "2 PLAC Bonn", "3 MAP", "4 LATI N50,7333", "4 LONG E7,1",
        "0 @I2@ INDI", "1 NAME Anna /Schmidt/", "1 BIRT", "2 DATE ABT 1855", "2 PLAC Bonn", "3 MAP", "4 LATI N50.7333", "4 LONG E7.1",
        "0 @I3@ INDI", "1 NAME Karl /Müller/", "1 BIRT", "2 DATE 1880", "2 PLAC Aachen", "3 MAP", "4 LATI N50.7753", "4 LONG E6.0839",
        "0 @I4@ INDI", "1 NAME Otto /Fremd/", "1 BIRT", "2 DATE 1700", "2 PLAC Irgendwo",
        "0 @F1@ FAM", "1 HUSB @I1@", "1 WIFE @I2@", "1 CHIL @I3@", "1 CHIL @I9@",
        "0 TRLR"}

    Private Shared ReadOnly GovOsmDe As String = "[[http://gov.genealogy.net/item/show/KOELNJO30FW |● Link zum Geschichtlichen Ortsverzeichnis · GOV ]]"
    Private Shared ReadOnly RowKoeln As String = "°North and °East|Köln|50.9375|6.9603|" & GovOsmDe & "|""Müller, 1850-1910, 1x ""|1||"
    Private Shared ReadOnly RowAachen As String = "°North and °East|Aachen|50.7753|6.0839||""Müller, 1880, 1x ""|1||"

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sCfg)
        Directory.CreateDirectory(sIni)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        For Each s As String In lMade
            File.Delete(s)
        Next
    End Sub

#Region "Helpers"

    Private Shared Function WriteLines(sPath As String, sLines As IEnumerable(Of String), Optional enc As Encoding = Nothing) As String
        File.WriteAllText(sPath, String.Join(vbLf, sLines) & vbLf, If(enc, New UTF8Encoding(False)))
        Return sPath
    End Function

    ''' <summary>A control file (.mmsd) as the program writes it; each "Key=Value" replaces the default line of that key.</summary>
    Private Function Mmsd(sName As String, ParamArray sSet() As String) As String
        Dim l As New List(Of String) From {"GedFile=" & sGed, "DbOpt=0¤¤¤", "SuchOpt=1010", "SuchTxt=@I3@¤¤¤", "TsvOpt=100010",
            "TsvTxt=", "TsvNud=10", "LogOpt=0000", "OthOpt=000¤", "DbTested=000000", "SpecOpt=0"}
        For Each s As String In sSet
            Dim k As String = s.Substring(0, s.IndexOf("=") + 1)
            l(l.FindIndex(Function(x) x.StartsWith(k))) = s
        Next
        l.Insert(0, "// PrepMaps Definition, Version 2.0.0")
        Return WriteLines(Path.Combine(sDir, sName), l)
    End Function

    ''' <summary>The default instance, shown: its Load runs as at the program start.</summary>
    Private Shared Function Start() As FrmPrepMaps
        Dim f As FrmPrepMaps = PrepMaps.My.MyProject.Forms.FrmPrepMaps
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Loads the control files through the recent-files list (GedMapPro\PrepMaps.ini), as at the program start.</summary>
    Private Function StartWith(ParamArray sMmsd() As String) As FrmPrepMaps
        WriteLines(Path.Combine(sIni, "PrepMaps.ini"), {String.Join(";", sMmsd)})
        Return Start()
    End Function

    Private Shared Function Status(f As FrmPrepMaps) As String
        Return (f.tssLabel.Text & f.tssLabelB.Text).Trim
    End Function

    ''' <summary>Rows of a written TSV file, cells joined by "|" (a quoted cell may hold line feeds).</summary>
    Private Shared Function Rows(sFile As String) As List(Of String)
        Dim l As New List(Of String)
        Dim sb As New StringBuilder
        Dim boQ As Boolean = False
        For Each c As Char In File.ReadAllText(sFile, Encoding.UTF8).Replace(vbCr, "")
            If c = """"c Then boQ = Not boQ
            If c = vbLf AndAlso Not boQ Then
                l.Add(sb.ToString.Replace(vbTab, "|"))
                sb.Clear()
            Else
                sb.Append(c)
            End If
        Next
        Return l
    End Function

    Private Function Tsv(sKind As String) As List(Of String)
        Return Rows(sGed.Replace(".ged", "_pm" & sKind & ".tsv"))
    End Function

    Private Function TsvFiles() As String()
        Return Directory.GetFiles(sDir, "*.tsv").Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s).ToArray
    End Function

    ''' <summary>Runs act; the program's file dialog dlg gets sFile typed into its name box and its Open/Save button clicked.</summary>
    Private Shared Sub PickFile(dlg As FileDialog, sFile As String, act As Action)
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim cmb As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", fl).GetValue(dlg), ComboBox)
        Dim cmd As Button = CType(GetType(FileDialog).GetField("openSaveButton", fl).GetValue(dlg), Button)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If cmb.Visible Then
                                   t.Stop()
                                   cmb.Text = sFile
                                   cmd.PerformClick()
                               End If
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>An executable shell script that appends "name arguments" to rec.txt in sDirTool and then waits a moment.</summary>
    Private Shared Function Tool(sDirTool As String, sName As String) As String
        Dim sPath As String = Path.Combine(sDirTool, sName)
        File.WriteAllText(sPath, "#!/bin/sh" & vbLf & "echo """ & sName & " $*"" >> """ & Path.Combine(sDirTool, "rec.txt") & """" & vbLf)
        Process.Start("chmod", "+x """ & sPath & """").WaitForExit()
        Return sPath
    End Function

    Private Shared Function Recorded(sDirTool As String, n As Integer) As String()
        Dim sRec As String = Path.Combine(sDirTool, "rec.txt")
        Dim l As String() = {}
        For i As Integer = 1 To 100
            If File.Exists(sRec) Then l = File.ReadAllLines(sRec)
            If l.Length >= n Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return l
    End Function

    ''' <summary>Runs mono with sExe and sArgs in the data folder, with its own HOME and the test's settings folder; returns the exit code.</summary>
    Private Function RunMono(sExe As String, sArgs As String, Optional sMonoPath As String = "") As Integer
        Dim psi As New ProcessStartInfo("mono", """" & sExe & """ " & sArgs) With {.UseShellExecute = False, .WorkingDirectory = sDir}
        psi.EnvironmentVariables("HOME") = NewDir()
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

#End Region

    ' Start: the window opens with the texts of map-de.lng ([FormTextM], [FormToolTipM], arrDB, arrLink).
    <Fact>
    Public Sub Start_OpensMainWindowWithTexts()
        Dim f As FrmPrepMaps = Start()

        Assert.True(f.Visible)
        Assert.Equal("Aufbereiten tsv-Datei für interaktive Online-Karten aus ged-Datei: PrepMaps  -  Freeware", f.Text)
        Assert.Equal({"keine", "CompGen OFB", "TNG DB", "webtrees DB", "Fiche-Seite", "OFB-Export"}, f.cmbDb.Items.Cast(Of String).ToArray)
        Assert.Equal("keine Verlinkung", f.lblLink.Text)
        Assert.Equal("Karten-Dateien erstellen", f.ToolTip1.GetToolTip(f.cmdStart))
        Assert.Equal("Lade eine ged-Datei + wähle Definitionen", Status(f))
        Assert.False(f.cmdStart.Enabled)
    End Sub

    ' Job 1: Start after the confirmation writes one TSV per map service, direction and language, and the log.
    <Fact>
    Public Sub Start_WritesMapFilesAfterConfirmation()
        WriteLines(sGed, GedLines)
        Dim f As FrmPrepMaps = StartWith(Mmsd("job.mmsd", "SuchOpt=1011", "TsvOpt=110011"))
        Assert.True(f.cmdStart.Enabled)

        Dim seen As List(Of String) = Answer(Sub() f.cmdStart.PerformClick(), DialogResult.Yes)

        Assert.Equal("1 Person(en) als Ausgangspunkt gefunden." & vbCrLf & "Sollen damit die Karten-Dateien erstellt werden?", seen(0).Split("|"c)(1))
        Assert.Equal({"tree_pmgn-de.tsv", "tree_pmgn-en.tsv", "tree_pmgv-de.tsv", "tree_pmgv-en.tsv",
                      "tree_pmon-de.tsv", "tree_pmon-en.tsv", "tree_pmov-de.tsv", "tree_pmov-en.tsv"}, TsvFiles())
        ' Ancestors of Karl: his parents' places and his own; Bonn gathers both parents.
        Dim l As List(Of String) = Tsv("ov-de")
        Assert.Equal("Gruppe|Location|Latitude|Longitude|LinktoGOV|Surname|Persons|BIRT|DEAT", l(0))
        Assert.Equal(RowKoeln, l(1))
        Assert.Equal("°North and °East|Bonn|50.7333|7.1||""Schmidt, 1855, 1x ♦️" & vbLf & "Müller, 1850-1910, 1x ""|2||", l(2))
        Assert.Equal(RowAachen, l(3))
        Assert.Equal(4, l.Count)
        ' Descendants of Karl: only himself. Google: 7 columns, bare GOV address, English captions.
        Assert.Equal({"Earth quarter - Latitude and Longitude|Location|Latitude|Longitude|Link to the Historic Gazetteer|Surname, date|Persons found in this location",
                      "°North and °East|Aachen|50.7753|6.0839||""Müller, 1880, 1x ""|1"}, Tsv("gn-en"))
        Assert.Equal("°North and °East|Köln|50.9375|6.9603|http://gov.genealogy.net/item/show/KOELNJO30FW|""Müller, 1850-1910, 1x ""|1", Tsv("gv-de")(1))
        Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "tree_pm.log"))
        Assert.Contains("Familie @F1@: Person @I9@ nicht in der ged-Datei gefunden", sLog)
        Assert.Contains("Auswahl mit Vorfahren: 3 Personen mit Ort und Datum", sLog)
        Assert.StartsWith("Karten-Dateien erstellt - 8 -", Status(f))
    End Sub

    ' Job 1, batch: PrepMaps.exe "<x>.mmsd" /q runs the control file without questions and ends (here: a group of people
    ' born at a place within years, with descendants).
    <Fact>
    Public Sub BatchRun_WritesMapFilesAndEnds()
        WriteLines(sGed, GedLines)
        Mmsd("group.mmsd", "SuchOpt=0101", "SuchTxt=¤¤Köln¤1840-1860")

        Assert.Equal(0, RunMono(Path.Combine(sApp, "PrepMaps.exe"), """" & Path.Combine(sDir, "group.mmsd") & """ /q"))

        Assert.Equal({"tree_pmon-de.tsv"}, TsvFiles())
        Dim l As List(Of String) = Tsv("on-de")
        Assert.Equal({RowKoeln, "°North and °East|Bonn|50.7333|7.1||""Müller, 1850-1910, 1x ""|1||", RowAachen}, l.Skip(1).ToArray)
        Assert.Contains("Auswahl mit Nachkommen: 2 Personen mit Ort und Datum", File.ReadAllText(Path.Combine(sDir, "tree_pm.log")))
    End Sub

End Class
