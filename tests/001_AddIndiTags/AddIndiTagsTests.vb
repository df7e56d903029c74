Imports System.IO
Imports Xunit

Namespace Ait001

    ' Tests of 001_AddIndiTags: each job through the default instance of FrmAddIndiTags (its Load run), on small files written here.
    Public Class AddIndiTagsTests

        ' Job 1a/e/f: standard tags, NOTE and SOUR from the new-format table; dates rewritten; header lines; CSV and English log.
        <Fact>
        Public Sub MainRun_AddsStdTags_Dates_Header_Csv_EnglishLog()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            ' Column values are written with VB's literal "\n" (a backslash and n, not a line
            ' break); the checks below show it splitting NOTE into NOTE plus CONT, and a segment
            ' starting with "." inside SOUR becoming a NOTE one level below that SOUR.
            Dim sRef As String = Tsv(d & "/std.tsv", sHdr,
                "@I1@" & vbTab & "Hans /Meier/" & vbTab & "OCCU" & vbTab & "Bauer" & vbTab & "1870" & vbTab & "Dorf" & vbTab & "Hof \n übernommen" & vbTab & "Kirchenbuch\n.Seite 5")
            ' IniLine fields run ged, std table, "00001" (only chkRefStdTag of the five std
            ' options), "11" (chkCsv and chkOut both set), then empty suppression list, Stammnamen
            ' table and options, skip list, OBJE table and options, and media folder.
            Dim f = Start(d, IniLine(sGed, sRef, "00001", "11", "", "", "", "", "", "", ""))
            Try
                Click(f.cmdStart)
                ' Rec joins the record's lines with "|". The source BIRT date "ABT 1850 TO ABT
                ' 1860" comes out as "FROM 1850 TO 1860", and the OCCU block lands after the
                ' existing BIRT block at the end of the record, with NOTE and SOUR as level-2
                ' children.
                Assert.Equal("0 @I1@ INDI|1 NAME Hans /Meier/|2 GIVN Hans|1 BIRT|2 DATE FROM 1850 TO 1860|1 OCCU Bauer|2 DATE 1870|2 PLAC Dorf|" &
                             "2 NOTE Hof|3 CONT übernommen|2 SOUR Kirchenbuch|3 NOTE Seite 5", Rec(d & "/fam_adt.ged", "@I1@"))
                ' I2 has no row in the table, so its record passes through unchanged.
                Assert.Equal("0 @I2@ INDI|1 NAME Anna /Müller/", Rec(d & "/fam_adt.ged", "@I2@"))
                Dim sOut() As String = File.ReadAllLines(d & "/fam_adt.ged")
                ' The source header has three lines (HEAD, SOUR, CHAR), so index 3 is the first
                ' line after them: the note is inserted at the end of the header, before the first
                ' record.
                Assert.StartsWith("1 NOTE modifiziert durch ""Map Dienste - AddIndiTags V 3.0.0  -  Freeware""", sOut(3))
                Assert.StartsWith("2 CONT aus Originaldatei """ & sGed & """ vom: ", sOut(4))
                Assert.Equal("0 TRLR", sOut.Last)
                ' Appending the trailer must not duplicate the source's own "0 TRLR": exactly one,
                ' and it is last.
                Assert.Equal(1, sOut.Count(Function(s) s = "0 TRLR"))
                Dim sLog As String = File.ReadAllText(d & "/fam_adt.log")
                Assert.Contains("4 Änderungen:", sLog)
                Assert.Contains("      1 DATE geändert", sLog)
                Assert.Contains("      1 Tagnamen eingefügt", sLog)
                ' The table's header row is not counted; the single data row gives one entry.
                Assert.Contains("1 Zeilen mit 1 Einträge in Standard Tag Referenzdatei gefunden", sLog)
                Assert.Contains("Modifications:", File.ReadAllText(d & "/fam_adt_en.log"))
                ' CSV ids lose their "@" signs, and BIRT.DATE holds the rewritten date; I2 has no
                ' BIRT, so its last column is empty.
                Assert.Equal({"INDI Id,NAME,BIRT.DATE", "I1,Hans /Meier/,FROM 1850 TO 1860", "I2,Anna /Müller/,"}, File.ReadAllLines(d & "/fam_adt.csv"))
                Assert.Contains("Strukturen geändert: 4,  Ref-Einträge nicht verwendet: 0", f.tssLabel.Text)

                ' a "¤" in the GEDCOM stops the run; the files written so far are closed, the CSV keeps its lines
                File.WriteAllText(sGed, File.ReadAllText(sGed).Replace("Anna /Müller/", "Anna /Mü¤ller/"))
                ' Answer collects the texts of the message boxes answered; one box is shown for
                ' the "¤" line.
                Assert.Single(Answer(Sub() Click(f.cmdStart)))
                ' I1's CSV line was written before the run reached I2, so it remains while the I2
                ' line does not appear.
                Assert.Equal({"INDI Id,NAME,BIRT.DATE", "I1,Hans /Meier/,FROM 1850 TO 1860"}, File.ReadAllLines(d & "/fam_adt.csv"))
            Finally
                ' Closing in Finally runs even when an assert fails, so the next test does not
                ' inherit this shown default instance.
                f.Close()
            End Try
        End Sub

        ' Rules of the standard-tag table (PrepStdTagRef): level 1 without TAG, id with or without "@", error rows, NAME errors and
        ' the NAME suppression list, NOTE in Tag.SOUR without SOUR text, duplicate ids unused, NAME differences.
        <Fact>
        Public Sub StdTagTable_Rules()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            Dim sRef As String = Tsv(d & "/std.tsv", sHdr,
                "I2" & vbTab & "Anna /Müller/" & vbTab & vbTab & vbTab & vbTab & vbTab & "Notiz" & vbTab & "Quelle A\n.Blatt 3\n.Blatt 4\nQuelle B",
                "@I1@" & vbTab & "Hans Meier" & vbTab & "RESI" & vbTab & vbTab & vbTab & vbTab & vbTab & "\n.ohne Quelle",
                "@I2@" & vbTab & "Anna /Müller/" & vbTab & "OCCU" & vbTab & "Magd",
                "@I3@" & vbTab & "NN" & vbTab & vbTab & "Text",
                "@I4@" & vbTab & "Karl /X/" & vbTab & "occu",
                "@I5@" & vbTab & "Karl /X/" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & ".Notiz ohne Quelle")
            ' "11101" sets chkErrRefS, chkNoRefS and chkSupN, clears chkNoNOS and sets
            ' chkRefStdTag; "Hans Meier" is the NAME suppression list, matched against the table's
            ' NAME column.
            Dim f = Start(d, IniLine(sGed, sRef, "11101", "00", "Hans Meier", "", "", "", "", "", ""))
            Try
                Click(f.cmdStart)
                ' SOUR text is split at each "\n": "Quelle A" and "Quelle B" become level-1 SOURs,
                ' and each ".Blatt" segment a NOTE under the SOUR before it. The later "@I2@" OCCU
                ' row adds nothing.
                Assert.Equal("0 @I2@ INDI|1 NAME Anna /Müller/|1 NOTE Notiz|1 SOUR Quelle A|2 NOTE Blatt 3|2 NOTE Blatt 4|1 SOUR Quelle B",
                             Rec(d & "/fam_adt.ged", "@I2@"))
                ' Row 3's SOUR starts with ".", so it has no SOUR text. RESI is still added, but
                ' no NOTE or SOUR follows it.
                Assert.Equal("0 @I1@ INDI|1 NAME Hans /Meier/|2 GIVN Hans|1 BIRT|2 DATE FROM 1850 TO 1860|1 RESI", Rec(d & "/fam_adt.ged", "@I1@"))
                Dim sLog As String = File.ReadAllText(d & "/fam_adt.log")
                ' Five error entries come from four rows: @I3@ gives two (NAME and TAG). Row 2 and
                ' the duplicate row 4 are not among them.
                Assert.Contains("6 Zeilen mit 6 Einträge in Standard Tag Referenzdatei gefunden" & Environment.NewLine & "  dabei 5 fehlerhafte Einträge gefunden", sLog)
                Assert.Contains("      2 Fehler in  Standard Tags Zeilen", sLog)
                Assert.Contains("      1 NAME Fehler", sLog)
                Assert.Contains("      1 NAME Differenzen", sLog)
                Assert.Contains("      2 nicht verwendete SOUR Zeilen", sLog)
                ' Where the NOTE would go decides the label: row 7 has no TAG, so its note is a
                ' level-2 NOTE lacking a level-1 SOUR. Row 3 has TAG RESI, so its note sits one
                ' level deeper.
                Assert.Contains("      1 ""1SOUR"" Text fehlt für "".2NOTE""", sLog)
                Assert.Contains("      1 ""2SOUR"" Text fehlt für "".3NOTE""", sLog)
                Assert.Contains("    1:      3: @I1@  .ohne Quelle  -> SOUR Text fehlt / missing", sLog)
                Assert.Contains("    2:      5: @I3@  NN  -> NAME fehlerhaft / invalid", sLog)
                Assert.Contains("    3:      5: @I3@  -> TAG fehlt / missing", sLog)
                ' TAG is checked as written: lower-case "occu" is rejected while "OCCU" elsewhere
                ' is accepted.
                Assert.Contains("    4:      6: @I4@  -> TAG occu ungültig / invalid", sLog)
                Assert.Contains("    5:      7: @I5@  .Notiz ohne Quelle  -> SOUR Text fehlt / missing", sLog)
                ' The suppression list only keeps "Hans Meier" out of the NAME error list. The
                ' next check shows it is still reported as a NAME difference from the GEDCOM's
                ' "Hans /Meier/".
                Assert.DoesNotContain("Hans Meier  -> NAME", sLog)
                Assert.Contains("     3: @I1@ Hans Meier <-> Hans /Meier/", sLog)
                Assert.Contains("    1: @I2@ -> 4", sLog)
                Assert.Contains("Ref-Einträge nicht verwendet: 2", f.tssLabel.Text)
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 1b: an old-format table (header INDI) is converted only on Yes; the .old copy is kept and the converted table used.
        <Fact>
        Public Sub OldFormatTable_ConvertedOnYes()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            ' An old-format table is recognised by its first header cell "INDI" instead of
            ' "1INDI". Its seven columns are id, name, an extra column, occupation, date, place
            ' and a second extra column.
            Dim sOld() As String = {"INDI" & vbTab & "NAME" & vbTab & "X" & vbTab & "Beruf" & vbTab & "Datum" & vbTab & "Ort" & vbTab & "Y",
                                    "@I1@" & vbTab & "Hans /Meier/" & vbTab & "x" & vbTab & "Bauer" & vbTab & "1870" & vbTab & "Dorf" & vbTab & "y"}
            Dim sRef As String = Tsv(d & "/std.tsv", sOld)
            ' "01001" sets chkNoRefS and chkRefStdTag only.
            Dim f = Start(d, IniLine(sGed, sRef, "01001", "00", "", "", "", "", "", "", ""))
            Try
                ' Answering No to the format question stops the run before anything is written or
                ' copied; only the log records the abort.
                Dim seen = Answer(Sub() Click(f.cmdStart), DialogResult.No)
                Assert.Contains("ist in einem alten Format.", seen.Single)
                Assert.False(File.Exists(d & "/fam_adt.ged"))
                Assert.False(File.Exists(sRef & ".old"))
                Assert.Contains("Abbruch wegen", File.ReadAllText(d & "/fam_adt.log"))

                ' On Yes the original lines go to ".old". The converted table then has sHdr plus
                ' the two extra column names, TAG "OCCU" with Beruf as Tag.Text, empty Tag.NOTE
                ' and Tag.SOUR, and the old columns "x" and "y" moved to the end. No ".tmp" is
                ' left behind.
                seen = Answer(Sub() Click(f.cmdStart), DialogResult.Yes)
                Assert.Single(seen)
                Assert.Equal(sOld, File.ReadAllLines(sRef & ".old"))
                Assert.Equal({sHdr & vbTab & "X" & vbTab & "Y",
                              "@I1@" & vbTab & "Hans /Meier/" & vbTab & "OCCU" & vbTab & "Bauer" & vbTab & "1870" & vbTab & "Dorf" & vbTab & vbTab & vbTab & "x" & vbTab & "y"},
                             File.ReadAllLines(sRef))
                Assert.False(File.Exists(sRef & ".tmp"))
                Assert.Equal("0 @I1@ INDI|1 NAME Hans /Meier/|2 GIVN Hans|1 BIRT|2 DATE FROM 1850 TO 1860|1 OCCU Bauer|2 DATE 1870|2 PLAC Dorf",
                             Rec(d & "/fam_adt.ged", "@I1@"))
                ' the new header row is not read as data
                Dim sLog As String = File.ReadAllText(d & "/fam_adt.log")
                Assert.Contains("1 Zeilen mit 1 Einträge in Standard Tag Referenzdatei gefunden", sLog)
                ' "1INDI@" would appear if the new header row were read as a person id.
                Assert.DoesNotContain("1INDI@", sLog)

                ' a row with fewer than seven columns stops the conversion: the table stays as it was and no output is written
                Dim sShort() As String = {sOld(0), "@I1@" & vbTab & "Hans /Meier/" & vbTab & "x"}
                Tsv(sRef, sShort)
                seen = Answer(Sub() Click(f.cmdStart), DialogResult.Yes)
                ' Two boxes appear here, the format question and a second one for the short row.
                ' Rewriting the file with sShort also leaves the earlier output from the Yes run
                ' in place until this run, and the check on fam_adt.ged shows none remains after
                ' it.
                Assert.Equal(2, seen.Count)
                Assert.Equal(sShort, File.ReadAllLines(sRef))
                Assert.False(File.Exists(d & "/fam_adt.ged"))
                Assert.False(File.Exists(sRef & ".tmp"))
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 1c: base names from the Stammnamen table, after the first NAME block; names in the skip list get none; the lists.
        <Fact>
        Public Sub BaseNames_FromStammnamenTable()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            ' Ids are written without "@" and separated by ";". I1 appears under both Meyer and
            ' Schulz, so there are 3 distinct valid ids (I1, I2, I9) plus 1 repeated.
            Dim sRef As String = Tsv(d & "/stamm.tsv", "Stammname" & vbTab & "INDI", "Meyer" & vbTab & "I1;I2", "Schulz" & vbTab & "I9;I1")
            ' No std table this time. "111111" sets all six Stammnamen options, and "Anna
            ' /Müller/" is the skip list, compared with the full GEDCOM NAME.
            Dim f = Start(d, IniLine(sGed, "", "00000", "00", "", sRef, "111111", "Anna /Müller/", "", "", ""))
            Try
                Click(f.cmdStart)
                ' I1 gets "Meyer" from the first row that names it, not "Schulz". The new NAME
                ' with TYPE unified goes right after the first NAME block (NAME plus GIVN) and
                ' before BIRT.
                Assert.Equal("0 @I1@ INDI|1 NAME Hans /Meier/|2 GIVN Hans|1 NAME Meyer|2 TYPE unified|1 BIRT|2 DATE FROM 1850 TO 1860",
                             Rec(d & "/fam_adt.ged", "@I1@"))
                Assert.Equal("0 @I2@ INDI|1 NAME Anna /Müller/", Rec(d & "/fam_adt.ged", "@I2@"))
                Dim sLog As String = File.ReadAllText(d & "/fam_adt.log")
                Assert.Contains("2 Zeilen mit 3 gültigen INDI Ids in StammNamen Ref-Datei gefunden" & Environment.NewLine & "  zusätzlich 1 mehrfache INDI Ids gefunden", sLog)
                Assert.Contains("      1 Stammname eingefügt", sLog)
                ' The listing shows the person's name and the date after rewriting.
                Assert.Contains("    1: @I1@: Hans /Meier/  FROM 1850 TO 1860 -> Meyer", sLog)
                Assert.Contains("    1: Schulz  I9;I1", sLog)
                ' These are the ids that got no base name: I2 through the skip list, and I9, which
                ' is not in the GEDCOM.
                Assert.Contains("    1: I2  Meyer" & Environment.NewLine & "    2: I9  Schulz", sLog)
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 1d: media objects from the OBJE table with the media folder: local file, web link, missing and invalid names.
        <Fact>
        Public Sub MediaObjects_FromObjeTable()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            Directory.CreateDirectory(d & "/media")
            File.WriteAllText(d & "/media/bild.jpg", "x")
            Dim sRef As String = Tsv(d & "/obje.tsv", "INDI" & vbTab & "FILENAME" & vbTab & "TITL" & vbTab & "DESCR",
                "I1" & vbTab & "bild.jpg" & vbTab & "Titel" & vbTab & "Beschreibung",
                "I1" & vbTab & "http://example.org/b.jpg" & vbTab & "Foto",
                "I2" & vbTab & "fehlt.jpg" & vbTab & "X" & vbTab & "Y",
                "I3" & vbTab & "/abs.jpg" & vbTab & "X" & vbTab & "Y")
            ' "111111" sets all six OBJE options. The media folder has no trailing separator.
            Dim f = Start(d, IniLine(sGed, "", "00000", "00", "", "", "", "", sRef, "111111", d & "/media"))
            Try
                Click(f.cmdStart)
                ' FILE is the media folder joined to the name with "\", so the path mixes
                ' separators. TITL joins TITL and DESCR with "<br>", while the web link is kept as
                ' written with only its title.
                Assert.Equal("0 @I1@ INDI|1 NAME Hans /Meier/|2 GIVN Hans|1 BIRT|2 DATE FROM 1850 TO 1860|1 OBJE|2 FILE " & d & "/media\bild.jpg|" &
                             "2 TITL Titel<br>Beschreibung|1 OBJE|2 FILE http://example.org/b.jpg|2 TITL Foto", Rec(d & "/fam_adt.ged", "@I1@"))
                Assert.Equal("0 @I2@ INDI|1 NAME Anna /Müller/", Rec(d & "/fam_adt.ged", "@I2@"))
                Dim sLog As String = File.ReadAllText(d & "/fam_adt.log")
                Assert.Contains("      1 OBJE eingefügt", sLog)
                Assert.Contains("     4: @I2@  " & d & "/media\fehlt.jpg  -> File nicht gefunden / not found", sLog)
                Assert.Contains("     5: @I3@  /abs.jpg  -> FileName ungültig / invalid", sLog)
                Assert.Contains("    1:      3: @I1@", sLog)
                Assert.Contains("    1:      3: @I3@", sLog)
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 2: GEDCOM and the three tables chosen in the file dialog, the media folder in the folder dialog; cmdNeu resets the form.
        <Fact>
        Public Sub ChooseFiles_Folder_AndReset()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            Dim sRef As String = Tsv(d & "/std.tsv", sHdr)
            Directory.CreateDirectory(d & "/media")
            ' Without settings lines, all path fields start empty.
            Dim f = Start(d)
            Try
                Assert.Equal("", f.txtGedDatei.Text)
                PickFile(f.fileLade, sGed, Sub() Click(f.cmdGedLade))
                Assert.Equal(sGed, f.txtGedDatei.Text)
                ' The output name is the GEDCOM's base name plus "_adt.ged", in the same folder.
                Assert.Equal(d & "/fam_adt.ged", f.lblGedFileNew.Text)
                Assert.True(f.cmdStart.Enabled)
                ' A valid field takes the colour "Control"; an invalid one is coloured "Pink", as
                ' the checks after cmdNeu show.
                Assert.Equal("Control", f.txtGedDatei.BackColor.Name)
                f.chkRefStdTag.Checked = True
                f.chkRefStammN.Checked = True
                f.chkRefObje.Checked = True
                PickFile(f.fileLade, sRef, Sub() Click(f.cmdRefLadeS))
                PickFile(f.fileLade, sRef, Sub() Click(f.cmdLadeStammN))
                PickFile(f.fileLade, sRef, Sub() Click(f.cmdLadeObje))
                Assert.Equal({sRef, sRef, sRef}, {f.txtRefDateiS.Text, f.txtRefStammN.Text, f.txtRefObje.Text})
                ' An empty pick counts as a cancel: the earlier path stays and the status reports
                ' the abort.
                PickFile(f.fileLade, "", Sub() Click(f.cmdLadeObje))
                Assert.Equal(sRef, f.txtRefObje.Text)
                Assert.Contains("Aktion abgebrochen", f.tssLabel.Text)
                ' the folder dialog opens at the nearest existing folder; the choice is stored with "\"
                f.txtMedienVerz.Text = d & "/media\fehlt"
                Assert.Single(Answer(Sub() Click(f.cmdMedienVerz), DialogResult.OK))
                Assert.Equal(d & "/media\", f.txtMedienVerz.Text)
                Assert.Equal("Control", f.txtMedienVerz.BackColor.Name)
                Click(f.cmdLoeMedVerz)
                Assert.Equal("", f.txtMedienVerz.Text)

                Click(f.cmdNeu)
                ' cmdNeu clears all six path fields and the three table checkboxes. With the
                ' GEDCOM field empty and pink, cmdStart is refused with the red-field message.
                Assert.Equal({"", "", "", "", "", ""}, {f.txtGedDatei.Text, f.lblGedFileNew.Text, f.txtRefDateiS.Text, f.txtRefStammN.Text, f.txtRefObje.Text, f.txtMedienVerz.Text})
                Assert.False(f.chkRefStdTag.Checked OrElse f.chkRefStammN.Checked OrElse f.chkRefObje.Checked)
                Assert.Equal("Pink", f.txtGedDatei.BackColor.Name)
                Click(f.cmdStart)
                Assert.Contains("Korrigiere rote Felder", f.tssLabel.Text)
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 3: the settings line is read at start and written back field by field (WriteIniFile, which Close runs before End).
        <Fact>
        Public Sub Settings_LoadedAtStart_WrittenBack()
            Dim d As String = NewDir()
            ' Field 3 "10101" maps to chkErrRefS, chkNoRefS, chkSupN, chkNoNOS and chkRefStdTag in
            ' that order. Field 4 maps to chkCsv and chkOut. Fields 7 and 10 map their six flags
            ' in the order asserted below.
            Dim sIni As String = IniLine(d & "/fam.ged", d & "/std.tsv", "10101", "01", "NN;N.N.", d & "/stamm.tsv", "101011", "Anna /Müller/",
                                         d & "/obje.tsv", "010101", d & "/media\")
            Dim f = Start(d, sIni)
            Try
                Assert.Equal(d & "/fam.ged", f.txtGedDatei.Text)
                Assert.Equal(d & "/fam_adt.ged", f.lblGedFileNew.Text)
                Assert.Equal({True, False, True, False, True, False, True}, {f.chkErrRefS.Checked, f.chkNoRefS.Checked, f.chkSupN.Checked, f.chkNoNOS.Checked,
                                                                       f.chkRefStdTag.Checked, f.chkCsv.Checked, f.chkOut.Checked})
                Assert.Equal({"NN;N.N.", "Anna /Müller/", d & "/media\"}, {f.txtSupN.Text, f.txtSupStN.Text, f.txtMedienVerz.Text})
                Assert.Equal({True, False, True, False, True, True}, {f.chkErrRefStN.Checked, f.chkUnusedStammN.Checked, f.chkNotFndIndiStN.Checked,
                                                                f.chkListAdd.Checked, f.chkRefStammN.Checked, f.chkSupStN.Checked})
                Assert.Equal({False, True, False, True, False, True}, {f.chkErrRefObje.Checked, f.chkIncompObje.Checked, f.chkNoRefO.Checked,
                                                                 f.chkRefObje.Checked, f.chkNotFndObje.Checked, f.chkNoObje.Checked})
                Assert.True(f.grpOptionStdTag.Enabled AndAlso f.grpOptStammN.Enabled AndAlso f.grpObje.Enabled)
                ' WriteIniFile is non-public, so reflection calls it. Writing back an unchanged
                ' form must reproduce the same single line.
                GetType(AddIndiTags.FrmAddIndiTags).GetMethod("WriteIniFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                Assert.Equal(sIni, File.ReadAllLines(CfgDir(d) & "/AddIndiTags.ini").Single)
                f.chkCsv.Checked = True
                f.txtSupN.Text = ";NN;"
                GetType(AddIndiTags.FrmAddIndiTags).GetMethod("WriteIniFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                ' Editing changes only the touched fields. chkCsv turns field 4 into "11", and
                ' txtSupN ";NN;" is stored as "NN" without the outer semicolons.
                Assert.Equal(sIni.Replace("¤01¤NN;N.N.¤", "¤11¤NN¤"), File.ReadAllLines(CfgDir(d) & "/AddIndiTags.ini").Single)
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 4: the files open in the editors of the base settings (right click: GedShow.exe of the program folder);
        ' the CSV and the help file through the system (here: no association for the CSV, the help file is an executable stand-in).
        <Fact>
        Public Sub EditFiles_InEditors_GedShow_Csv_Help()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            Dim sRef() As String = {Tsv(d & "/std.tsv", sHdr), Tsv(d & "/stamm.tsv", "Stammname"), Tsv(d & "/obje.tsv", "INDI" & vbTab & "FILENAME")}
            ' Recorder writes a shell script that appends each of its arguments as one line of the
            ' record file.
            Dim sGedEd As String = Recorder(d & "/ged-ed.sh", d & "/ged.txt")
            Dim sLogEd As String = Recorder(d & "/log-ed.sh", d & "/log.txt")
            ' The second argument becomes MapSetting.ini: GEDCOM editor, a folder, text editor,
            ' "10" and a name. The name shows at the end of the window title.
            Dim f = Start(d, IniLine(sGed, sRef(0), "00001", "11", "", sRef(1), "000010", "", sRef(2), "000100", d), sGedEd & ";" & d & ";" & sLogEd & ";10;Tester")
            Try
                Assert.EndsWith("  -  Tester", f.Text)
                ' Before any run there is no CSV, so the button only reports it in the status.
                Click(f.cmdEditCsv)
                Assert.Contains("Datei """ & d & "/fam_adt.csv"" nicht gefunden", f.tssLabel.Text)
                Click(f.cmdStart)
                Click(f.cmdEditGed)
                ' Recorded waits for the record file, then deletes it, so each assert sees only
                ' the call just made.
                Assert.Equal({sGed}, Recorded(d & "/ged.txt"))
                Click(f.cmdEditTxtN)
                Assert.Equal({d & "/fam_adt.ged"}, Recorded(d & "/ged.txt"))
                Dim b() As Button = {f.cmdEditRefS, f.cmdEditStammN, f.cmdEditObje}
                For i As Integer = 0 To 2
                    Click(b(i))
                    ' All three tables open in the second editor, the one also used for logs.
                    Assert.Equal({sRef(i)}, Recorded(d & "/log.txt"))
                Next
                Click(f.cmdEditLog)
                ' Both logs go to that editor. They are sorted by length because the order of the
                ' recorded lines is not fixed here.
                Assert.Equal({d & "/fam_adt.log", d & "/fam_adt_en.log"}, Recorded(d & "/log.txt").OrderBy(Function(s) s.Length))
                ' right click: GedShow.exe of the program folder
                Directory.CreateDirectory(d & "/app")
                Recorder(d & "/app/GedShow.exe", d & "/show.txt")
                SetFld(f, "sAppDir", d & "/app")
                ' RaiseOn calls OnMouseDown directly, so a right click on cmdEditTxtN starts
                ' GedShow.exe from the folder set in sAppDir.
                RaiseOn(f.cmdEditTxtN, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                Assert.Equal({d & "/fam_adt.ged"}, Recorded(d & "/show.txt"))
                ' the CSV goes to the system's association, which this machine lacks: the error box names it
                Dim seen = Answer(Sub() Click(f.cmdEditCsv), DialogResult.OK)
                ' The error box quotes the failing Process.Start call with the CSV path.
                Assert.Contains("Fehlernachricht in Modul [ csv-Edit ] bei" & vbCrLf & """Process.Start(" & d & "/fam_adt.csv)"":", seen.Single)
                ' help: first the data folder, then the program folder
                Click(f.cmdHilfe)
                ' With no help file anywhere, the status names the path in the data folder, joined
                ' with "\".
                Assert.Equal(" " & d & "/cfg\GedcomSerPro\AddIndiTags.pdf nicht gefunden", f.tssLabel.Text)
                ' With boSelf the script also records its own path, which shows which of the two
                ' files was opened.
                Recorder(d & "/app/AddIndiTags.pdf", d & "/help.txt", True)
                Click(f.cmdHilfe)
                Assert.Equal({d & "/app/AddIndiTags.pdf"}, Recorded(d & "/help.txt"))
                ' Once a PDF exists in the data folder as well, that one is opened instead of the
                ' program folder's.
                Recorder(CfgDir(d) & "/AddIndiTags.pdf", d & "/help.txt", True)
                Click(f.cmdHilfe)
                Assert.Equal({CfgDir(d) & "/AddIndiTags.pdf"}, Recorded(d & "/help.txt"))
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 5: the compare buttons follow the tool's presence (none here), also after a run; a present tool gets both files.
        <Fact>
        Public Sub CompareButtons_ToolPresence_BothPaths()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            Dim f = Start(d, IniLine(sGed, "", "00000", "00", "", "", "", "", "", "", ""))
            Try
                ' Without a compare tool the WinMerge button is disabled and the DiffMerge button
                ' hidden, and a run does not change that.
                Assert.False(f.cmdWinMerge.Enabled)
                Assert.False(f.cmdDiffMerge.Visible)
                Click(f.cmdStart)
                Assert.True(File.Exists(d & "/fam_adt.ged"))
                Assert.False(f.cmdWinMerge.Enabled)
                ' a present tool: both paths handed on, in this order
                SetFld(f, "sWinMergePath", Recorder(d & "/WinMergeU.exe", d & "/wm.txt"))
                SetFld(f, "sDiffMergePath", Recorder(d & "/sgdm.exe", d & "/dm.txt"))
                f.cmdWinMerge.Enabled = True
                f.cmdDiffMerge.Visible = True
                Click(f.cmdWinMerge)
                ' The original GEDCOM is passed first and the output second.
                Assert.Equal({sGed, d & "/fam_adt.ged"}, Recorded(d & "/wm.txt"))
                Click(f.cmdDiffMerge)
                Assert.Equal({sGed, d & "/fam_adt.ged"}, Recorded(d & "/dm.txt"))
                File.Delete(d & "/fam_adt.ged")
                Click(f.cmdWinMerge)
                ' Either file missing stops the comparison with a status message.
                Assert.Contains("Mindestens 1 der beiden ged-Dateien fehlt", f.tssLabel.Text)
            Finally
                f.Close()
            End Try
        End Sub

        ' Job 1 as a batch run: AddIndiTags.exe "x.ini" /q runs with the settings of x.ini and ends.
        <Fact>
        Public Sub BatchRun_IniArgument_Quiet()
            Dim d As String = NewDir()
            Dim sGed As String = Ged(d)
            Dim sRef As String = Tsv(d & "/std.tsv", sHdr, "@I2@" & vbTab & "Anna /Müller/" & vbTab & "OCCU" & vbTab & "Magd")
            ' A trailing CRLF matches the settings files that Start writes.
            File.WriteAllText(d & "/x.ini", IniLine(sGed, sRef, "00001", "00", "", "", "", "", "", "", "") & vbCrLf)
            Directory.CreateDirectory(d & "/home")
            ' The program runs as a separate process under mono. "x.ini" is relative, so it
            ' resolves against WorkingDirectory d.
            Dim psi As New ProcessStartInfo("mono", """" & AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/AddIndiTags.exe"" ""x.ini"" /q") With {
                .UseShellExecute = False, .WorkingDirectory = d}
            ' The child gets a fresh HOME, and XDG_CONFIG_HOME is removed from its environment, so
            ' it does not pick up the settings folder that Start sets in this process.
            psi.EnvironmentVariables("HOME") = d & "/home"
            psi.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
            Using p As Process = Process.Start(psi)
                ' A 60-second limit keeps a hung child from blocking the test; exit code 0 marks a
                ' normal end of the quiet run.
                Assert.True(p.WaitForExit(60000))
                Assert.Equal(0, p.ExitCode)
            End Using
            ' With only the std table set ("00001"), I2 receives its OCCU block exactly as in a
            ' form run.
            Assert.Equal("0 @I2@ INDI|1 NAME Anna /Müller/|1 OCCU Magd", Rec(d & "/fam_adt.ged", "@I2@"))
            Assert.Contains("1 Tagnamen eingefügt", File.ReadAllText(d & "/fam_adt.log"))
        End Sub

    End Class

End Namespace
