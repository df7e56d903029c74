Imports System.IO
Imports Xunit
Imports Form1 = GedShow.frmGedShow

Namespace GedShow003
    ' GedShow: each job through the main form's default instance as the program starts it (trial message answered);
    ' the test writes a small GEDCOM and GedShow.ini (the last file) into a fresh config folder.
    <Collection("GedShow")>
    Public Class GedShowTests
        Implements IDisposable

        ''' <summary>
        ''' Every path of a test is built on sDir, so the GEDCOM, the config folder and the list
        ''' files that cmdFile writes beside the GEDCOM (Job8) share one root per test instance.
        ''' </summary>
        Private ReadOnly sDir As String = NewDir()
        ''' <summary>
        ''' Read before the constructor changes the variable, so that Dispose can put back the value
        ''' the process had.
        ''' </summary>
        Private ReadOnly sCfgOld As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Private ReadOnly sGed As String = Path.Combine(sDir, "baum.ged")
        ''' <summary>
        ''' The tests write GedShow.ini and MapSetting.ini here. Job9 shows the program looking for
        ''' its ini and help file under cfg\GedMapPro, below the XDG_CONFIG_HOME set in New.
        ''' </summary>
        Private ReadOnly sIniDir As String = Path.Combine(sDir, "cfg", "GedMapPro")
        ''' <summary>
        ''' Receives the window texts that StartGedShow answered; only Job1 inspects them.
        ''' </summary>
        Private seen As List(Of String)

        ''' <summary>
        ''' xUnit builds a new instance for each Fact, so this constructor and Dispose wrap every
        ''' single test.
        ''' </summary>
        Public Sub New()
            ' Set before the main form is first reached, so the program reads and writes its ini
            ' inside this test's folder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(sDir, "cfg"))
            ' File.WriteAllText in Open does not create missing folders, so the ini folder must
            ' exist first.
            Directory.CreateDirectory(sIniDir)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' ToList takes a copy, because closing forms changes Application.OpenForms while it is
            ' being walked.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                ' Closing the main form disposes the default instance. The next StartGedShow then
                ' gets a new one that reads its settings again, which Job10 depends on.
                If TypeOf f Is GedShow.frmShowRec OrElse TypeOf f Is Form1 Then f.Close()
            Next
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sCfgOld)
        End Sub

        ''' <summary>GedShow.ini names the GEDCOM as the last file (flags NameAdd, TimeAdd, Trim, Color, TimeDate); start, then Start.</summary>
        Private Function Open(Optional sFlags As String = "11110", Optional boWriteGed As Boolean = True) As Form1
            ' Pass False to keep a GEDCOM the test wrote itself, such as the broken files or the
            ' back-dated one in Job9.
            If boWriteGed Then WriteGed(sGed)
            ' The ini is a header, then the GEDCOM path as last file, then the flag characters,
            ' all separated by ¤. With the default "11110" the first four flags are on and
            ' TimeDate is off.
            File.WriteAllText(Path.Combine(sIniDir, "GedShow.ini"), "// ini-Datei von GedShow, Version 2.0.1¤" & sGed & "¤" & sFlags)
            Dim f As Form1 = StartGedShow(seen)
            ' Loads the file named in the ini; the callers assert on the lists and labels right
            ' after this returns.
            f.cmdStart.PerformClick()
            Return f
        End Function

        ''' <summary>
        ''' Compares the displayed text of each item, whatever type the ListBox holds.
        ''' </summary>
        Private Shared Function Rows(l As ListBox) As List(Of String)
            Return l.Items.Cast(Of Object)().Select(Function(o) o.ToString).ToList()
        End Function

        Private Shared Function Status(f As Form1) As String
            Return f.tssLabel.Text.Trim
        End Function

        ''' <summary>
        ''' Picks the newest window when one title is open twice. Enumerable.Last throws if no
        ''' window has that title, so a missing window fails the test.
        ''' </summary>
        Private Shared Function Win(sTitle As String) As GedShow.frmShowRec
            Return RecWindows().Last(Function(w) w.Text = sTitle)
        End Function

        <Fact>
        Public Sub Job1_StartRunsOnTrialWithMessageAndTitle()
            ' No GedShow.ini is written here, so the program starts with no last file.
            Dim f As Form1 = StartGedShow(seen)
            ' Exactly one window was answered, the trial message.
            Assert.Single(seen)
            Assert.StartsWith("Programm Nachricht|Kein gültiger Lizenzschlüssel für dieses Programm gefunden.", seen(0))
            Assert.True(f.Visible)
            Assert.Equal("Util - GedShow  -  Lizenz fehlt", f.Text)
            Assert.Equal("Anzeigen Datensätze der ged-Datei", f.lblTitel.Text)
            Assert.Equal("Version: 2.0.1", f.lblVersion.Text)
            Assert.Equal("Lade eine ged-Datei + wähle Definitionen", Status(f))
            Assert.True(f.cmdInfo.Visible)
            Assert.False(f.cmdStart.Enabled)
            ' With nothing loaded, HEAD opens no record window.
            f.cmdHead.PerformClick()
            Assert.Empty(RecWindows())
        End Sub

        <Fact>
        Public Sub Job2_LoadCountsRecordsAndListsPersons()
            Dim f As Form1 = Open()
            ' The line count is read from the file rather than fixed. WriteGed gives 188 lines: 22
            ' for the header and I1–I3, 111 for I4–I40, 41 for the family with its 38 CHIL lines,
            ' and 14 for the rest.
            Assert.Equal("Datei: " & File.ReadAllLines(sGed).Length & " Zeilen, Datensätze: 40 INDI, 1 FAM, 1 NOTE/SNOTE, 1 SOUR, 1 OBJE, 1 _LOC, 1 REPO", f.lblRec.Text)
            Dim r As List(Of String) = Rows(f.lstRec)
            Assert.Equal(40, r.Count)
            ' Years come from BIRT and DEAT. I3 has no NAME and shows only "(-)".
            Assert.Equal("@I1@ INDI   [Johann /Meier/ (1850-1901)]", r(0))
            Assert.Equal("@I2@ INDI   [Anna /Schulz/ (1855-)]", r(1))
            Assert.Equal("@I3@ INDI   [(-)]", r(2))
            ' The id column is padded to the longest id: with @I40@ in the list, @I1@ gets three
            ' blanks. In Load_ with only @I1@ it gets two.
            Assert.Equal("@I40@ INDI  [Kind40 /Meier/ (-)]", r(39))
            Assert.Equal("INDI sortiert nach Standard", Status(f))
            ' The button of the list on show is disabled.
            Assert.False(f.cmdIndi.Enabled)
            Assert.True(f.cmdFam.Enabled AndAlso f.cmdRepo.Enabled AndAlso f.cmdFile.Enabled)
        End Sub

        <Fact>
        Public Sub Job3_SwitchListTypesAndShowHead()
            Dim f As Form1 = Open()
            ' Each button maps to the first row its list should show. cmdIndi comes last so the
            ' persons list is restored.
            Dim lists As New Dictionary(Of Button, String) From {
                {f.cmdFam, "@F1@ FAM  H:@I1@  [Johann /Meier/ (1850-1901)]  W:@I2@  [Anna /Schulz/ (1855-)]"},
                {f.cmdNote, "@N1@ NOTE  [Erste Notiz zweite Zeile]"}, {f.cmdSour, "@S1@ SOUR  [Pfarramt Kirchenbuch Neustadt]"},
                {f.cmdObje, "@O1@ OBJE  [bild.jpg]"}, {f.cmdLoc, "@L1@ _LOC  [Neustadt]"}, {f.cmdRepo, "@R1@ REPO  [Archiv Neustadt]"},
                {f.cmdIndi, "@I1@ INDI   [Johann /Meier/ (1850-1901)]"}}
            For Each kv In lists
                kv.Key.PerformClick()
                ' The NOTE row joins the CONT line with a blank; the SOUR row puts AUTH before
                ' TITL.
                Assert.Equal(kv.Value, Rows(f.lstRec)(0))
                ' The button just used turns disabled, so each click truly switches the list.
                Assert.False(kv.Key.Enabled)
            Next
            f.cmdHead.PerformClick()
            ' The HEAD window lists the HEAD record's lines unchanged.
            Assert.Equal({"0 HEAD", "1 SOUR Test", "1 GEDC", "2 VERS 5.5.1", "1 CHAR UTF-8"}, Rows(Win("HEAD - Datensatz").lstShow))
        End Sub

        <Fact>
        Public Sub Job4_SortToggleAndFamilyCycle()
            Dim f As Form1 = Open()
            f.cmdSort.PerformClick()
            Dim r As List(Of String) = Rows(f.lstRec)
            ' surname, then given name; the person without NAME sorts first
            Assert.StartsWith("@I3@ ", r(0))
            Assert.StartsWith("@I1@ ", r(1))
            ' Given names compare as text: all children and Johann are Meier, Johann precedes
            ' Kind, and "Kind10" precedes "Kind4".
            Assert.StartsWith("@I10@ ", r(2))
            Assert.StartsWith("@I2@ ", r(39))
            Assert.Equal("INDI sortiert nach Nach/Vornamen", Status(f))
            f.cmdSort.PerformClick()
            Assert.StartsWith("@I1@ ", Rows(f.lstRec)(0))
            Assert.Equal("INDI sortiert nach Standard", Status(f))
            f.cmdFam.PerformClick()
            ' For families the sort cycles through three states and the third click returns to
            ' Standard. With one family, row 0 stays @F1@.
            For Each s As String In {"HUSB", "WIFE", "Standard"}
                f.cmdSort.PerformClick()
                Assert.Equal("FAM sortiert nach " & s, Status(f))
                Assert.StartsWith("@F1@ FAM", Rows(f.lstRec)(0))
            Next
        End Sub

        <Fact>
        Public Sub Job5_SearchPersonFamilyAndText()
            Dim f As Form1 = Open()
            Dim titles As New List(Of String)
            ' The arguments are surname, given name, second surname and free text. Modal passes
            ' the single dialog that opens to the handler, which fills it and runs its own search.
            Dim Search = Sub(sNach As String, sVor As String, sNach2 As String, sText As String)
                             Modal(Sub() f.cmdSuch.PerformClick(),
                                   Sub(d)
                                       Dim p As GedShow.frmProbSuch = DirectCast(d, GedShow.frmProbSuch)
                                       ' Records which dialog the main form chose for the list
                                       ' type on show.
                                       titles.Add(p.Text)
                                       p.txtNachName.Text = sNach : p.txtVorName.Text = sVor : p.txtNachName2.Text = sNach2 : p.txtSuch.Text = sText
                                       p.cmdSuch.PerformClick()
                                   End Sub)
                         End Sub
            ' Matching ignores case: "schulz" finds Schulz.
            Search("schulz", "", "", "")
            Assert.Equal({"@I2@ INDI   [Anna /Schulz/ (1855-)]"}, Rows(f.lstRec))
            Assert.Equal("1 INDI gefunden -  sortiert nach Nach/Vornamen", Status(f))
            ' Kind10 to Kind19 are the ten given names that match.
            Search("", "kind1#", "", "")
            Assert.Equal(10, f.lstRec.Items.Count)
            Search("xyz", "", "", "")
            Assert.Equal("Keine Person gefunden", Status(f))
            ' A search without hits keeps the ten rows found before.
            Assert.Equal(10, f.lstRec.Items.Count)
            Search("s", "", "", "")
            ' A one-letter surname is rejected.
            Assert.Equal("Kein gültiger Suchtext", Status(f))
            f.cmdFam.PerformClick()
            ' The family is found through the wife's surname, and the status reports sorting by
            ' WIFE.
            Search("", "", "schul*", "")
            Assert.Equal("1 FAM gefunden -  sortiert nach WIFE", Status(f))
            f.cmdNote.PerformClick()
            ' Note search also covers the CONT line.
            Search("", "", "", "zweite")
            Assert.Equal({"@N1@ NOTE  [Erste Notiz zweite Zeile]"}, Rows(f.lstRec))
            Assert.Equal({"Personensuche", "Personensuche", "Personensuche", "Personensuche", "Partnerschaftssuche", "Notizensuche"}, titles)
        End Sub

        <Fact>
        Public Sub Job6_GoToId()
            Dim f As Form1 = Open()
            Assert.True(f.cmdGo.Enabled)
            Dim GoTo1 = Sub(sId As String)
                            Modal(Sub() f.cmdGo.PerformClick(),
                                  Sub(d)
                                      Dim g As GedShow.frmGoToId = DirectCast(d, GedShow.frmGoToId)
                                      Assert.Equal("Gehe zu Id-Nr.", g.Text)
                                      g.txtId.Text = sId
                                      ' Enter in txtId starts the jump; no button is clicked.
                                      RaiseOn(g.txtId, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                  End Sub)
                        End Sub
            GoTo1("I10")
            ' The id is accepted with or without @. @I10@ stands at index 9 of the Standard order,
            ' and @I5@ at index 4.
            Assert.Equal(9, f.lstRec.TopIndex)
            GoTo1("@I5@")
            Assert.Equal(4, f.lstRec.TopIndex)
            GoTo1("X99")
            ' An unknown id leaves the list scrolled to the top.
            Assert.Equal(0, f.lstRec.TopIndex)
            GoTo1("")
            Assert.Equal("Kein gültiger Suchtext", Status(f))
        End Sub

        <Fact>
        Public Sub Job7_RecordAndReferenceWindowsChained()
            Dim f As Form1 = Open()
            DoubleClick(f.lstRec, 0)
            Dim w As GedShow.frmShowRec = Win("@I1@ - Datensatz")
            Dim r As List(Of String) = Rows(w.lstShow)
            ' The width follows nupRec: 500 here, 650 in Job10.
            Assert.Equal(500, w.Width)
            Assert.Equal("0 @I1@ INDI", r(0))
            ' Row 6 is the FAMS line, with the partner, as seen from I1, appended.
            Assert.Equal("1 FAMS @F1@  [Anna /Schulz/ (1855-)]", r(6))
            Assert.Equal("8 Zeilen", w.lblLines.Text)
            ' Lists the records that point to @I1@; only F1 does, through HUSB.
            RightClick(f.lstRec, 0)
            Dim u As GedShow.frmShowRec = Win("@I1@ - Referenz in ...")
            Assert.Equal(400, u.Width)
            Assert.Equal({"@F1@ FAM  H:@I1@  [Johann /Meier/ (1850-1901)]  W:@I2@  [Anna /Schulz/ (1855-)]"}, Rows(u.lstShow))
            ' chained from the record window through the main form's default instance
            DoubleClick(w.lstShow, 6)
            ' F1 has 42 lines: the 0 FAM line, HUSB, WIFE, 38 CHIL and OBJE.
            Assert.Equal(42, Win("@F1@ - Datensatz").lstShow.Items.Count)
            ' Row 7 is "1 NOTE @N1@". The reference window is for the id on that line, not for I1.
            RightClick(w.lstShow, 7)
            Assert.Equal({"@I1@ INDI  [Johann /Meier/ (1850-1901)]"}, Rows(Win("@N1@ - Referenz in ...").lstShow))
        End Sub

        <Fact>
        Public Sub Job8_SaveListToFileAndCopy()
            Dim f As Form1 = Open()
            f.cmdFile.PerformClick()
            ' The name is built from the GEDCOM's base name and the list type, in the GEDCOM's
            ' folder.
            Dim sOut As String = Path.Combine(sDir, "baum_show_indi.txt")
            Assert.Equal("Datei """ & sOut & """ geschrieben", Status(f))
            Dim l() As String = File.ReadAllLines(sOut)
            Assert.StartsWith("Erstellt am ", l(0))
            Assert.StartsWith("INDI Datensätze der Datei """ & sGed & """ vom ", l(1))
            ' Two header lines and one more line come before the 40 rows, which are followed by an
            ' empty line and "#####".
            Assert.Equal(Rows(f.lstRec), l.Skip(3).Take(40))
            Assert.Equal({"", "#####"}, l.Skip(43))
            f.cmdNote.PerformClick()
            f.cmdFile.PerformClick()
            Assert.Equal("@N1@ NOTE  [Erste Notiz zweite Zeile]", File.ReadAllLines(Path.Combine(sDir, "baum_show_note.txt"))(3))
            f.cmdCopy.PerformClick()
            Assert.Equal("@N1@ NOTE  [Erste Notiz zweite Zeile]", Clipboard.GetText().Trim)
            Assert.Equal("1 Zeilen in Zwischenablage kopiert", Status(f))
            DoubleClick(f.lstRec, 0)
            Dim w As GedShow.frmShowRec = Win("@N1@ - Datensatz")
            w.cmdCopy.PerformClick()
            ' The record window reports the count in its own label, not in the main status.
            Assert.Equal("2 Zeilen in Zwischenablage kopiert", w.lblLines.Text)
            ' Splitting on both CR and LF with empty entries removed accepts either line ending.
            Assert.Equal({"0 @N1@ NOTE Erste Notiz", "1 CONT zweite Zeile"}, Clipboard.GetText().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        End Sub

        <Fact>
        Public Sub Job9_EditorHelpAndInfo()
            ' the editor configured for the suite (MapSetting.ini); touch stands in for a text editor
            File.WriteAllText(Path.Combine(sIniDir, "MapSetting.ini"), "/usr/bin/touch;;;;")
            WriteGed(sGed)
            ' Back-dated so that a newer timestamp proves the editor command ran on this very
            ' file.
            File.SetLastWriteTime(sGed, New Date(2001, 1, 1))
            Dim f As Form1 = Open(boWriteGed:=False)
            f.cmdEditGed.PerformClick()
            Dim tEnd As Date = Now.AddSeconds(10)
            ' The editor runs as its own process, so the test polls for up to ten seconds.
            Do While File.GetLastWriteTime(sGed).Year = 2001 AndAlso Now < tEnd
                Threading.Thread.Sleep(100)
            Loop
            Assert.NotEqual(2001, File.GetLastWriteTime(sGed).Year)
            ' help: GedShow.pdf in the ini folder, then the program folder; there is none here
            f.cmdHilfe.PerformClick()
            ' The message names the ini folder.
            Assert.Equal(Path.Combine(sDir, "cfg") & "\GedMapPro\GedShow.pdf nicht gefunden", Status(f))
            Assert.Equal(Color.Red, f.tssLabel.ForeColor)
            ' Exactly one message box opens, and the ini path is its second part.
            Dim info As List(Of String) = Answer(Sub() f.cmdInfo.PerformClick(), DialogResult.OK)
            Assert.StartsWith("Datenordner: Speicherplatz der ini-Datei|" & Path.Combine(sDir, "cfg") & "\GedMapPro\GedShow.ini|", info.Single)
        End Sub

        <Fact>
        Public Sub Job10_OptionsSavedAndAppliedAtNextStart()
            Dim f As Form1 = Open()
            f.tabMain.SelectedTab = f.tabOptions
            f.chkTimeAdd.Checked = False
            ' One step makes the font 10, as checked below on the label and in the record window.
            f.cmdIncFont.PerformClick()
            f.nupRec.Value = 650
            f.nupUse.Value = 350
            f.tabMain.SelectedTab = f.tabColor
            f.cmbColor.SelectedItem = Color.Red
            f.cmdColBg1.PerformClick()
            f.txtColTB1.Text = "NAME DATE"
            ' cmdClose saves with WriteIniFile and then ends the program (End): the test saves the same way and closes
            GetType(Form1).GetMethod("WriteIniFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            f.Close()
            ' A fresh default instance, which reads the ini written above.
            f = StartGedShow(seen)
            Assert.False(f.chkTimeAdd.Checked)
            Assert.Equal("10", f.lblFontVal.Text)
            Assert.Equal(650D, f.nupRec.Value)
            Assert.Equal(350D, f.nupUse.Value)
            Assert.Equal("Red", f.lblBgCol1.Text)
            Assert.Equal("NAME DATE", f.txtColTB1.Text)
            f.cmdStart.PerformClick()
            ' With TimeAdd off, the years are dropped from the row.
            Assert.Equal("@I1@ INDI   [Johann /Meier/]", Rows(f.lstRec)(0))
            DoubleClick(f.lstRec, 0)
            ' The record window takes its width from nupRec and its font size from the font
            ' option.
            Assert.Equal(650, Win("@I1@ - Datensatz").Width)
            Assert.Equal(10.0F, Win("@I1@ - Datensatz").lstShow.Font.Size)
        End Sub

        <Fact>
        Public Sub Load_FileWithoutReferencesAndIndentedLines()
            ' Leading blanks before the level numbers are accepted.
            File.WriteAllLines(sGed, {"0 HEAD", "1 CHAR UTF-8", "  0 @I1@ INDI", "  1 NAME Eva /Ohne/", "0 @N1@ NOTE Nur eine Notiz", "0 TRLR"})
            Dim f As Form1 = Open(boWriteGed:=False)
            ' Here FAM is shown with 0, while the types without records are left out.
            Assert.Equal("Datei: 6 Zeilen, Datensätze: 1 INDI, 0 FAM, 1 NOTE/SNOTE", f.lblRec.Text)
            Assert.Equal({"@I1@ INDI  [Eva /Ohne/ (-)]"}, Rows(f.lstRec))
            RightClick(f.lstRec, 0)
            ' With no referring record, the status reports it and no window opens.
            Assert.Equal("Keine Daten gefunden für @I1@", Status(f))
            Assert.Empty(RecWindows())
        End Sub

        <Fact>
        Public Sub Start_RejectsBadHeadCharsetAndTooManyTags()
            File.WriteAllLines(sGed, {"HEAD", "0 TRLR"})
            Dim f As Form1 = Open(boWriteGed:=False)
            Assert.Equal("1. Zeile der ged-Datei muß mit ""0 HEAD"" beginnen", Status(f))
            ' The same form is reused: Start reads the file again on each click.
            File.WriteAllLines(sGed, {"0 HEAD", "1 CHAR XYZ", "0 @I1@ INDI", "0 TRLR"})
            f.cmdStart.PerformClick()
            Assert.Equal("Zeichensatz ist ""XYZ"". Nur ASCII, ANSEL, ANSI + UTF-8 verarbeitbar.", Status(f))
            ' Five tags are over the limit of four per field. The file still declares XYZ, yet the
            ' status reports the tag error.
            f.txtColTB1.Text = "NAME DATE PLAC SOUR NOTE"
            f.cmdStart.PerformClick()
            Assert.Equal("> 4 Tags/Feld in ""Individuelle Tagnamen"" - bitte korrigieren", Status(f))
            ' A rejected start leaves the list and the record count empty.
            Assert.Equal(0, f.lstRec.Items.Count)
            Assert.Equal("", f.lblRec.Text)
        End Sub

    End Class

End Namespace
