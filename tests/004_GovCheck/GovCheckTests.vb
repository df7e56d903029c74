Imports System.IO
Imports System.Text
Imports Xunit
Imports GovCheck

' 004_GovCheck: the main form as the program starts it (default instance of FrmGovCheck, its Load run), each job of the
' program against the GOV stand-in (stubs/StandIn.vb, stubs/places.tsv) reached through the proxy setting.
' Data folder (sIniDir) = $XDG_CONFIG_HOME\GedcomSerPro with the shipped GovTypeRef.csv; program folder = the test output folder.
Public Class GovCheckTests
    Implements IDisposable

    ''' <summary>
    ''' Each Fact runs on a new instance of the class under xUnit, so every test gets its own TSV
    ''' folder and its own data folder; the data folder ends in GedcomSerPro, and Open makes its
    ''' parent XDG_CONFIG_HOME.
    ''' </summary>
    Private ReadOnly sDir As String = NewDir()                          ' folder of the test's TSV files
    Private ReadOnly sIni As String = Path.Combine(NewDir(), "GedcomSerPro")

    ''' <summary>
    ''' Setting the My.Forms property to Nothing disposes the default instance, so the next read
    ''' builds a fresh form and its Load runs again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GovCheck.My.MyProject.Forms.FrmGovCheck = Nothing
    End Sub

    ''' <summary>Starts the stand-in, fills the data folder (optional GovCheck.ini line, editor in MapSetting.ini) and opens
    ''' the default instance of FrmGovCheck as the program does; its Load runs.</summary>
    Private Function Open(Optional sIniLine As String = Nothing, Optional sEditor As String = Nothing) As FrmGovCheck
        ' The server is made ready before the form exists, so it already answers when Load or the
        ' first click sends a query.
        StandInServer.Ensure()
        Directory.CreateDirectory(sIni)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.GetDirectoryName(sIni))
        ' Overwrite is True so that a second Open in the same test does not throw because the
        ' table is already there.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GovTypeRef.csv"), Path.Combine(sIni, "GovTypeRef.csv"), True)
        ' It is written with Encoding.Default and CRLF, the same encoding J7 uses when it reads
        ' GovCheck.ini back.
        If sIniLine IsNot Nothing Then File.WriteAllText(Path.Combine(sIni, "GovCheck.ini"), sIniLine & vbCrLf, Encoding.Default)
        ' The editor path goes after two empty semicolon-separated fields, making it the third
        ' field of the line.
        If sEditor IsNot Nothing Then File.WriteAllText(Path.Combine(sIni, "MapSetting.ini"), ";;" & sEditor & vbCrLf)
        ' This reset is needed here as well as in Dispose: without it, a second Open in one test
        ' would get back the already loaded form, and its Load would not run again.
        GovCheck.My.MyProject.Forms.FrmGovCheck = Nothing
        Dim f As FrmGovCheck = GovCheck.My.MyProject.Forms.FrmGovCheck
        ' Show runs Load, and DoEvents then handles the pending messages before the test reads or
        ' sets any control.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Function Tsv(sName As String, ParamArray sLines() As String) As String
        ' Rows end in CRLF. Callers use the value returned by WriteLines as the file's path.
        Return WriteLines(Path.Combine(sDir, sName), sLines, sEnd:=vbCrLf)
    End Function

    Private Function Lines(sFile As String) As String()
        ' Result files are read as UTF-8, so the "▶" marks and German umlauts compare as written.
        Return File.ReadAllLines(sFile, Encoding.UTF8)
    End Function

    Private Function Status(f As FrmGovCheck) As String
        ' Trim keeps leading and trailing spaces of the status label out of the comparisons.
        Return f.tssLabel.Text.Trim
    End Function

    Private Function Items(l As ListBox) As String()
        ' Each list item is reduced to its ToString text, so whole lists can be compared as string
        ' arrays.
        Return l.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    ''' <summary>Runs act; when the modal frmGovNachricht opens, notes its texts and clicks the button with the text sButton.</summary>
    Private Function AnswerNachricht(act As Action, sButton As String) As String
        Dim sSeen As String = ""
        RunWithTimer(act, Sub(t)
                              ' ToList takes a snapshot, because clicking the button closes the
                              ' form and changes OpenForms while it is being enumerated.
                              For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                  If TypeOf fm Is frmGovNachricht AndAlso fm.Visible AndAlso sSeen = "" Then
                                      ' The text is the caption followed by every control's text,
                                      ' all joined by "|", so one Contains check can look at both
                                      ' the title and the body.
                                      sSeen = fm.Text & "|" & String.Join("|", fm.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                      ' First throws when no button carries sButton; that
                                      ' exception is the only sign of a wrong button text.
                                      fm.Controls.Cast(Of Control).OfType(Of Button).First(Function(b) b.Text = sButton).PerformClick()
                                  End If
                              Next
                          End Sub)
        ' Returns "" when no frmGovNachricht became visible while act ran.
        Return sSeen
    End Function

    ' ===== Start =====

    <Fact>
    Public Sub Start_MainWindowOpensWithItsTexts()
        ' Open without arguments leaves GovCheck.ini missing, so every control keeps its default.
        Dim f As FrmGovCheck = Open()
        Assert.True(f.Visible)
        Assert.Equal("Map Dienste - GovCheck  -  Freeware", f.Text)
        Assert.Equal("Version:   2.0.0", f.lblVersion.Text)
        Assert.Equal(" Analyseverfahren + tsv Wahl ", f.tabBase.Text)
        Assert.StartsWith("GOV Kennung:", f.lblExplain1.Text)             ' from FrmGovCheck.resx
        Assert.True(f.rdbKen.Checked)                                    ' no ini: defaults, mode GOV Kennung
        Assert.True(f.cmdStart.Enabled)
        ' The status bar is still empty because no job has run yet.
        Assert.Equal("", Status(f))
    End Sub

    ' ===== Job 1: one GOV id =====

    <Fact>
    Public Sub J1_GovIdShowsNameAndCoordinates()
        ' With no ini file rdbKen is checked (see the Start test), so cmdStart runs the query for
        ' a single id.
        Dim f As FrmGovCheck = Open()
        f.txtKen.Text = "POTSDAJO62DJ"
        Click(f.cmdStart)
        ' The three labels hold the GOV name, latitude and longitude. Potsdam comes back as 52.4
        ' and 13.066667.
        Assert.Equal({"Potsdam", "52.4", "13.066667"}, {f.lblDbNameN.Text, f.lblDbLatiN.Text, f.lblDbLongN.Text})
        Assert.Equal("GOV Prüfung abgeschlossen", Status(f))
        ' A successful query switches the form to tabDef.
        Assert.Same(f.tabDef, f.TabMain.SelectedTab)

        f.chkAllNames.Checked = True                                     ' all languages, German first
        Click(f.cmdStart)
        ' Each name is followed by its language code in parentheses, and the names are joined by
        ' "; ".
        Assert.Equal("Potsdam (deu); Poczdam (pol)", f.lblDbNameN.Text)

        f.txtKen.Text = "UNBEKANNT"                                      ' unknown id: empty answer
        Click(f.cmdStart)
        ' An id GOV does not know clears all three labels instead of leaving Potsdam's values from
        ' the run before.
        Assert.Equal({"", "", ""}, {f.lblDbNameN.Text, f.lblDbLatiN.Text, f.lblDbLongN.Text})
        Assert.Equal("GOV Kennung nicht gefunden", Status(f))
    End Sub

    ' ===== Job 2: compare a TSV with GOV =====

    <Fact>
    Public Sub J2_CompareWritesResultWithMatchCodesAndLog()
        ' The rows are picked so that each match code turns up once. Berlin matches exactly and
        ' gets 0. Mitte's latitude 52.53 differs from GOV's 52.52 and gets 1. Spandau's longitude
        ' 13.3 differs from 13.2 and gets 2. Potsdam differs in both and gets 3. XXXXXXXXXXXX is
        ' unknown and gets "#". The two-column row is rejected.
        Dim sTsv As String = Tsv("abg.tsv", "GOV-Kennung" & vbTab & "Name" & vbTab & "Lati" & vbTab & "Long",
                                 "BERLINJO62PM" & vbTab & "Berlin" & vbTab & "52.516667" & vbTab & "13.4",
                                 "object_190315" & vbTab & "Mitte" & vbTab & "52.53" & vbTab & "13.405",
                                 "SPANDAJO62KN" & vbTab & "Spandau" & vbTab & "52.535" & vbTab & "13.3",
                                 "POTSDAJO62DJ" & vbTab & "Potsdam" & vbTab & "52.41" & vbTab & "13.1",
                                 "XXXXXXXXXXXX" & vbTab & "Nirgends" & vbTab & "50" & vbTab & "10.0",
                                 "nur zwei" & vbTab & "Spalten")
        Dim f As FrmGovCheck = Open()
        ' rdbAbg selects the compare job. The result goes beside the input file, named after it
        ' with "_new.tsv" added.
        f.rdbAbg.Checked = True
        f.txtTsvDateiAbg.Text = sTsv
        Click(f.cmdStart)

        ' Four columns are appended: GOV latitude, GOV longitude, GOV name and the match code. The
        ' rejected row is left out, the unknown id keeps empty GOV cells, and the input's "50" is
        ' written back as "50.0".
        Assert.Equal({"GOV-Kennung	Name	Lati	Long	Lati GOV	Long GOV	Bezeichnung GOV	Abgleichwert",
                      "BERLINJO62PM	Berlin	52.516667	13.4	52.516667	13.4	Berlin	0",
                      "object_190315	Mitte	52.53	13.405	52.52	13.405	Mitte	1",
                      "SPANDAJO62KN	Spandau	52.535	13.3	52.535	13.2	Spandau	2",
                      "POTSDAJO62DJ	Potsdam	52.41	13.1	52.4	13.066667	Potsdam	3",
                      "XXXXXXXXXXXX	Nirgends	50.0	10.0				#"}, Lines(Path.Combine(sDir, "abg_new.tsv")))
        ' The log sits beside the result, with the same base name and ".log".
        Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "abg_new.log"))
        Assert.Contains("Basis: """ & sTsv & """", sLog)
        Assert.Contains("Anzahl Datenzeilen in tsv: 6", sLog)
        Assert.Contains("     7: nur zwei" & vbTab & "Spalten", sLog)             ' rejected row
        Assert.Contains("5 Daten geprüft - Abgleich: ""0"" = 1, ""1"" = 1, ""2"" = 1, ""3"" = 1, ""#"" = 1", sLog)
        Assert.Contains("Exakter Abgleich", sLog)
        Assert.Contains("Erstellung abgeschlossen", sLog)
        Assert.StartsWith("Erstellung abgeschlossen - 5 Daten geprüft", Status(f))
        ' One row is counted in the error label for this file.
        Assert.Equal("1 fehlerhafte GOV Zeilen", f.lblGovErr.Text)
        ' Save belongs to the lists of modes 3 and 4: after a compare run it is off and the result stays
        Assert.False(f.cmdSave.Enabled)
    End Sub

    <Fact>
    Public Sub J2_LikeTrailingZeroAndCommaOptions()
        ' A single row whose GOV values are 52.516667 and 13.4: exactly compared, both coordinates
        ' differ, and only the options change the code.
        Dim sTsv As String = Tsv("opt.tsv", "GOV" & vbTab & "Name" & vbTab & "Lati" & vbTab & "Long",
                                 "BERLINJO62PM" & vbTab & "Berlin" & vbTab & "52.5166" & vbTab & "13.40")
        Dim f As FrmGovCheck = Open()
        f.rdbAbg.Checked = True
        f.txtTsvDateiAbg.Text = sTsv
        Click(f.cmdStart)                                                ' exact: both differ
        ' The same opt_new.tsv is rewritten on every Start, so index 1 is always the first data
        ' row of the latest run.
        Assert.EndsWith(vbTab & "3", Lines(Path.Combine(sDir, "opt_new.tsv"))(1))

        f.chkLaLoLike.Checked = True                                     ' "enthält": 52.516667 Like 52.5166*, 13.4 not Like 13.40*
        Click(f.cmdStart)
        ' Only the longitude still differs, which gives code 2.
        Assert.EndsWith(vbTab & "2", Lines(Path.Combine(sDir, "opt_new.tsv"))(1))

        f.chkLaLoTrim0.Checked = True                                    ' trailing zeros cut: 13.4 Like 13.4*
        f.chkKoordKomma.Checked = True                                   ' output coordinates with a comma
        Click(f.cmdStart)
        ' With both options set the code is 0. The comma option reformats the input coordinates
        ' too, "52,5166" and "13,40", and the input's trailing zero is kept in the output; it is
        ' cut only for the comparison.
        Assert.Equal("BERLINJO62PM	Berlin	52,5166	13,40	52,516667	13,4	Berlin	0", Lines(Path.Combine(sDir, "opt_new.tsv"))(1))
        Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "opt_new.log"))
        ' The log names the compare options that were active for this run.
        Assert.Contains("Vergleich auf ""enthält""", sLog)
        Assert.Contains("Streiche endende Nullen", sLog)
    End Sub

    ' ===== Job 3: places around a position =====

    <Fact>
    Public Sub J3_PosFileListsHitsMarksNearestCopiesAndSaves()
        ' Kirche A lies at Berlin, Acker B near Potsdam and Meer C far from any place. The fourth
        ' column, Quelle, is never carried into the result.
        Dim sTsv As String = Tsv("pos.tsv", "Pos Benennung" & vbTab & "Lati" & vbTab & "Long" & vbTab & "Quelle",
                                 "Kirche A" & vbTab & "52.5167" & vbTab & "13.4" & vbTab & "KB 1",
                                 "Acker B" & vbTab & "52.4" & vbTab & "13.07" & vbTab & "KB 2",
                                 "Meer C" & vbTab & "10" & vbTab & "10" & vbTab & "KB 3")
        Dim f As FrmGovCheck = Open()
        f.rdbPos.Checked = True
        ' chkTsv makes the positions come from the file instead of the latitude and longitude
        ' boxes. nudPos is the search range around each position.
        f.chkTsv.Checked = True
        f.txtTsvDateiPos.Text = sTsv
        f.nudPos.Value = 0.05D
        Click(f.cmdStart)
        ' A position search switches to the hit list tab, tabListe.
        Assert.Same(f.tabListe, f.TabMain.SelectedTab)
        Assert.Equal("tsv-Zeile 1: Kirche A, 52.5167, 13.4", f.lblTsvDat.Text)
        ' Each item reads names || type || third field || id. Both places lie within 0.05. Berlin
        ' (52.516667, 13.4) is nearer to Kirche A than Mitte, because its latitude differs by
        ' about 0.00003 and Mitte's by about 0.0033; so Berlin gets the "▶" mark and is selected.
        Assert.Equal({"▶Berlin (deu); Berlin (eng); Berlin (pol) || Stadt || Berlin || BERLINJO62PM",
                      "Mitte (deu) || Ortsteil || Berlin || object_190315"}, Items(f.lstAus))
        Assert.Equal(0, f.lstAus.SelectedIndex)

        ' cmdNext loads the next row and lists its hits, and cmdPrev goes back one row.
        Click(f.cmdNext)                                                 ' next row, then back
        Assert.Equal("tsv-Zeile 2: Acker B, 52.4, 13.07", f.lblTsvDat.Text)
        Assert.Equal({"▶Potsdam (deu); Poczdam (pol) || Stadt || Brandenburg || POTSDAJO62DJ"}, Items(f.lstAus))
        Click(f.cmdPrev)
        Assert.Equal("tsv-Zeile 1: Kirche A, 52.5167, 13.4", f.lblTsvDat.Text)

        f.chkNextLine.Checked = True                                     ' auto-next after Copy, auto-save after each row
        ' With a save count of 1, every copied row is written to the file at once.
        f.nudSaveCnt.Value = 1
        ' Copy takes the selected (nearest) hit, and chkNextLine then moves on to row 2. The
        ' auto-save has already written the header and one row.
        Click(f.cmdCopy)
        Assert.Equal("tsv-Zeile 2: Acker B, 52.4, 13.07", f.lblTsvDat.Text)
        Assert.Equal(2, Lines(Path.Combine(sDir, "pos_new.tsv")).Length)
        Click(f.cmdCopy)                                                 ' row 3 has no hits: skipped, all rows done
        Assert.Equal("Alle Zeilen der tsv-Datei verarbeitet", Status(f))
        ' Once every row is processed, the form switches to the list of new rows.
        Assert.Same(f.tabTsvList, f.TabMain.SelectedTab)
        Assert.Equal(3, Lines(Path.Combine(sDir, "pos_new-1.tsv")).Length)  ' backup of the last auto-save

        Click(f.cmdSave)                                                 ' header: only the columns a row brings
        ' The header has only the three input columns that the rows fill, plus the four GOV
        ' columns. Meer C has no row.
        Assert.Equal({"Pos Benennung	Lati	Long	GOV Kennung	Bezeichnung GOV	Latitude GOV	Longitude GOV",
                      "Kirche A	52.5167	13.4	BERLINJO62PM	Berlin (deu); Berlin (eng); Berlin (pol)	52.516667	13.4",
                      "Acker B	52.4	13.07	POTSDAJO62DJ	Potsdam (deu); Poczdam (pol)	52.4	13.066667"}, Lines(Path.Combine(sDir, "pos_new.tsv")))
        Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "pos_new.log"))
        Assert.Contains("Anzahl Zeilen in Ergebnisdatei: 2", sLog)
        ' The Replace chain makes LF and CRLF logs compare alike: "a\nb" becomes "a\r\nb", and
        ' "a\r\nb" first becomes "a\r\r\nb" and then "a\r\nb" again. Meer C's coordinates are
        ' logged as "10.0".
        Assert.Contains("*** Keine Orte gefunden in Position" & vbCrLf & "Meer C, 10.0, 10.0", sLog.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        ' A manual save empties the new list and switches Save off again.
        Assert.Equal(0, f.lstTsvN.Items.Count)
        Assert.False(f.cmdSave.Enabled)
    End Sub

    <Fact>
    Public Sub J3J4_TypedPositionAndNameAreListedCopiedAndSaved()
        ' chkTsv is left unchecked, so the typed latitude and longitude are searched.
        Dim f As FrmGovCheck = Open()
        f.rdbPos.Checked = True
        f.txtTsvDateiPos.Text = Path.Combine(sDir, "pos.tsv")             ' folder of the result list
        f.txtPosLati.Text = "52.4"
        f.txtPosLong.Text = "13.07"
        f.nudPos.Value = 0.05D
        Click(f.cmdStart)
        ' The status names how many rows are in the list.
        Assert.Equal("Prüfung GOV Positionsbereich abgeschlossen - 1 Zeilen in Liste", Status(f))
        ' The single hit is already selected, so Copy needs no selection first.
        Click(f.cmdCopy)
        Click(f.cmdSave)
        ' A typed position is saved under the fixed name GovCheck-Pos_new.tsv. Its header says
        ' "Latitude ori" and "Longitude ori", and "--" stands in the name column.
        Assert.Equal({"Pos Benennung	Latitude ori	Longitude ori	GOV Kennung	Bezeichnung GOV	Latitude GOV	Longitude GOV",
                      "--	52.4	13.07	POTSDAJO62DJ	Potsdam (deu); Poczdam (pol)	52.4	13.066667"},
                     Lines(Path.Combine(sDir, "GovCheck-Pos_new.tsv")))

        f.rdbOrt.Checked = True
        f.txtTsvDateiOrt.Text = Path.Combine(sDir, "ort.tsv")
        f.txtOrt.Text = "Neustadt, Sachsen"                              ' only the text before the comma is searched
        Click(f.cmdStart)
        Assert.Equal({"Neustadt (deu) || Dorf || Brandenburg || NEUSTAJO50QI",
                      "Neustadt (deu) || Gemeinde || Brandenburg || NEUSTAJO61XE"}, Items(f.lstAus))
        Assert.Equal(-1, f.lstAus.SelectedIndex)
        f.lstAus.SelectedIndex = 1
        Click(f.cmdCopy)
        Click(f.cmdSave)
        ' The name column keeps the whole typed text, ", Sachsen" included, while the search used
        ' only "Neustadt".
        Assert.Equal({"Ort Benennung	GOV Kennung	Bezeichnung GOV	Latitude GOV	Longitude GOV",
                      "Neustadt, Sachsen	NEUSTAJO61XE	Neustadt (deu)	51.3	13.2"}, Lines(Path.Combine(sDir, "GovCheck-Ort_new.tsv")))
    End Sub

    ' A TSV file that holds only its header lists nothing, for a position as for a place.
    <Fact>
    Public Sub J3J4_TsvFileWithOnlyItsHeaderListsNothing()
        Dim f As FrmGovCheck = Open()
        f.chkTsv.Checked = True
        f.rdbPos.Checked = True
        ' A header with no rows: Start has nothing to list. The place run that follows then finds
        ' an empty hit list too.
        f.txtTsvDateiPos.Text = Tsv("pos.tsv", "Pos Benennung" & vbTab & "Lati" & vbTab & "Long")
        Click(f.cmdStart)
        f.rdbOrt.Checked = True
        f.txtTsvDateiOrt.Text = Tsv("ort.tsv", "Ort Benennung")
        Click(f.cmdStart)
        ' Neither run leaves anything in the hit list.
        Assert.Equal(0, f.lstAus.Items.Count)
    End Sub

    <Fact>
    Public Sub J3_TypedPositionWithoutTsvFileIsSavedInTheFallbackFolder()
        Dim sCwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = sDir                              ' C:\_GovCheck\ is made here under Linux
        Try
            Dim f As FrmGovCheck = Open()
            f.rdbPos.Checked = True
            f.txtPosLati.Text = "52.4"
            f.txtPosLong.Text = "13.07"
            f.nudPos.Value = 0.05D
            Click(f.cmdStart)
            Click(f.cmdCopy)
            Click(f.cmdSave)
            Assert.Equal(2, Lines(Path.Combine(sDir, "C:", "_GovCheck", "GovCheck-Pos_new.tsv")).Length)
        Finally
            ' The working directory is restored even when an assertion fails, so later tests
            ' resolve relative paths as before.
            Environment.CurrentDirectory = sCwd
        End Try
    End Sub

    <Fact>
    Public Sub J3J4_MissingTypeTableStopsTheStart()
        Dim f As FrmGovCheck = Open()
        ' The table is deleted after Load, so the start of the job is what looks for it.
        File.Delete(Path.Combine(sIni, "GovTypeRef.csv"))
        f.rdbOrt.Checked = True
        f.txtTsvDateiOrt.Text = Path.Combine(sDir, "o.tsv")             ' folder of the result list
        f.txtOrt.Text = "Potsdam"
        Click(f.cmdStart)
        ' The status begins with the message about the type table, and no list is filled.
        Assert.StartsWith("Orte Typ Referenzdatei """, Status(f))
        Assert.Equal(0, f.lstAus.Items.Count)
    End Sub

    ' ===== Job 4: places by name =====

    <Fact>
    Public Sub J4_OrtFileListsHitsCopiesAndSavesWithLog()
        ' The header is the single column "Ort", followed by three names. Atlantis has no hits in
        ' GOV.
        Dim sTsv As String = Tsv("ort.tsv", "Ort", "Neustadt, Sachsen", "Atlantis", "Potsdam")
        Dim f As FrmGovCheck = Open()
        f.rdbOrt.Checked = True
        f.chkTsv.Checked = True
        f.txtTsvDateiOrt.Text = sTsv
        ' chkNextLine is set before Start, so every Copy moves on by itself.
        f.chkNextLine.Checked = True
        Click(f.cmdStart)
        Assert.Equal("tsv-Zeile 1: Neustadt, Sachsen", f.lblTsvDat.Text)
        ' Neustadt has two hits. Index 1, NEUSTAJO61XE, is the one copied.
        Assert.Equal(2, f.lstAus.Items.Count)
        f.lstAus.SelectedIndex = 1
        Click(f.cmdCopy)                                                 ' Atlantis has no hits: on to Potsdam
        Assert.Equal("tsv-Zeile 3: Potsdam", f.lblTsvDat.Text)
        Assert.Equal({"Potsdam (deu); Poczdam (pol) || Stadt || Brandenburg || POTSDAJO62DJ"}, Items(f.lstAus))
        f.lstAus.SelectedIndex = 0
        Click(f.cmdCopy)
        Click(f.cmdSave)
        ' The first header column comes from the input header ("Ort"). Atlantis gets no row.
        Assert.Equal({"Ort	GOV Kennung	Bezeichnung GOV	Latitude GOV	Longitude GOV",
                      "Neustadt, Sachsen	NEUSTAJO61XE	Neustadt (deu)	51.3	13.2",
                      "Potsdam	POTSDAJO62DJ	Potsdam (deu); Poczdam (pol)	52.4	13.066667"}, Lines(Path.Combine(sDir, "ort_new.tsv")))
        Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "ort_new.log"))
        Assert.Contains("Anzahl Zeilen in Ergebnisdatei: 2", sLog)
        ' The regex accepts LF or CRLF between the heading and the name.
        Assert.Matches("\*\*\* Nicht gefundene Orte\r?\nAtlantis", sLog)
    End Sub

    ' ===== Job 5: edit the new list, clipboard GOV id =====

    <Fact>
    Public Sub J5_DeleteRowAndClipboardIdWithQuestionToLog()
        ' The single name has two hits, so both can be copied and one can then be deleted.
        Dim sTsv As String = Tsv("clip.tsv", "Ort", "Neustadt")
        Dim f As FrmGovCheck = Open()
        f.rdbOrt.Checked = True
        f.chkTsv.Checked = True
        f.txtTsvDateiOrt.Text = sTsv
        Click(f.cmdStart)
        ' Copying both hits puts two rows into lstTsvN, in the order they were copied.
        f.lstAus.SelectedIndex = 0 : Click(f.cmdCopy)
        f.lstAus.SelectedIndex = 1 : Click(f.cmdCopy)
        f.lstTsvN.SelectedIndex = 0
        Click(f.cmdDelLine)
        ' Deleting row 0 leaves only NEUSTAJO61XE. A row reads name || id || GOV name || latitude
        ' || longitude.
        Assert.Equal({"Neustadt || NEUSTAJO61XE || Neustadt (deu) || 51.3 || 13.2"}, Items(f.lstTsvN))
        Assert.Equal("1 Zeilen in tsv-neu", f.lblAnzAusN.Text)

        Clipboard.SetText("NEUSTAJO61XE")                                ' an id of the hit list: selected
        f.lstAus.SelectedIndex = 0
        Click(f.cmdClipb)
        ' The selection moves from index 0 to the hit whose id is on the clipboard.
        Assert.Equal(1, f.lstAus.SelectedIndex)

        Clipboard.SetText("BERLINJO62PM")                                ' not in the list: GOV asked, question, Ja -> log
        Dim sSeen As String = AnswerNachricht(Sub() Click(f.cmdClipb), "Ja")
        ' The dialog's caption and text are checked together in the "|" string built by
        ' AnswerNachricht.
        Assert.Contains("GOV Nachrichten - Nicht gefunden: BERLINJO62PM", sSeen)
        Assert.Contains("BERLINJO62PM || Berlin || 52.516667 || 13.4", sSeen)
        Click(f.cmdSave)
        Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "clip_new.log")).Replace(vbCrLf, vbLf)
        ' The log section lists, in order, the heading, the "Nicht gefunden" line, the current
        ' name and the GOV answer for the id.
        Assert.Contains("*** Nicht gefundene GOV Kennungen" & vbLf & "Nicht gefunden: BERLINJO62PM" & vbLf & "Neustadt" & vbLf &
                        "BERLINJO62PM || Berlin || 52.516667 || 13.4" & vbLf, sLog)
        ' The file has the header plus the single NEUSTAJO61XE row; answering Ja wrote to the log
        ' and added no row.
        Assert.Equal(2, Lines(Path.Combine(sDir, "clip_new.tsv")).Length)
    End Sub

    ' ===== Job 6: editor, browser links, help =====

    <Fact>
    Public Sub J6_EditorBrowserLinksAndHelp()
        Dim sEd As String = Path.Combine(sDir, "editor.sh")
        ' The editor script appends its first argument to edited.txt, so every file the program
        ' opens in the editor leaves one line. chmod makes the script executable.
        File.WriteAllText(sEd, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & sDir & "/edited.txt""" & vbLf)
        Process.Start("chmod", "+x " & sEd).WaitForExit()
        Dim sTsv As String = Tsv("pos.tsv", "Pos", "Kirche A" & vbTab & "52.5167" & vbTab & "13.4")
        ' sEditor writes MapSetting.ini, so the edit buttons start the script.
        Dim f As FrmGovCheck = Open(sEditor:=sEd)
        f.rdbPos.Checked = True
        f.chkTsv.Checked = True
        f.txtTsvDateiPos.Text = sTsv
        f.nudPos.Value = 0.05D
        Click(f.cmdStart)
        Click(f.cmdCopy)
        Click(f.cmdSave)
        ' Each of the three edit buttons starts the editor on a different file.
        Click(f.cmdEditLog)
        Click(f.cmdEditTsvPosO)
        Click(f.cmdEditTsvPosN)
        Dim sEdited As String = Path.Combine(sDir, "edited.txt")
        ' The editor processes run apart from the test, so the loop waits up to 100 × 50 ms, that
        ' is 5 s, for three lines.
        For i As Integer = 1 To 100
            If File.Exists(sEdited) AndAlso Lines(sEdited).Length = 3 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        ' Only the file names are compared, sorted, because the three processes may append in any
        ' order.
        Assert.Equal({"pos.tsv", "pos_new.log", "pos_new.tsv"}, Lines(sEdited).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s).ToArray)

        ' the links go to the system's browser; without one here, the program's error box names the address
        Click(f.cmdStart)
        ' The save emptied lstTsvN, so one item is added and selected before the link buttons are
        ' clicked.
        f.lstTsvN.Items.Add("x") : f.lstTsvN.SelectedIndex = 0
        ' Five OK answers, one for the error box each of the five link buttons opens.
        Dim sBoxes As List(Of String) = Answer(Sub()
                                                   For Each b As Button In {f.cmdBrowse, f.cmdDist, f.cmdOrtName, f.cmdOsm, f.cmdHist}
                                                       Click(b)
                                                   Next
                                               End Sub, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
        Dim sAll As String = String.Join(vbLf, sBoxes)
        For Each sUrl As String In {"https://gov.genealogy.net/item/show/BERLINJO62PM", "https://gov.genealogy.net/search/distanceSearch/BERLINJO62PM",
                                    "https://gov.genealogy.net/search/name?name=Berlin",
                                    "https://www.openstreetmap.org/?mlat=52.5167&mlon=13.4#map=14/52.5167/13.4",
                                    "https://gk.historic.place/historische_objekte/index.html?zoom=14&lon=13.4&lat=52.5167&pid=KdSa&pins=13.4!52.5167"}
            ' The ids and coordinates in the addresses come from the first hit and row:
            ' BERLINJO62PM, "Berlin", and 52.5167 and 13.4 from Kirche A.
            Assert.Contains("Process.Start(" & sUrl & ")", sAll)
        Next

        Click(f.cmdHilfe)                                                ' no GovCheck.pdf in the data or program folder
        Assert.EndsWith("GovCheck.pdf nicht gefunden", Status(f))
    End Sub

    ' ===== Job 7: settings =====

    ''' <summary>In a child process (Schließen ends the program with End): the default instance, some settings changed,
    ''' Schließen clicked. Main of the small exe that J7 makes.</summary>
    Public Shared Sub CloseInChild()
        ' Reading the default instance creates the form. The settings change in Shown, after Load
        ' has applied what was saved, and Close then writes them out.
        Dim f As FrmGovCheck = GovCheck.My.MyProject.Forms.FrmGovCheck
        AddHandler f.Shown, Sub()
                                ' The path for the name job comes from the parent test through
                                ' GOVTEST_ORT.
                                f.txtTsvDateiOrt.Text = Environment.GetEnvironmentVariable("GOVTEST_ORT")
                                f.txtKen.Text = "POTSDAJO62DJ"
                                f.chkAllNames.Checked = True
                                f.chkKoordKomma.Checked = True
                                f.rdbOrt.Checked = True
                                f.txtOrt.Text = "Potsdam"
                                f.nudPos.Value = 0.1D
                                f.nudSaveCnt.Value = 3
                                f.cmdClose.PerformClick()
                            End Sub
        ' Application.Run makes the form the main form of the child, with its own message loop.
        Application.Run(f)
    End Sub

    <Fact>
    Public Sub J7_SettingsSavedByCloseAreLoadedAtStart()
        ' Only the folder is made, so the child starts without GovCheck.ini.
        Directory.CreateDirectory(sIni)
        ' ChildExe builds the small exe whose Main is CloseInChild, and mono runs it.
        ' UseShellExecute False is needed for the environment variables below to apply.
        Dim psi As New ProcessStartInfo("mono", """" & ChildExe("govclose", GetType(GovCheckTests).GetMethod("CloseInChild")) & """") With {.UseShellExecute = False}
        ' MONO_PATH lets the child load GovCheck and the test assembly from the test output
        ' folder.
        psi.EnvironmentVariables("MONO_PATH") = AppDomain.CurrentDomain.BaseDirectory
        psi.EnvironmentVariables("XDG_CONFIG_HOME") = Path.GetDirectoryName(sIni)
        psi.EnvironmentVariables("GOVTEST_ORT") = sDir & "/o.tsv"
        Using p As Process = Process.Start(psi)
            ' The child gets 60 s, and exit code 0 shows that Close ended the program normally.
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
        End Using
        Assert.Equal("// ini-Datei von GovCheck, Version 2.0.0¤;;" & sDir & "/o.tsv¤10001¤POTSDAJO62DJ¤00010¤;;0,10¤Potsdam¤3",
                     File.ReadAllLines(Path.Combine(sIni, "GovCheck.ini"), Encoding.Default)(0))

        ' Open passes no ini line, so the file the child wrote stays in place and Load reads it.
        Dim f As FrmGovCheck = Open()                                     ' the next start loads them
        Assert.Equal({sDir & "/o.tsv", "POTSDAJO62DJ", "Potsdam"}, {f.txtTsvDateiOrt.Text, f.txtKen.Text, f.txtOrt.Text})
        Assert.Equal({True, False, False, False, True}, {f.chkAllNames.Checked, f.chkLaLoLike.Checked, f.chkLaLoTrim0.Checked, f.chkNextLine.Checked, f.chkKoordKomma.Checked})
        Assert.True(f.rdbOrt.Checked)
        Assert.False(f.chkTsv.Checked)
        Assert.Equal(0.1D, f.nudPos.Value)
        Assert.Equal(3D, f.nudSaveCnt.Value)
    End Sub

    <Fact>
    Public Sub J7_CloseAsksWhenUnsavedRowsRemain()
        Dim f As FrmGovCheck = Open()
        f.rdbOrt.Checked = True
        f.txtTsvDateiOrt.Text = Path.Combine(sDir, "o.tsv")             ' folder of the result list
        f.txtOrt.Text = "Potsdam"
        ' The row stays in lstTsvN, unsaved, which is what Close asks about.
        Click(f.cmdStart)                                                ' Potsdam listed; one row copied, not saved
        f.lstAus.SelectedIndex = 0
        Click(f.cmdCopy)
        Dim sBox As List(Of String) = Answer(Sub() Click(f.cmdClose), DialogResult.Yes)
        ' Single requires exactly one box, and its caption and text are checked.
        Assert.StartsWith("Datenspeicherung|Es befinden sich noch Daten in Liste tsv-neu", sBox.Single)
        Assert.True(f.Visible)                                           ' Ja: stays open on the list to save
        Assert.Same(f.tabTsvList, f.TabMain.SelectedTab)
    End Sub

End Class
