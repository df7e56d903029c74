Imports System.IO
Imports Xunit
Imports Find3Gen

' 002_Find3Gen: the program as it starts (default instance of FrmFind3Gen, its Load), its jobs on small GEDCOM files
' written here, and the rules the groups rest on. The data folder is <test folder>/GedcomSerPro (XDG_CONFIG_HOME).
Public Class Find3GenTests
    Implements IDisposable

    Private ReadOnly sDir As String = NewDir()
    Private ReadOnly sIni As String = Path.Combine(sDir, "GedcomSerPro")
    Private ReadOnly sGed As String = Path.Combine(sDir, "familie.ged")
    Private ReadOnly sApp As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    Private ReadOnly iY As Integer = Now.Year
    Private ReadOnly lMade As New List(Of String)       ' files this test put into the program folder
    Private f As FrmFind3Gen

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sDir)
        Directory.CreateDirectory(sIni)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then f.Dispose()
        lMade.ForEach(Sub(s) File.Delete(s))
    End Sub

    ''' <summary>Writes Find3Gen.ini (fields after the header: ged¤PLAC¤GOV¤yearP¤yearE) unless Nothing, then shows the
    ''' default instance: its Load runs as at the program start.</summary>
    Private Function Start(Optional sIniFields As String = Nothing) As FrmFind3Gen
        If sIniFields IsNot Nothing Then File.WriteAllText(Path.Combine(sIni, "Find3Gen.ini"), "// ini-Datei von Find3Gen, Version 2.0.0¤" & sIniFields & vbCrLf)
        f = Find3Gen.My.MyProject.Forms.FrmFind3Gen
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A person: "id|Given /Surname/|years ago born (0: no date, -1: no BIRT)|birth place", optional further lines.</summary>
    Private Function Per(sDef As String, ParamArray sMore() As String) As String
        Dim s() As String = sDef.Split("|"c)
        Dim l As New List(Of String) From {"0 @" & s(0) & "@ INDI", "1 NAME " & s(1)}
        If s(2) <> "-1" Then l.Add("1 BIRT")
        If CInt(s(2)) > 0 Then l.Add("2 DATE 12 MAR " & (iY - CInt(s(2))))
        If s(2) <> "-1" AndAlso s.Length > 3 Then l.Add("2 PLAC " & s(3))
        l.AddRange(sMore)
        Return String.Join(vbLf, l)
    End Function

    ''' <summary>A family: "id|husband|wife|children...".</summary>
    Private Shared Function Fam(sDef As String) As String
        Dim s() As String = sDef.Split("|"c)
        Dim l As New List(Of String) From {"0 @" & s(0) & "@ FAM"}
        If s(1) <> "" Then l.Add("1 HUSB @" & s(1) & "@")
        If s(2) <> "" Then l.Add("1 WIFE @" & s(2) & "@")
        l.AddRange(s.Skip(3).Select(Function(x) "1 CHIL @" & x & "@"))
        Return String.Join(vbLf, l)
    End Function

    Private Sub WriteGed(ParamArray sRecs() As String)
        File.WriteAllText(sGed, "0 HEAD" & vbLf & "1 CHAR UTF-8" & vbLf & String.Join(vbLf, sRecs) & vbLf & "0 TRLR" & vbLf)
    End Sub

    ''' <summary>Every group: 0 (G1 G2 G4 G5; G3 dead), 1a (P1 P2), 1b (P3), 2a (K1), 2b (K2), 2c (K4), 2d (K3); F8 names a missing child;
    ''' F9 is a second family record of the couple of F5.</summary>
    Private Sub WriteGroupsGed()
        WriteGed(Per("I1|Gerd /Alt/|80|Musterdorf", "3 _GOV MUSDOFJO30AA"), Per("I2|Gisela /Alt/|78|Musterdorf"),
                 Per("I3|Hans /Bau/|82|Musterdorf", "1 DEAT Y"), Per("I4|Hanna /Bau/|79|Musterdorf"), Per("I5|Ingo /Berg/|81|Musterdorf"),
                 Per("I6|Inge /Berg/|80|Bonn", "3 _GOV BONNJO30AA"), Per("I7|Jan /Dorn/|83|Bonn"), Per("I8|Jutta /Dorn/|80|Bonn"),
                 Per("I9|Paul /Alt/|50|Berlin"), Per("I10|Petra /Bau/|49|Berlin"), Per("I11|Pia /Berg/|48|Bonn"), Per("I12|Peter /Dorn/|47|Bonn"),
                 Per("I13|Karl /Alt/|20|Köln"), Per("I14|Klara /Alt/|19|Köln"), Per("I15|Kai /Dorn/|18|Köln"), Per("I16|Kim /Dorn/|17|Köln"),
                 Fam("F1|I1|I2|I9"), Fam("F2|I3|I4|I10"), Fam("F3|I5|I6|I11"), Fam("F4|I7|I8|I12"),
                 Fam("F5|I9|I10|I13"), Fam("F6|I9|I11|I14"), Fam("F7|I12|I11|I15"), Fam("F8|I12|I10|I16|I99"), Fam("F9|I9|I10"))
    End Sub

    ''' <summary>Grandparent Adam reached through both parents; persons without birth data; old births for the year limits.</summary>
    Private Sub WriteRulesGed()
        WriteGed(Per("I1|Adam /Kern/|80|Musterdorf"), Per("I2|Berta /Kern/|78|Bonn"), Per("I3|Clara /Lang/|79|Bonn"),
                 Per("I4|Dirk /Kern/|50|Berlin"), Per("I5|Eva /Kern/|48|Berlin"), Per("I6|Finn /Kern/|20|Köln"),
                 Per("I7|Gustav /Ort/|-1"), Per("I8|Hugo /Ort/|60|Musterdorf", "1 DEAT Y"), Per("I9|Ida /Ort/|0|Musterdorf"),
                 Per("I10|Jens /Leer/|0|Musterdorf"), Per("I20|Otto /Alt/|110|Musterdorf"), Per("I21|Rita /Alt/|-1"), Per("I22|Sepp /Alt/|130|Musterdorf"),
                 Fam("F1|I1|I2|I4"), Fam("F2|I1|I3|I5"), Fam("F3|I4|I5|I6"), Fam("F4|I8||I7|I9"), Fam("F9|I22||I21"))
    End Sub

    ''' <summary>Clicks Start, answers the base-set question; returns the texts of the boxes answered.</summary>
    Private Function Run(r As DialogResult) As List(Of String)
        Return Answer(Sub() f.cmdStart.PerformClick(), r)
    End Function

    Private Function Out(sExt As String) As String()
        Return File.ReadAllLines(Path.Combine(sDir, "familie_f3g." & sExt))
    End Function

    ''' <summary>tsv rows as "id group".</summary>
    Private Function Groups() As String()
        Return Out("tsv").Skip(1).Select(Function(x) x.Split(ControlChars.Tab)(0) & " " & x.Split(ControlChars.Tab)(4)).OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub Analysis_ForPlac_WritesTxtTsvLogWithAllGroups()
        WriteGroupsGed()
        Start(sGed & "¤Musterdorf¤¤100¤125")
        Dim seen As List(Of String) = Run(DialogResult.Yes)

        Assert.Equal(1, seen.Count)
        Assert.StartsWith("Sicherheitsabfrage|4 Personen als Basismenge gefunden.", seen(0))
        Assert.Equal("  Erstellung abgeschlossen - Fehler: 0 Datum + 1 Personen nicht gefunden", f.tssLabel.Text)
        Assert.Equal({"I1 0", "I10 1a", "I11 1b", "I13 2a", "I14 2b", "I15 2d", "I16 2c", "I2 0", "I4 0", "I5 0", "I9 1a"}, Groups())
        Dim sTsv() As String = Out("tsv")
        Assert.Equal("IndiId" & vbTab & "Name" & vbTab & "Geb-Dat" & vbTab & "Geb-Ort" & vbTab & "Gruppe" & vbTab & "Eltern" & vbTab & "Partner", sTsv(0))
        Assert.Contains("I9" & vbTab & "Alt, Paul" & vbTab & "12.03." & (iY - 50) & vbTab & "Berlin" & vbTab & "1a" & vbTab & "Alt, Gerd; Alt, Gisela" & vbTab & "Bau, Petra; Berg, Pia", sTsv)
        Assert.Contains("I14" & vbTab & "Alt, Klara" & vbTab & "12.03." & (iY - 19) & vbTab & "Köln" & vbTab & "2b" & vbTab & "Alt, Paul; Berg, Pia" & vbTab, sTsv)

        Dim sTxt As String = String.Join(vbLf, Out("txt"))
        Assert.Contains("*** 4/4 Anteil Wurzeln / Share of roots in Musterdorf" & vbLf & vbLf & "  I13  Alt, Karl  12.03." & (iY - 20) & "  Köln" & vbLf, sTxt)
        Assert.Contains("**** Summe Generation 1: 3", sTxt)
        Assert.Contains("**** Summe Generation 2: 4", sTxt)
        Assert.EndsWith("Personen in Liste: 11", sTxt)
        Dim sLog As String = String.Join(vbLf, Out("log"))
        Assert.Contains(vbLf & "Folgende Personen nicht gefunden" & vbLf, sLog)
        Assert.Contains("FAM @F8@: Person @I99@ nicht gefunden", sLog)
        Assert.Contains("4 Personen lebend + geboren in ""Musterdorf""", sLog)
        Assert.Contains("Anzahl in Gruppe 0 = 4, 1a = 2, 1b = 1, 2a = 1, 2b = 1, 2c = 1, 2d = 1", sLog)
        Assert.Contains("Erstellung abgeschlossen", sLog)
    End Sub

    <Fact>
    Public Sub Analysis_ForGov_UsesItsPlac_NoStops_UnknownGovStops()
        WriteGroupsGed()
        Start(sGed & "¤¤MUSDOFJO30AA¤100¤125")
        Assert.Equal("", f.txtPlac.Text)
        Run(DialogResult.Yes)
        Assert.Equal(11, Groups().Length)
        Assert.Contains("4 Personen lebend + geboren in ""Musterdorf""", Out("log"))

        File.Delete(Path.Combine(sDir, "familie_f3g.tsv"))
        Dim seen As List(Of String) = Run(DialogResult.No)
        Assert.Equal(1, seen.Count)
        Assert.Equal(" Abbruch! Neue Definition erforderlich", f.tssLabel.Text)
        Assert.False(File.Exists(Path.Combine(sDir, "familie_f3g.tsv")))

        f.txtGov.Text = "NIRGENDS"
        Assert.Empty(Run(DialogResult.Yes))
        Assert.Equal(" Für GOV wurde kein gültiges PLAC gefunden - bitte korrigieren", f.tssLabel.Text)
    End Sub

    <Fact>
    Public Sub ChooseGedcom_ClearPlace()
        WriteGroupsGed()
        Start()
        PickFile(f.fileLade, sGed, Sub() f.cmdGedLade.PerformClick())
        Assert.Equal(sGed, f.txtGedDatei.Text)
        Assert.Equal({Path.Combine(sDir, "familie_f3g.tsv"), Path.Combine(sDir, "familie_f3g.txt")}, {f.lblTsvFile.Text, f.lblTxtFile.Text})
        Assert.True(f.cmdStart.Enabled)

        f.txtPlac.Text = "Musterdorf"
        Assert.Equal(SystemColors.Window, f.txtPlac.BackColor)
        f.cmdLoePlac.PerformClick()
        Assert.Equal({"", "", "Pink", "Pink"}, {f.txtPlac.Text, f.txtGov.Text, f.txtPlac.BackColor.Name, f.txtGov.BackColor.Name})
        Assert.Empty(Run(DialogResult.Yes))
        Assert.Equal(" Fehler in Definitionen - Korrigiere rote Felder", f.tssLabel.Text)

        Answer(Sub() f.cmdGedLade.PerformClick(), DialogResult.Cancel)
        Assert.Equal("  Aktion abgebrochen", f.tssLabel.Text)
        Assert.False(f.cmdStart.Enabled)
    End Sub

    ' A GEDCOM file right on the Desktop is refused, also after the place is typed.
    <Fact>
    Public Sub ChooseGedcom_OnTheDesktopIsRefused()
        WriteGroupsGed()
        Directory.CreateDirectory(Path.Combine(sDir, "Desktop"))
        File.Copy(sGed, Path.Combine(sDir, "Desktop", "familie.ged"))
        Start(sDir & "\Desktop\familie.ged¤¤¤100¤125")
        f.txtPlac.Text = "Musterdorf"
        Assert.Empty(Run(DialogResult.Yes))
        Assert.Equal("Pink", f.txtGedDatei.BackColor.Name)
    End Sub

    <Fact>
    Public Sub Settings_LoadedAtStart_SavedAsCloseSavesThem()
        WriteGroupsGed()
        Start(sGed & "¤Musterdorf¤¤90¤140")
        Assert.Equal({"Map Dienste - Find3Gen  -  Freeware", "Version:   2.0.0"}, {f.Text, f.lblVersion.Text})
        Assert.StartsWith("Gruppe 1: 1. Nachkommengeneration", f.lblExpl4.Text)        ' from the form's resources
        Assert.Equal({sGed, "Musterdorf", "", "90", "140"}, {f.txtGedDatei.Text, f.txtPlac.Text, f.txtGov.Text, f.nudPersYrP.Value.ToString, f.nudPersYrE.Value.ToString})
        Assert.Equal(Path.Combine(sDir, "familie_f3g.txt"), f.lblTxtFile.Text)

        f.txtGov.Text = "MUSDOFJO30AA"
        f.nudPersYrP.Value = 110
        ' cmdClose saves by WriteIniFile, then ends the process (End), which a test cannot run in-process.
        GetType(FrmFind3Gen).GetMethod("WriteIniFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
        Assert.Equal("// ini-Datei von Find3Gen, Version 2.0.0¤" & sGed & "¤¤MUSDOFJO30AA¤110¤140", File.ReadAllLines(Path.Combine(sIni, "Find3Gen.ini"))(0))
        f.Dispose()
        Start()
        Assert.Equal({"", "MUSDOFJO30AA", "110"}, {f.txtPlac.Text, f.txtGov.Text, f.nudPersYrP.Value.ToString})
    End Sub

    <Fact>
    Public Sub Edit_OpensFilesInEditors_RightClickInGedShow_Help()
        WriteGroupsGed()
        File.WriteAllText(Path.Combine(sIni, "MapSetting.ini"), MakeTool(sDir, "ged-ed") & ";;" & MakeTool(sDir, "log-ed") & ";;" & vbCrLf)
        For Each s As String In {"tsv", "txt", "log"}
            File.WriteAllText(Path.Combine(sDir, "familie_f3g." & s), s)
        Next
        Start(sGed & "¤Musterdorf¤¤100¤125")

        f.cmdEditGed.PerformClick()
        Recorded(sDir, 1)
        f.cmdEditTsv.PerformClick()
        Recorded(sDir, 2)
        f.cmdEditTxt.PerformClick()
        Recorded(sDir, 3)
        f.cmdEditLog.PerformClick()
        Assert.Equal({"ged-ed " & sGed, "log-ed " & sDir & "/familie_f3g.tsv", "log-ed " & sDir & "/familie_f3g.txt", "log-ed " & sDir & "/familie_f3g.log"}, Recorded(sDir, 4))

        If Not File.Exists(Path.Combine(sApp, "GedShow.exe")) Then       ' stand-in: a copy of this program
            File.Copy(Path.Combine(sApp, "Find3Gen.exe"), Path.Combine(sApp, "GedShow.exe"))
            lMade.Add(Path.Combine(sApp, "GedShow.exe"))
        End If
        RaiseOn(f.cmdEditGed, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal({sApp & "/GedShow.exe", sGed}, Kid("GedShow.exe"))

        ' Help: no Find3Gen.pdf -> red status; with one, it is opened through the system (stand-in: an executable pdf)
        f.cmdHilfe.PerformClick()
        Assert.EndsWith("Find3Gen.pdf nicht gefunden", f.tssLabel.Text)
        Assert.Equal(Color.Red, f.tssLabel.ForeColor)
        MakeTool(sIni, "Find3Gen.pdf", sDir)
        f.cmdHilfe.PerformClick()
        Assert.Equal("Find3Gen.pdf ", Recorded(sDir, 5)(4))
    End Sub

    <Fact>
    Public Sub Rules_GrandparentCountedOnce_PersonsWithoutBirthData()
        WriteRulesGed()
        Start(sGed & "¤Musterdorf¤¤100¤125")
        Run(DialogResult.Yes)

        ' Finn: grandparents Adam (twice, through both parents), Berta, Clara -> 1 of 4 (2d), not 2 of 4.
        ' Gustav (no BIRT) and Ida (no date): their father Hugo (dead) was born after the 2nd limit -> living.
        ' Jens (no date, no parents): nothing shows him living. Hugo: dead. Otto, Sepp: born before the limit.
        Assert.Equal({"I1 0", "I4 1b", "I5 1b", "I6 2d", "I7 1b", "I9 0"}, Groups())
        Assert.Contains("I9" & vbTab & "Ort, Ida" & vbTab & vbTab & "Musterdorf" & vbTab & "0" & vbTab & "Ort, Hugo" & vbTab, Out("tsv"))
        Assert.Contains("2 Personen lebend + geboren in ""Musterdorf""", Out("log"))
    End Sub

    <Fact>
    Public Sub YearLimits_FromTheFields_DecideWhoIsLiving()
        WriteRulesGed()
        Start(sGed & "¤Musterdorf¤¤100¤125")
        f.nudPersYrP.Value = 120
        f.nudPersYrE.Value = 140
        Run(DialogResult.Yes)

        ' Otto (born 110 years ago) is now inside the limit; Rita (no BIRT) through her father Sepp (130 years ago).
        Assert.Equal({"I1 0", "I20 0", "I21 1b", "I4 1b", "I5 1b", "I6 2d", "I7 1b", "I9 0"}, Groups())
        Dim sDay As String = "." & Now.Month.ToString("00") & "." & Now.Day.ToString("00")
        Assert.Contains("  2. Kein DEAT/BURI, aber BIRT vor " & (iY - 120) & sDay, Out("log"))
        Assert.Contains("  3. Kein BIRT/CHR/DEAT/BURI, aber Elter BIRT vor " & (iY - 140) & sDay, Out("log"))
    End Sub

End Class
