Imports System.IO
Imports System.Reflection
Imports Xunit

' 006_ModPlac: one test per job through the main form's default instance (its Load run), the batch run and the
' Close run as child processes; then the error paths the conversion rests on.
Public Class ModPlacTests
    Inherits ModPlacHelp

    ''' <summary>
    ''' Joins both status-strip labels and trims them, so a test can compare one text wherever the
    ''' form puts its message.
    ''' </summary>
    Private Shared Function Status(f As ModPlac.FrmModPlac) As String
        Return (f.tssLabel.Text & f.tssLabelB.Text).Trim
    End Function

    <Fact>
    Public Sub Start_OpensDefaultInstanceWithTexts()
        Dim sCfg As String = NewDir()
        Dim sOld As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sCfg)
        ' The private OnCreateMainForm is called through reflection, so the main form is built the
        ' way the application framework builds it when the program starts.
        Dim app As New ModPlac.My.MyApplication()
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim f As Form = CType(app.ApplicationContext.MainForm, Form)
        ' The old XDG_CONFIG_HOME is restored only after the form exists, because the form reads
        ' its settings folder when it is created.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sOld)
        ' Assert.Same shows that the framework's main form is the project's default instance, the
        ' same object the other tests reach through My.MyProject.Forms.
        Assert.Same(ModPlac.My.MyProject.Forms.FrmModPlac, f)
        f.Show()
        Try
            Dim m As ModPlac.FrmModPlac = CType(f, ModPlac.FrmModPlac)
            Assert.Equal("GedMapPro - ModPlac  -  Freeware", m.Text)
            Assert.Equal("Prüfung und Umwandlung von PLAC Daten", m.lblTitel.Text)
            Assert.StartsWith("Die PLAC Texte der ged-Datei", m.lblExplain1.Text)
            Assert.Equal("Umwandlung der PLAC Daten starten", m.ToolTip1.GetToolTip(m.cmdStart))
            Assert.Equal("Version:   2.0.0", m.lblVersion.Text)
            Assert.Equal("", m.txtGedDatei.Text)
            Assert.True(Directory.Exists(Path.Combine(sCfg, "GedMapPro")))
        Finally
            ' Closing in Finally means a failed assertion still closes the shown form.
            f.Close()
        End Try
    End Sub

    ' Job 1 with settings from GedMapPro\ModPlac.ini (job 3, loading): result file, both logs, CSV.
    <Fact>
    Public Sub Convert_WritesResultLogsAndCsv()
        ' MakeCase fills both folders through its ByRef parameters, so they start as empty
        ' strings.
        Dim sDir As String = "", sCfg As String = ""
        ' The default flags "11111¤11¤unbekannt" come back as the checked boxes and the
        ' suppression text checked below.
        Dim sGed As String = MakeCase(sDir, sCfg)
        Dim f As ModPlac.FrmModPlac = OpenForm(sCfg)
        Try
            Assert.Equal(sGed, f.txtGedDatei.Text)
            Assert.Equal("unbekannt", f.txtSupP.Text)
            Assert.True(f.chkOut.Checked AndAlso f.chkCsv.Checked AndAlso f.chkSpez.Checked)
            f.cmdStart.PerformClick()
            ' Five changes: two PLAC swaps (Berlin and Muenchen), one _GOV, one MAP and one DATE.
            ' Potsdam is the one unused table row; Hamburg's row is skipped, and Köln is not in
            ' the table.
            Assert.Equal("Fertig: 5 Änderungen, 1 nicht verwendete Zeilen der PLAC Referenzdatei - Details in der log-Datei", Status(f))

            ' The result file sits next to the GED and takes its base name plus "_mpl".
            Dim sOut As String() = File.ReadAllLines(Path.Combine(sDir, "tree_mpl.ged"))
            Assert.Equal({"0 HEAD", "1 SOUR TEST", "1 CHAR UTF-8"}, sOut.Take(3))
            ' Two NOTE lines go in after the three header lines; the rest keeps its line count,
            ' because the new _GOV and MAP lines take the places of the old ones.
            Assert.StartsWith("1 NOTE modifiziert durch ""GedMapPro - ModPlac V 2.0.0  -  Freeware""", sOut(3))
            Assert.Contains("aus Originaldatei """ & sGed & """ vom:", sOut(4))
            ' The place is replaced, _GOV and MAP come from the table; the old ones are not kept as well.
            Assert.Equal({"0 @I1@ INDI", "1 NAME Hans /Muster/", "1 BIRT", "2 DATE FROM 1800 TO 1810",
                          "2 PLAC Berlin, Brandenburg, Deutschland", "3 _GOV BERLINJO62PM", "3 MAP", "4 LATI N52.5", "4 LONG E13.4",
                          "2 SOUR @S1@", "1 DEAT", "2 PLAC Hamburg",
                          "0 @I2@ INDI", "1 NAME Anna /Beispiel/", "1 BAPM", "2 PLAC München, Bayern", "1 DEAT", "2 PLAC Unbekannt", "1 BIRT",
                          "0 @F1@ FAM", "1 MARR", "2 PLAC Köln", "1 HUSB @I1@", "1 WIFE @I2@", "0 TRLR"}, sOut.Skip(5))

            ' Table rows are numbered from the header as row 1, and the empty row counts, so
            ' Potsdam is row 6. Reading 28 lines and writing 30 is the two NOTE lines.
            Dim sDe As String = File.ReadAllText(Path.Combine(sDir, "tree_mpl-de.log"))
            For Each s As String In {"5 Änderungen:", "      2 PLAC alt/neu Austausch", "      1 _GOV eingefügt", "      1 MAP.LATI/LONG eingefügt",
                                     "      1 DATE geändert", "      1 PLAC nicht in Ref-Datei (1 Einträge in ged-Datei)",
                                     "    1: Köln  -> @F1@ [H @I1@, W @I2@]: MARR",
                                     "    1:      6: Potsdam",
                                     "    1:      3: Hamburg - ""nicht eindeutig""  -> @I1@ [Hans /Muster/]: DEAT",
                                     "    1:      4: Muenchen - ""Tippfehler""  -> @I2@ [Anna /Beispiel/]: BAPM",
                                     "28 - Zeilen gelesen aus Basis-Datei", "30 - Zeilen geschrieben in Ergebnis-Datei"}
                Assert.Contains(s, sDe)
            Next
            ' The text "unbekannt" suppresses the place "Unbekannt", so this match ignores case.
            Assert.DoesNotContain("Unbekannt", sDe)
            Dim sEn As String = File.ReadAllText(Path.Combine(sDir, "tree_mpl-en.log"))
            Assert.Contains("      1 DATE modified" & Environment.NewLine, sEn)
            Assert.Contains("List entries:", sEn)
            Assert.Contains("Following lines of the PLAC reference file were not used:", sEn)
            ' The CSV takes the converted date. I2 has a BIRT with no DATE, so its third field is
            ' empty.
            Assert.Equal({"INDI Id,NAME,BIRT.DATE", "I1,Hans /Muster/,FROM 1800 TO 1810", "I2,Anna /Beispiel/,"},
                         File.ReadAllLines(Path.Combine(sDir, "tree_mpl.csv")))

            ' Table rows may end after column 2, or hold the place alone (then it is skipped).
            WriteLines(Path.Combine(sDir, "plac.txt"), {RefHead, "Berlin" & vbTab & "Berlin, Brandenburg", "Hamburg"})
            ' A second Start on the same form overwrites the earlier result and logs. Hamburg, now
            ' alone on row 3, is logged with an empty note.
            f.cmdStart.PerformClick()
            Assert.Contains("2 PLAC Berlin, Brandenburg", File.ReadAllLines(Path.Combine(sDir, "tree_mpl.ged")))
            Assert.Contains("     3: Hamburg - """"  -> @I1@", File.ReadAllText(Path.Combine(sDir, "tree_mpl-de.log")))
        Finally
            f.Close()
        End Try
    End Sub

    ' Job 2 on a fresh form (no ini): both files chosen in the dialogs, Start without touching the suppression box, then Neu.
    <Fact>
    Public Sub ChooseFiles_StartOnFreshForm_ThenNew()
        Dim sDir As String = "", sCfg As String = ""
        ' Passing Nothing writes no ini, so the form starts with empty fields and the GED box is
        ' pink as a required field.
        Dim sGed As String = MakeCase(sDir, sCfg, Nothing)
        Dim f As ModPlac.FrmModPlac = OpenForm(sCfg)
        Try
            Assert.Equal(Color.Pink, f.txtGedDatei.BackColor)
            ' PickFile hands the path to the fileLade dialog, then clicks the button that opens
            ' it.
            PickFile(f.fileLade, sGed, Sub() f.cmdGedLade.PerformClick())
            PickFile(f.fileLade, Path.Combine(sDir, "plac.txt"), Sub() f.cmdRefLadeP.PerformClick())
            Assert.Equal(sGed, f.txtGedDatei.Text)
            ' As soon as the GED is chosen, the result name is built from it, before any run.
            Assert.Equal(Path.Combine(sDir, "tree_mpl.ged"), f.lblGedFileNew.Text)
            Assert.Equal(SystemColors.Control, f.txtRefDateiP.BackColor)
            f.cmdStart.PerformClick()
            Assert.StartsWith("Fertig: 5 Änderungen", Status(f))
            Assert.True(File.Exists(Path.Combine(sDir, "tree_mpl.ged")))
            ' With no ini, the run writes only the German log.
            Assert.False(File.Exists(Path.Combine(sDir, "tree_mpl-en.log")))

            ' Neu clears both paths and the result name and marks the GED field pink again, so the
            ' next Start is refused with the red-fields message.
            f.cmdNeu.PerformClick()
            Assert.Equal("", f.txtGedDatei.Text & f.txtRefDateiP.Text & f.lblGedFileNew.Text)
            Assert.Equal(Color.Pink, f.txtGedDatei.BackColor)
            f.cmdStart.PerformClick()
            Assert.Equal("Fehler in Definitionen - Korrigiere rote Felder", Status(f))
        Finally
            f.Close()
        End Try
    End Sub

    ' Job 3, saving: Close writes the settings to GedMapPro\ModPlac.ini (child process: Close ends the program).
    <Fact>
    Public Sub Close_SavesSettings()
        Dim sDir As String = "", sCfg As String = ""
        Dim sGed As String = MakeCase(sDir, sCfg, "10110¤01¤")
        ' CloseRun runs in its own process because Close ends the program there. Exit code 0 means
        ' it ended normally.
        Assert.Equal(0, RunMono(ChildExe("ModPlacClose", GetType(ModPlacChild).GetMethod("CloseRun"), True), "", sDir, sCfg, sCfg, AppDomain.CurrentDomain.BaseDirectory))
        Assert.Equal({"// ini-Datei von ModPlac, Version 2.0.0¤" & sGed & "¤" & Path.Combine(sDir, "plac.txt") & "¤10100¤11¤irgendwo;unbekannt"},
                     File.ReadAllLines(Path.Combine(sCfg, "GedMapPro", "ModPlac.ini")))
    End Sub

    ' Job 4: the editors of MapSetting.ini, GedShow.exe of the program folder on right-click, CSV, help and home page through the system.
    <Fact>
    Public Sub EditButtons_OpenFilesInEditors()
        Dim sDir As String = "", sCfg As String = ""
        Dim sGed As String = MakeCase(sDir, sCfg)
        Dim sTool As String = NewDir()
        ' MapSetting.ini is ";"-separated: the first field is the GED editor and the third is the
        ' log editor. Both are recording tool scripts.
        File.WriteAllText(Path.Combine(sCfg, "GedMapPro", "MapSetting.ini"), MakeTool(sTool, "ged.sh") & ";;" & MakeTool(sTool, "log.sh") & ";15;")
        MakeTool(sTool, "GedShow.exe")
        Dim f As ModPlac.FrmModPlac = OpenForm(sCfg)
        Try
            f.cmdEditGed.PerformClick()
            ' Recorded(sTool, n) gives the calls the tools have recorded so far, one "tool
            ' argument" line each, after n of them.
            Assert.Equal({"ged.sh " & sGed}, Recorded(sTool, 1))
            f.cmdEditRefP.PerformClick()
            Assert.Equal("log.sh " & Path.Combine(sDir, "plac.txt"), Recorded(sTool, 2)(1))
            f.cmdStart.PerformClick()
            ' After Start, cmdEditTxtN opens the result GED in the GED editor.
            f.cmdEditTxtN.PerformClick()
            Assert.Equal("ged.sh " & Path.Combine(sDir, "tree_mpl.ged"), Recorded(sTool, 3)(2))
            f.cmdEditLog.PerformClick()
            ' One click opens both logs. Their order is not fixed, so they are sorted before the
            ' compare.
            Assert.Equal({"log.sh " & Path.Combine(sDir, "tree_mpl-de.log"), "log.sh " & Path.Combine(sDir, "tree_mpl-en.log")},
                         Recorded(sTool, 5).Skip(3).OrderBy(Function(s) s))
            ' GedShow.exe is looked for in the program folder, which a "<folder>\" argument sets.
            GetType(ModPlac.FrmModPlac).GetField("sAppDir", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, sTool)
            ' RaiseOn calls the protected OnMouseDown with the right button, because PerformClick
            ' sends only a left click.
            RaiseOn(f.cmdEditGed, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
            Assert.Equal("GedShow.exe " & sGed, Recorded(sTool, 6)(5))

            Dim sSeen As List(Of String) = Answer(Sub() f.cmdEditCsv.PerformClick())
            ' Either no message box shows, or the code's own error naming the CSV path does.
            Assert.True(sSeen.Count = 0 OrElse sSeen(0).Contains("Process.Start(" & Path.Combine(sDir, "tree_mpl.csv") & ")"), String.Join("#", sSeen))
            sSeen = Answer(Sub() f.cmdHome.PerformClick())
            ' Without a browser the code's own message (lMb(6) with "Browser") comes up.
            Assert.True(sSeen.Count = 0 OrElse sSeen(0).Contains("Browser-Datei nicht gefunden"), String.Join("#", sSeen))
            f.cmdHilfe.PerformClick()
            ' The help PDF is looked for in the settings folder's GedMapPro folder. When it is
            ' missing, the status turns red.
            Assert.Equal(sCfg & "\GedMapPro\ModPlac.pdf nicht gefunden", Status(f))
            Assert.Equal(Color.Red, f.tssLabel.ForeColor)
        Finally
            f.Close()
        End Try
    End Sub

    ' Job 5: the compare buttons follow the presence of WinMerge/DiffMerge (neither is on this machine), also after a run.
    <Fact>
    Public Sub CompareButtons_FollowToolPresence()
        Dim sDir As String = "", sCfg As String = ""
        MakeCase(sDir, sCfg)
        Dim f As ModPlac.FrmModPlac = OpenForm(sCfg)
        Try
            Assert.False(f.cmdWinMerge.Enabled)
            Assert.False(f.cmdDiffMerge.Visible)
            ' Even after a run, the compare buttons stay off, while the log editor button becomes
            ' enabled.
            f.cmdStart.PerformClick()
            Assert.True(File.Exists(Path.Combine(sDir, "tree_mpl.ged")))
            Assert.False(f.cmdWinMerge.Enabled)
            Assert.False(f.cmdDiffMerge.Visible)
            Assert.True(f.cmdEditLog.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    ' Batch run: ModPlac.exe "<x>.ini" /q converts with the settings of that ini and ends.
    <Fact>
    Public Sub BatchRun_ConvertsWithIniAndEnds()
        Dim sDir As String = "", sCfg As String = ""
        Dim sGed As String = MakeCase(sDir, sCfg, Nothing)
        ' The job ini is named without a folder, and it lies in sDir, the folder given to RunMono.
        ' Its flags "00000¤10¤" still give _GOV, a three-line CSV and only the German log.
        WriteLines(Path.Combine(sDir, "job.ini"), {"// ini¤" & sGed & "¤" & Path.Combine(sDir, "plac.txt") & "¤00000¤10¤"})
        Assert.Equal(0, RunMono(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ModPlac.exe"), """job.ini"" /q", sDir, sCfg, sCfg))
        Assert.Contains("3 _GOV BERLINJO62PM", File.ReadAllLines(Path.Combine(sDir, "tree_mpl.ged")))
        Assert.Equal(3, File.ReadAllLines(Path.Combine(sDir, "tree_mpl.csv")).Length)
        Assert.Contains("Listeneinträge:", File.ReadAllText(Path.Combine(sDir, "tree_mpl-de.log")))
        Assert.False(File.Exists(Path.Combine(sDir, "tree_mpl-en.log")))
    End Sub

    ' Error paths: a GED that does not declare UTF-8, a table whose header is not the 7-column header of the language file,
    ' a "¤" in the GED.
    <Fact>
    Public Sub Refused_NotUtf8_WrongHeader()
        Dim sDir As String = "", sCfg As String = ""
        Dim sGed As String = MakeCase(sDir, sCfg)
        ' Only the CHAR line changes, so the refusal comes from the declared encoding alone, and
        ' no result file is written.
        WriteLines(sGed, GedLines.Select(Function(s) If(s = "1 CHAR UTF-8", "1 CHAR ANSEL", s)))
        Dim f As ModPlac.FrmModPlac = OpenForm(sCfg)
        Try
            f.cmdStart.PerformClick()
            Assert.StartsWith("Die ged-Datei muss utf-8 kodiert sein", Status(f))
            Assert.False(File.Exists(Path.Combine(sDir, "tree_mpl.ged")))

            WriteLines(sGed, GedLines)
            ' A six-column header whose last name is "x" fails both the header check and the
            ' column count.
            Dim sBad As String = WriteLines(Path.Combine(sDir, "bad.txt"), {"PLAC_alt" & vbTab & "PLAC_neu" & vbTab & "_GOV" & vbTab & "LATI" & vbTab & "LONG" & vbTab & "x", RefLines(1)})
            PickFile(f.fileLade, sBad, Sub() f.cmdRefLadeP.PerformClick())
            Dim sSeen As List(Of String) = Answer(Sub() f.cmdStart.PerformClick())
            ' Exactly one message box shows; it holds both the header text and the column count.
            Assert.Single(sSeen)
            Assert.Contains("Die PLAC Referenzdatei """ & sBad & """ muss in der ersten Zeile mit der Überschrift", sSeen(0))
            Assert.Contains("Falsche Spaltenzahl: 6 statt 7 Spalten", sSeen(0))
            ' When the table is bad, the German log is still written with the failure line, but no
            ' result GED is made.
            Assert.Contains("PLAC Referenzdatei fehlerhaft - keine Ergebnisdatei erstellt", File.ReadAllText(Path.Combine(sDir, "tree_mpl-de.log")))
            Assert.False(File.Exists(Path.Combine(sDir, "tree_mpl.ged")))

            ' The run stops at the "¤"; the files written so far are closed, the CSV keeps its lines.
            PickFile(f.fileLade, Path.Combine(sDir, "plac.txt"), Sub() f.cmdRefLadeP.PerformClick())
            WriteLines(sGed, GedLines.Select(Function(s) If(s = "2 PLAC Muenchen", "2 PLAC Mü¤nchen", s)))
            Assert.Single(Answer(Sub() f.cmdStart.PerformClick()))
            Assert.Equal({"INDI Id,NAME,BIRT.DATE", "I1,Hans /Muster/,FROM 1800 TO 1810"}, File.ReadAllLines(Path.Combine(sDir, "tree_mpl.csv")))
        Finally
            f.Close()
        End Try
    End Sub

End Class
