Imports System.IO
Imports System.Text
Imports Xunit
Imports PrepMaps

' 007_PrepMaps: the map-file builder as the program starts it (default instance of FrmPrepMaps, its Load), its jobs
' and the rules they rest on. Each test has its own data folder and its own settings folder (XDG_CONFIG_HOME, so the data folder of the program is <it>\GedMapPro).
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
    Private Shared Function Rows(sFile As String, Optional sJoin As String = "|") As List(Of String)
        Dim l As New List(Of String)
        Dim sb As New StringBuilder
        Dim boQ As Boolean = False
        For Each c As Char In File.ReadAllText(sFile, Encoding.UTF8).Replace(vbCr, "")
            If c = """"c Then boQ = Not boQ
            If c = vbLf AndAlso Not boQ Then
                l.Add(sb.ToString.Replace(vbTab, sJoin))
                sb.Clear()
            Else
                sb.Append(c)
            End If
        Next
        Return l
    End Function

    Private Function Tsv(sKind As String, Optional sJoin As String = "|") As List(Of String)
        Return Rows(sGed.Replace(".ged", "_pm" & sKind & ".tsv"), sJoin)
    End Function

    Private Function TsvFiles() As String()
        Return Directory.GetFiles(sDir, "*.tsv").Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s).ToArray
    End Function

    ''' <summary>Opens the form with the control file (recent list) and clicks Start, answering the confirmation with Yes.</summary>
    Private Function RunStart(ParamArray sSet() As String) As FrmPrepMaps
        Dim f As FrmPrepMaps = StartWith(Mmsd("job.mmsd", sSet))
        Answer(Sub() f.cmdStart.PerformClick(), DialogResult.Yes)
        Return f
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

        Assert.Equal(0, RunMono(Path.Combine(sApp, "PrepMaps.exe"), """" & Path.Combine(sDir, "group.mmsd") & """ /q", sDir, NewDir(), sCfg))

        Assert.Equal({"tree_pmon-de.tsv"}, TsvFiles())
        Dim l As List(Of String) = Tsv("on-de")
        Assert.Equal({RowKoeln, "°North and °East|Bonn|50.7333|7.1||""Müller, 1850-1910, 1x ""|1||", RowAachen}, l.Skip(1).ToArray)
        Assert.Contains("Auswahl mit Nachkommen: 2 Personen mit Ort und Datum", File.ReadAllText(Path.Combine(sDir, "tree_pm.log")))
    End Sub

    ' Job 1, with a .ged argument: PrepMaps.exe "<x>.ged" takes up the file, and Start (a start person chosen) writes the map
    ' files (child process: the arguments are the program's own).
    <Fact>
    Public Sub GedArgument_StartWritesMapFiles()
        WriteLines(sGed, GedLines)
        Assert.Equal(0, RunMono(ChildExe("PrepMapsGed", GetType(PrepMapsChild).GetMethod("GedArgRun"), True), """" & sGed & """", sDir, NewDir(), sCfg, sApp))
        Assert.Equal({"tree_pmov-de.tsv"}, TsvFiles())
    End Sub

    ' Job 2: control files through the recent list, the dialog and saving; a change is asked about before switching;
    ' saving into the program folder is refused.
    <Fact>
    Public Sub ControlFiles_LoadSwitchAndSave()
        WriteLines(sGed, GedLines)
        Dim sA As String = Mmsd("a.mmsd")
        Dim sB As String = Mmsd("b.mmsd", "SuchOpt=0110", "SuchTxt=¤¤Köln¤1840-1860")
        Dim f As FrmPrepMaps = StartWith(sA, sB)
        Assert.Equal("@I3@", f.txtIndi.Text)
        Assert.True(f.cmdStart.Enabled)

        f.chkNachk.Checked = True
        Dim seen As List(Of String) = Answer(Sub() f.cmbMmsdDatei.SelectedIndex = 1, True, DialogResult.No)
        Assert.Equal({"Speichern mmsd-Datei|Die mmsd-Datei wurde geändert." & vbCrLf & "Sollen die Änderungen gespeichert werden?"}, seen)
        Assert.True(f.rdbGroup.Checked)
        Assert.Equal("Köln|1840-1860", f.txtPlac.Text & "|" & f.txtDate.Text)
        Assert.Equal({sB, sA}, f.cmbMmsdDatei.Items.Cast(Of String).ToArray)

        PickFile(f.fileLade, sA, Sub() f.cmdMmsdLade.PerformClick())
        Assert.Equal("@I3@", f.txtIndi.Text)
        Assert.True(f.rdbIndi.Checked)

        Dim sIn As String = Path.Combine(sApp, "x.mmsd")
        seen = Answer(Sub() PickFile(f.fileSave, sIn, Sub() f.cmdMmsdSpeicher.PerformClick()), True)
        Assert.Equal({"Speichern|Die Datei darf nicht im Programmordner gespeichert werden." & vbCrLf & "Bitte einen anderen Ordner wählen."}, seen)
        Assert.False(File.Exists(sIn))

        Dim sC As String = Path.Combine(sDir, "c.mmsd")
        f.txtIndi.Text = "@I1@"
        PickFile(f.fileSave, sC, Sub() f.cmdMmsdSpeicher.PerformClick())
        Assert.Equal("Steuerdatei gespeichert", Status(f))
        Assert.Equal({"// PrepMaps Definition, Version 2.0.0", "GedFile=" & sGed, "DbOpt=0¤¤¤", "SuchOpt=1010", "SuchTxt=@I1@¤¤¤", "TsvOpt=100010",
                      "TsvTxt=", "TsvNud=10", "LogOpt=0000", "OthOpt=000¤", "DbTested=000000", "SpecOpt=0", ""},
                     File.ReadAllLines(sC).Where(Function(s, i) i = 0 OrElse Not s.StartsWith("//")).ToArray)
        Assert.Equal({sC, sA, sB}, f.cmbMmsdDatei.Items.Cast(Of String).ToArray)
    End Sub

    ' Job 2, closing: Close asks about changes and writes the recent list to GedMapPro\PrepMaps.ini (child process: Close
    ' ends the program).
    <Fact>
    Public Sub Close_AsksAndSavesRecentList()
        WriteLines(sGed, GedLines)
        Dim sA As String = Mmsd("a.mmsd")
        Dim sB As String = Mmsd("b.mmsd", "SuchOpt=1001")
        WriteLines(Path.Combine(sIni, "PrepMaps.ini"), {sA & ";" & sB})
        Assert.Equal(0, RunMono(ChildExe("PrepMapsClose", GetType(PrepMapsChild).GetMethod("CloseRun"), True), "", sDir, NewDir(), sCfg, sApp))

        Assert.Equal({"Speichern mmsd-Datei|Die mmsd-Datei wurde geändert." & vbLf & "Sollen die Änderungen gespeichert werden?"},
                     File.ReadAllText(Path.Combine(sCfg, "seen.txt")).Replace(vbCr, "").Split(New String() {vbLf & "##" & vbLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.Equal({sB & ";" & sA}, File.ReadAllLines(Path.Combine(sIni, "PrepMaps.ini")))
    End Sub

    ' Job 3: choose the GEDCOM, clear the search criteria, reset, caption language, database set-up.
    <Fact>
    Public Sub FormJobs_GedSearchResetLanguageDatabase()
        WriteLines(sGed, GedLines)
        Dim f As FrmPrepMaps = Start()

        PickFile(f.fileLade, sGed, Sub() f.cmdGedLade.PerformClick())
        Assert.Equal(sGed, f.txtGedDatei.Text)
        Assert.Equal(Path.Combine(sDir, "tree_pm*.tsv"), f.lblTsvFile.Text)
        Assert.True(f.cmdStart.Enabled)

        f.rdbGroup.Checked = True
        f.chkVorf.Checked = False
        f.chkNachk.Checked = True
        f.txtPlac.Text = "Köln"
        f.txtDate.Text = "1800-1900"
        f.cmdLoeTag.PerformClick()
        Assert.True(f.rdbIndi.Checked AndAlso f.chkVorf.Checked AndAlso Not f.chkNachk.Checked)
        Assert.Equal("", f.txtPlac.Text & f.txtGov.Text & f.txtDate.Text & f.txtIndi.Text)

        CType(f.tabHead.Parent, TabControl).SelectedTab = f.tabHead
        f.rdbLngEn.Checked = True
        Assert.Equal("-en", f.lblLngOsm.Text)
        Assert.True(f.txtTextGomEn.Visible AndAlso Not f.txtTextGomDe.Visible)
        Assert.Equal("Persons found in this location", f.txtTextGomEn.Lines(6))

        f.cmbDb.SelectedIndex = 2
        Assert.Equal("URL der TNG-Installation|TNG-Baum|TNG DB", f.lblLink.Text & "|" & f.lblStbKenn.Text & "|" & f.lblDbSelect1.Text)
        Assert.Equal("Place in online family tree", f.txtTextGomEn.Lines(7))
        CType(f.tabBase.Parent, TabControl).SelectedTab = f.tabBase
        Assert.True(f.txtLinkUrl.Visible AndAlso Not f.txtLinkOfb.Visible)

        f.cmdNeu.PerformClick()
        Assert.Equal("", f.txtGedDatei.Text)
        Assert.Equal(0, f.cmbDb.SelectedIndex)
        Assert.Equal("Lade eine ged-Datei + wähle Definitionen", Status(f))
    End Sub

    ' Job 3, link test: the address built from the database set-up goes to the browser and the answer is kept. Without a
    ' browser the error is shown; a program at the built address (database "fiche": URL + identifier) stands in for one.
    <Fact>
    Public Sub LinkTest_OpensAddressAndKeepsAnswer()
        Dim sTool As String = NewDir()
        MakeTool(sTool, "browser")
        Dim f As FrmPrepMaps = Start()
        f.cmbDb.SelectedIndex = 1
        f.chkLinkName.Checked = True
        f.txtLinkOfb.Text = "musterort"
        Dim seen As List(Of String) = Answer(Sub() f.cmdLinkTest.PerformClick(), True)
        Assert.StartsWith("Info über Ausnahmefehler / Datei Fehler|Fehlernachricht in Modul [ Browser ] bei" & vbCrLf & """Process.Start(https://ofb.genealogy.net/musterort/)"":", seen.Single)
        Assert.Equal(Color.Pink, f.txtLinkOfb.BackColor)

        f.cmbDb.SelectedIndex = 4
        f.txtLinkUrl.Text = sTool
        f.txtStbKenn.Text = "/browser/"
        seen = Answer(Sub() f.cmdLinkTest.PerformClick(), True, DialogResult.Yes)
        Assert.Equal({"Link-Test|Die Adresse" & vbCrLf & sTool & "/browser" & vbCrLf & "wurde im Browser geöffnet." & vbCrLf & "Wurde die richtige Seite angezeigt?"}, seen)
        Assert.Equal({"browser "}, Recorded(sTool, 1))
        Assert.Equal(SystemColors.Window, f.txtLinkUrl.BackColor)
        Answer(Sub() f.cmdLinkTest.PerformClick(), True, DialogResult.No)
        Assert.Equal(Color.Pink, f.txtLinkUrl.BackColor)
    End Sub

    ' Job 4: GEDCOM, log and a chosen TSV open in the editors of MapSetting.ini; a right click opens the GEDCOM in GedShow.exe
    ' of the program folder.
    <Fact>
    Public Sub EditButtons_OpenFilesInEditors()
        Dim sTool As String = NewDir()
        WriteLines(Path.Combine(sIni, "MapSetting.ini"), {MakeTool(sTool, "ged.sh") & ";;" & MakeTool(sTool, "log.sh") & ";10;"})
        WriteLines(sGed, GedLines)
        Dim sLog As String = WriteLines(Path.Combine(sDir, "tree_pm.log"), {"log"})
        Dim sTsv As String = WriteLines(Path.Combine(sDir, "tree_pmov-de.tsv"), {"tsv"})
        Dim f As FrmPrepMaps = StartWith(Mmsd("a.mmsd"))

        f.cmdEditGed.PerformClick()
        f.cmdEditLog.PerformClick()
        PickFile(f.fileLade, sTsv, Sub() f.cmdEditTsv.PerformClick())
        Assert.Equal({"ged.sh " & sGed, "log.sh " & sLog, "log.sh " & sTsv}, Recorded(sTool, 3).OrderBy(Function(s) s))

        Dim sShow As String = Path.Combine(sApp, "GedShow.exe")
        If Not File.Exists(sShow) Then
            File.WriteAllText(sShow, "#!/bin/sh" & vbLf & "sleep 20" & vbLf)
            Process.Start("chmod", "+x """ & sShow & """").WaitForExit()
            lMade.Add(sShow)
        End If
        RaiseOn(f.cmdEditGed, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal({sGed}, Kid("GedShow.exe").Skip(1))
    End Sub

    ' Rule: places without their own coordinates take them (and the GOV id) from the place records, from one kind only:
    ' _LOC (by the xref under the PLAC), else _PLAC, else _PLAC_DEFN (by the place name, read in the file's own encoding).
    <Theory>
    <InlineData("LOC", "3 _LOC @L1@|0 @L1@ _LOC|1 NAME Köln|1 _GOV KOELNJO30FW|1 MAP|2 LATI N50.9375|2 LONG E6.9603")>
    <InlineData("PLAC", "0 _PLAC Köln|1 MAP|2 LATI N50.9375|2 LONG E6.9603|1 _GOV KOELNJO30FW")>
    <InlineData("ANSI", "0 _PLAC Köln|1 MAP|2 LATI N50.9375|2 LONG E6.9603|1 _GOV KOELNJO30FW")>
    <InlineData("PLAC_DEFN", "0 _PLAC_DEFN|1 PLAC Köln|2 MAP|3 LATI N50.9375|3 LONG E6.9603|2 _GOV KOELNJO30FW")>
    Public Sub PlaceRecords_GiveCoordinates(sKind As String, sRecords As String)
        Dim l As New List(Of String) From {"0 HEAD", "1 CHAR " & If(sKind = "ANSI", "ANSI", "UTF-8"),
            "0 @I1@ INDI", "1 NAME Hans /Müller/", "1 BIRT", "2 DATE 1850", "2 PLAC Köln"}
        Dim sRec() As String = sRecords.Split("|"c)
        If sKind = "LOC" Then l.Add(sRec(0))
        l.AddRange(sRec.Skip(If(sKind = "LOC", 1, 0)))
        l.Add("0 TRLR")
        WriteLines(sGed, l, If(sKind = "ANSI", Encoding.GetEncoding(1252), Nothing))

        RunStart("SuchTxt=@I1@¤¤¤")

        Assert.Equal({"°North and °East|Köln|50.9375|6.9603|" & GovOsmDe & "|""Müller, 1850, 1x ""|1||"}, Tsv("ov-de").Skip(1).ToArray)
    End Sub

    ' Rule: a latitude beyond 90° is no map position, also while the LATI/LONG error log (LogOpt, second digit) is off.
    <Fact>
    Public Sub Coordinates_OutOfRangeLatitudeIsNoPosition()
        WriteLines(sGed, GedLines.Select(Function(s) If(s = "4 LATI N50.7753", "4 LATI N95.7753", s)))
        RunStart()
        Assert.DoesNotContain(Tsv("ov-de"), Function(s) s.Contains("95.7753"))
    End Sub

    ' Rule: no map file without people to map: a group with nobody born there in those years stops after the search;
    ' a start person without coordinates (and no mapped ancestors) gets no ancestor files, but the descendant pass runs.
    <Fact>
    Public Sub Selection_WithoutMappablePeople_WritesNoFiles()
        WriteLines(sGed, GedLines)
        Dim f As FrmPrepMaps = RunStart("SuchOpt=0110", "SuchTxt=¤¤Köln¤1900-1950")
        Assert.Equal("Keine Person zu den Suchkriterien gefunden", Status(f))
        f.Close()

        f = RunStart("SuchTxt=@I4@¤¤¤")
        Assert.Empty(TsvFiles())
        Assert.Contains("Auswahl mit Vorfahren: 0 Personen mit Ort und Datum", File.ReadAllText(Path.Combine(sDir, "tree_pm.log")))
        f.Close()

        WriteLines(sGed, GedLines.Take(GedLines.Length - 1).Concat({"0 @F2@ FAM", "1 HUSB @I4@", "1 CHIL @I3@", "0 TRLR"}))
        f = RunStart("SuchOpt=1011", "SuchTxt=@I4@¤¤¤")
        Assert.Equal({"tree_pmon-de.tsv"}, TsvFiles())
        Assert.Equal({RowAachen}, Tsv("on-de").Skip(1).ToArray)
        Assert.StartsWith("Karten-Dateien erstellt - 1 -", Status(f))
    End Sub

    ' Rule: the links per database type (cmbDb): surnames link to the person page, places with more than one event to
    ' the place page (OSM: [[address |text]]).
    <Theory>
    <InlineData("1¤¤¤", "[[https://ofb.genealogy.net/famreport.php?ofb=musterort&ID=I1|Müller]], ab 1850, 1x ", "")>
    <InlineData("2¤baum¤https://tng.example.org¤", "[[https://tng.example.org/pedigree.php?tree=baum&personID=I1|Müller]], 1850-1910, 1x ",
                "[[https://tng.example.org/placesearch.php?tree=baum&psearch=Bonn |● Personen mit Ereignissen an diesem Ort ]]")>
    <InlineData("3¤baum¤https://wt.example.org/¤", "[[https://wt.example.org/individual.php?ged=baum&pid=I1|Müller]], 1850-1910, 1x ",
                "[[https://wt.example.org/placelist.php?ged=baum&parent%5B%5D=Bonn |● Personen mit Ereignissen an diesem Ort ]]")>
    <InlineData("4¤/fiche.php/¤https://f.example.org¤", "[[https://f.example.org/fiche.php?&type=fiche&i=1|Müller]], 1850-1910, 1x ", "")>
    Public Sub Links_PerDatabaseType(sDb As String, sKoeln As String, sBonnLink As String)
        WriteLines(sGed, GedLines)
        Dim iDb As Integer = CInt(sDb.Substring(0, 1))
        RunStart("DbOpt=" & sDb, "TsvOpt=101110", "TsvTxt=musterort", "DbTested=" & "000000".Remove(iDb, 1).Insert(iDb, "1"))

        Dim l As List(Of String) = Tsv("ov-de", vbTab)
        Assert.Equal("""" & sKoeln & """", l(1).Split(CChar(vbTab))(5))
        Assert.Equal(sBonnLink, l(2).Split(CChar(vbTab))(7))
    End Sub

    ' Rule: a local OFB export (database 5): places link to the place index of the export (vo3_locn*.html), residences
    ' (RESI.PLAC with coordinates) are added as places; in the special
    ' build (maintainer name in MapSetting.ini) the OSM file gets LocKey/LocFile from _LfdNr2PlacName.tsv of the OFB folder.
    <Fact>
    Public Sub OfbExport_ResidencesAndLocKeys()
        Dim sOfb As String = NewDir()
        WriteLines(Path.Combine(sOfb, "_LfdNr2PlacName.tsv"), {"LfdNr" & vbTab & "LocKey" & vbTab & "Ort" & vbTab & "LocFile", "1" & vbTab & "K7" & vbTab & "Köln, NRW" & vbTab & "koeln"})
        WriteLines(Path.Combine(sOfb, "vo3_locn1.html"), {"<html>", "<a name=""i12""></a>Köln, NRW</td></tr>"})
        WriteLines(Path.Combine(sIni, "MapSetting.ini"), {";;;10;Max_Muster_Beispielstadt"})
        WriteLines(sGed, {"0 HEAD", "1 CHAR UTF-8", "0 @I1@ INDI", "1 NAME Hans /Müller/", "1 BIRT", "2 DATE 1850", "2 PLAC Köln, NRW", "3 MAP", "4 LATI N50.9375", "4 LONG E6.9603",
                          "1 DEAT", "2 DATE 1900", "2 PLAC Köln, NRW", "1 RESI", "2 PLAC Düren", "3 MAP", "4 LATI N50.8", "4 LONG E6.48", "1 RESI", "2 PLAC Jülich", "3 _GOV JUELICJO30", "0 TRLR"})

        RunStart("SuchTxt=@I1@¤¤¤", "DbOpt=5¤kenn¤https://ofb.example.org¤" & sOfb, "TsvOpt=101110", "OthOpt=001¤", "DbTested=000001", "SpecOpt=1")

        Assert.Equal({"Gruppe|Location|Latitude|Longitude|LinktoGOV|Surname|Persons|PLAC||LocKey|LocFile",
                      "°North and °East|Köln, NRW|50.9375|6.9603||""[[https://ofb.example.org/de/kenn/ofb3kI1.html|Müller]], 1850-1900, 1x ""|1|[[https://ofb.example.org/de/kenn/vo3_locn1.html#i12 |● Ortsverzeichnis im OFB Personenbericht ]]||K7|koeln",
                      "°North and °East|Düren|50.8|6.48|||||"}, Tsv("ov-de"))
    End Sub

End Class

''' <summary>Entry of the child process of the Close test (End there ends only the child): switches to the second recent
''' control file, changes an option, answers the question on Close with No and records it in seen.txt of the settings folder.</summary>
Public Module PrepMapsChild
    Public Sub CloseRun()
        Dim f As PrepMaps.FrmPrepMaps = PrepMaps.My.MyProject.Forms.FrmPrepMaps
        f.Show()
        Application.DoEvents()
        f.cmbMmsdDatei.SelectedIndex = 1
        f.chkVorf.Checked = True
        Dim sSeen As String = Path.Combine(Environment.GetEnvironmentVariable("XDG_CONFIG_HOME"), "seen.txt")
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If m.Modal AndAlso m.Visible AndAlso m.GetType().Name.Contains("MessageBox") Then
                        File.AppendAllText(sSeen, BoxText(m) & vbLf & "##" & vbLf)
                        m.DialogResult = DialogResult.No
                        m.Close()
                    End If
                Next
            End Sub
        t.Start()
        f.cmdClose.PerformClick()
    End Sub

    ''' <summary>Entry of the child process of the .ged-argument test: the program's window with its arguments; a start
    ''' person is chosen and Start clicked, its question answered with Yes.</summary>
    Public Sub GedArgRun()
        Dim f As PrepMaps.FrmPrepMaps = PrepMaps.My.MyProject.Forms.FrmPrepMaps
        f.Show()
        Application.DoEvents()
        f.txtIndi.Text = "@I3@"
        Answer(Sub() f.cmdStart.PerformClick(), DialogResult.Yes)
    End Sub
End Module
