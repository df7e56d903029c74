' Switches the main form's visible texts between German and English. It overwrites captions, group
' titles, button labels and tooltips in one pass, and also relabels the two small dialogs
' frmProbSuch and frmGoToId. It also fills the string table lMs, indexed 0 to 65, with message
' texts, a file-dialog filter, format templates with placeholders, and a help file name, which
' other code of the class reads by number. Each call assigns the same targets again, so calling
' GetLngData a second time with the other flag re-translates every text that is set in both
' branches. sPgmName is read during the call, so it must hold its value beforehand.
Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' boDe picks German when True; any False call falls through to the English block, so English
    ''' is the default. The method returns nothing and works only through its side effects on
    ''' controls, tooltips and the lMs table.
    ''' </summary>
    Private Sub GetLngData(boDe As Boolean)
        ' Set before the language branch because the "Util - " prefix is the same in both
        ' languages. sPgmName is read at this moment, so a later change to it does not reach the
        ' title until GetLngData runs again.
        Text = "Util - " & sPgmName
        ' German block. A control or lMs index assigned in only one of the two blocks keeps
        ' whatever text it had before when the language is switched, so both blocks have to be
        ' edited together.
        If boDe Then ' Deutsch --------------------------------------
            lblTitel.Text = "Anzeigen Datensätze der ged-Datei"
            tabBase.Text = " Selektion & Ausgabe "
            tabOptions.Text = " Optionen "
            tabColor.Text = " Farbdefinitionen "
            lblExplain1.Text = "Programm liest die Datensätze der ged-Datei und ermöglicht die Darstellung in jeweils separate permanente Fenster."
            grpGedDatei.Text = "Verarbeite ged-Datei"
            grpOut.Text = "Datenausgabe"
            grpGeneral.Text = "Optionen - Generell"
            lblFont.Text = "Schriftgröße der Listenfelder"
            grpOptMain.Text = "Optionen - Hauptfenster"
            chkTimeAdd.Text = "Lebenszeit"
            chkColor.Text = "Farbe"
            grpOptScreens.Text = "Optionen - Anzeigefenster"
            lblOptRec.Text = "Fensterbreite Datensatz Anzeige"
            lblOptUse.Text = "Fensterbreite Referenz in ... Anzeige"
            grpColor.Text = "Farbwahl - Text- und Hintergrundfarben"
            lblColor.Text = "Farbwahl"
            ' vbCrLf inserts a carriage return plus line feed, which splits the label into three
            ' lines. The trailing underscore only continues the single statement over several
            ' source lines and adds nothing to the string.
            lblColExpl.Text = "Zur Festlegung einer Farbe bitte erst die Farbe wählen," & vbCrLf _
                & "danach durch Klick auf den entsprechenden Schaltknopf" & vbCrLf _
                & "die Zuordnung für den Text bzw. Hintergrund."
            ' A doubled quote inside a VB string literal yields one quote character, so the group
            ' title shows the word Farbwahl enclosed in quotes.
            grpColBg.Text = "Wahl der Hintergrundfarben - ""Farbwahl"" oben"
            lblColorBg.Text = "Hintergrundfarben: Datensatz Referenz, Datensatzliste"
            cmdNewBc.Text = "Neu"
            grpColText.Text = "Wahl der Textfarben - ""Farbwahl"" links"
            lblColorFg.Text = "Textfarben: Liste der betreffende Tags - Rest in Schwarz"
            grpTagCol.Text = "Individuelle Tag/Farben Kombination - ""Farbwahl"" oben"
            ' The H in "H=Hintergrund" matches the H1 to H4 button captions set a few lines below,
            ' just as the English text uses B with B1 to B4. Changing the letter in one place
            ' without the other makes the help text disagree with the buttons.
            lblTagCol.Text = "Eingabe gewünschte Tag Namen, mehrere durch "" "" getrennt, max 4 Tags/Feld. Farbzuordnung: T=Text H=Hintergrund"
            chkTagColSW.Text = "Rest in Schwarz/Weiß"
            cmdDelTagCol.Text = "Neu"
            cmdColB1.Text = "H1"
            cmdColB2.Text = "H2"
            cmdColB3.Text = "H3"
            cmdColB4.Text = "H4"
            cmdNewFc.Text = "Neu"
            ' In a Windows Forms caption the ampersand is not displayed; it underlines the next
            ' letter and makes it the Alt access key. Here that gives Alt+N for this button and
            ' Alt+C for S&chließen.
            cmdNeu.Text = "&Neu"
            cmdClose.Text = "S&chließen"

            ' The name-search dialog is relabelled from the main form so it follows the same
            ' language flag. Only its given-name label and its search button are translated in
            ' this method.
            frmProbSuch.lblVorName.Text = "Vorname"
            frmProbSuch.cmdSuch.Text = "Suchen"

            ' The Go-to-Id dialog receives its window title, its prompt and its button caption
            ' from here, in step with the main form's language.
            frmGoToId.Text = "Gehe zu Id-Nr."
            frmGoToId.lblGoToId.Text = "Datensatz Nummer (exakt)"
            frmGoToId.cmdSuch.Text = "Suchen"

            ' ToolTip1 and ToolTip2 are separate ToolTip components. SetToolTip replaces only the
            ' text a control already has on that same component, so a control needs the same
            ' component in both branches for a switch to replace its tip.
            ToolTip1.SetToolTip(cmdGedLade, "Öffnet Standard Dialog zum Laden einer ged-Datei")
            ToolTip1.SetToolTip(cmdEditGed, "Editieren der ged-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdNeu, "Initialisiere Einträge")
            ToolTip1.SetToolTip(cmdStart, "Startet der Analyse")
            ToolTip1.SetToolTip(cmdClose, "Schliesst das Programm")
            ToolTip1.SetToolTip(cmdIndi, "Listet die INDI Daten")
            ToolTip1.SetToolTip(cmdFam, "Listet die FAM Daten")
            ToolTip1.SetToolTip(cmdNote, "Listet die NOTE/SNOTE Daten")
            ToolTip1.SetToolTip(cmdSour, "Listet die SOUR Daten")
            ToolTip1.SetToolTip(cmdObje, "Listet die OBJE Daten")
            ToolTip1.SetToolTip(cmdLoc, "Listet die _LOC Daten")
            ToolTip1.SetToolTip(cmdRepo, "Listet die REPO + ggf unbekannte Daten")
            ' Multi-line tooltips are built by joining sentences with vbCrLf, and the tooltip
            ' window shows each segment on its own line.
            ToolTip1.SetToolTip(chkNameAdd, "Fügt bei INDI, FAM, _LOC + REPO Inhalt des NAME Tags," & vbCrLf _
                & "bei OBJE Inhalt des FILE Tags, bei NOTE/SNOTE den Text ein.")
            ToolTip1.SetToolTip(chkTimeAdd, "Fügt bei Personen zum Namen die Lebenszeit von-bis JJJJ ein")
            ToolTip1.SetToolTip(chkTimeDate, "Fügt für Lebenszeit an Stelle von JJJJ den Date Text ein")
            ' The 100- and 50-character figures are only part of the tooltip wording. This method
            ' sets no limit, so changing the real truncation elsewhere needs a matching edit to
            ' this text in both languages.
            ToolTip2.SetToolTip(chkTrim, "Begrenzt die Ausgabe im Listenfeld auf 100 Zeichen." & vbCrLf _
                & "Bei mehr Text wird ""..."" angehängt." & vbCrLf _
                & "Zum Sortieren werden immer nur die ersten 50 Zeichen verwendet." & vbCrLf _
                & "Zum Suchen wird der komplette Text verwendet.")
            ToolTip2.SetToolTip(chkColor, "Gibt die Daten des Datensatzes farbig aus." & vbCrLf _
                & "Wenn nicht gewählt In schwarz/grau.")
            ToolTip2.SetToolTip(cmdFile, "Speichert den kompletten Inhalt des Listenfeldes In" & vbCrLf _
                & "eine Datei ""_gedshow_xxx.txt"" im Ordner der ged-Datei." & vbCrLf _
                & """xxx"" entspricht dem Datensatztyp INDI, FAM, ..." & vbCrLf _
                & "Nur der angezeigte Datensatztyp wird gespeichert.")
            ' The tip describes a click cycle: for FAM lists, sort by HUSB, then by WIFE, then
            ' back to the original order; for other lists it toggles between sorted and original
            ' order.
            ToolTip1.SetToolTip(cmdSort, "Sortiert die Liste nach Nachname + Vorname bzw. Text." & vbCrLf _
                & "FAM: 1. Klick sortiert nach HUSB, 2. Klick nach WIFE, erneuter Klick Original" & vbCrLf _
                & "andere:  1. Klick sortiert, erneuten Klick Original Reihenfolge.")
            ToolTip2.SetToolTip(cmdSuch, "Öffnet ein Fenster zum Suchen von Nachname + Vorname bzw. Text." & vbCrLf _
                & "Nach Eingabe der Suchwerte werden die Texte der Liste geprüft und die" & vbCrLf _
                & "gefundene Personen, Familien bzw. Datensätze werden sortiert dargestellt.")
            ToolTip2.SetToolTip(cmdGo, "Öffnet ein Fenster zum Suchen einer Datensatz-Nr." & vbCrLf _
                & "Nach Eingabe des Suchwertes werden die Id's der Liste geprüft" & vbCrLf _
                & "und die gefundene Id an die erste Stelle des Fensters gerollt." & vbCrLf _
                & "Wird eine Id nicht gefunden (Falscheingabe) wird an die erste Stelle gerollt.")

            ToolTip1.SetToolTip(cmdCopy, "Füllt Zwischenablage mit Daten des Listenfelds")
            ' This tip is attached to the frmProbSuch form itself rather than to a single input
            ' box, and it uses that dialog's own ToolTip1 component, not the main form's.
            frmProbSuch.ToolTip1.SetToolTip(frmProbSuch,
                "Kleinbuchstaben + Jokerzeichen * # ? erlaubt" & vbCrLf _
                    & "Min. 1 Feld muß gefüllt sein" & vbCrLf _
                    & """Enter"" in Feld schließt Fenster und startet Suche")

            ' Here the tip goes on the txtId box of the Go-to-Id dialog, again through that
            ' dialog's own ToolTip1. It explains that surrounding @ signs may be left out.
            frmGoToId.ToolTip1.SetToolTip(frmGoToId.txtId,
                "Exakte Schreibweise erforderlich." & vbCrLf _
                    & "Einschließende @ können weg gelassen werden." & vbCrLf _
                    & """Enter"" in Feld schließt Fenster und startet Suche")

            ' All four tag-name boxes carry the same text. The four-tags-per-field limit it states
            ' is the same one that message lMs(63) reports.
            ToolTip1.SetToolTip(txtColTB1, "Eingabe von max 4 Tagnamen, durch Leerzeichen getrennt")
            ToolTip1.SetToolTip(txtColTB2, "Eingabe von max 4 Tagnamen, durch Leerzeichen getrennt")
            ToolTip1.SetToolTip(txtColTB3, "Eingabe von max 4 Tagnamen, durch Leerzeichen getrennt")
            ToolTip1.SetToolTip(txtColTB4, "Eingabe von max 4 Tagnamen, durch Leerzeichen getrennt")
            ToolTip1.SetToolTip(chkTagColSW, "Inaktiviert die oberen Farbzuweisungen und" & vbCrLf _
                & "setzt deren Farben temporär auf schwarz/weiß")
            ToolTip1.SetToolTip(cmdNewBc, "Setzt auf Systemwerte zurück")
            ToolTip1.SetToolTip(cmdNewFc, "Setzt auf Systemwerte zurück")
            ToolTip1.SetToolTip(cmdDelTagCol, "Setzt auf Systemwerte zurück + löscht die Tagnamen")
            ' The wording names White and Black as defaults and says Transparent is rejected. The
            ' color names must match the language of the color list shown in cmbColor.
            ToolTip2.SetToolTip(cmbColor, """Transparent"" wird nicht akzeptiert!" & vbCrLf _
                & "Standard für Hintergrund ist immer ""Weiß"" und für Textfarbe ""Schwarz"".")

            ' lMs(0) follows the file-dialog Filter syntax: a display description, a pipe, then
            ' the pattern. When translating, only the part before the pipe may change; the pipe
            ' and *.ged must stay intact, or the dialog filter breaks.
            lMs(0) = "Datendateien (*.ged)|*.ged"
            lMs(1) = "Füllt Zwischenablage mit Daten des Listenfelds"
            lMs(2) = "Lade eine ged-Datei + wähle Definitionen"
            lMs(3) = "!Keine Texte gefunden"
            lMs(4) = "!Fehler In Definitionen - Korrigiere rote Felder"
            ' Built by concatenation, so the value sPgmName has during this call is fixed into the
            ' entry. The text ends after "Version " with a trailing space, and the leading // is
            ' part of the stored string.
            lMs(5) = "// ini-Datei von " & sPgmName & ", Version "
            ' %1 and %2 are placeholder markers inside the text, and the entry ends with a line
            ' break. A translation must keep the same markers at this index in both languages so
            ' the same substitution works in either.
            lMs(6) = "Fehlernachricht In Modul [ %1 ] bei ""%2"": " & vbCrLf
            lMs(7) = vbCrLf & "Datei konnte nicht gespeichert werden."
            lMs(8) = "Info über Ausnahmefehler / Datei Fehler"
            lMs(9) = "! Aktion abgebrochen"
            lMs(10) = "ged-Datei nicht gefunden"
            lMs(11) = "ged-Datei nicht angegeben"
            lMs(12) = "Erstellen Referenzlisten -> "
            lMs(13) = "Nachname"
            ' %1 is the only placeholder here. The German and English entries at this index must
            ' both keep it.
            lMs(14) = "%1 Zeilen"
            lMs(15) = "Datenordner: Speicherplatz der ini-Datei"

            ' Three placeholders, %1 to %3, appear in the same order in both languages. By the
            ' wording they stand for the line count, the number of INDI records and the number of
            ' FAM records.
            lMs(16) = "Datei: %1 Zeilen, Datensätze: %2 INDI, %3 FAM"
            lMs(17) = "$Initialisiere Daten"
            lMs(18) = "Aufbereiten "
            ' Several entries begin with ! or $. Those characters are part of the stored text, so
            ' they reach whatever code reads the entry.
            lMs(19) = "!Zeichensatz ist ""%1"". Nur ASCII, ANSEL, ANSI + UTF-8 verarbeitbar."
            lMs(20) = "!1. Zeile der ged-Datei muß mit ""0 HEAD"" beginnen"
            lMs(21) = "!Keine Partnerschaft gefunden"
            lMs(22) = "!Kein gültiger Suchtext"
            lMs(23) = "!Keine Person gefunden"
            lMs(24) = "Programm Nachricht"
            lMs(25) = "Analyse wegen fehlender Lizenz nicht möglich"
            lMs(26) = "Diese Version ist nicht mehr lauffähig"
            lMs(27) = "Bitte besorgen Sie sich eine neue Version"

            ' Same caption as cmdClose above, including the access-key ampersand, kept in the
            ' table so other code can fetch it by index.
            lMs(28) = "S&chließen"
            lMs(29) = " - Datensatz"
            lMs(30) = " - Referenz in ..."
            lMs(31) = "Suchtext"
            lMs(32) = " gefunden - "
            lMs(33) = " sortiert nach "
            lMs(34) = "Nach/Vornamen"
            lMs(35) = ""
            lMs(36) = "! Keine Daten gefunden für "
            lMs(37) = "$ Keine Farbe gewählt"
            lMs(38) = " Zeilen in Zwischenablage kopiert"
            lMs(39) = ""
            lMs(40) = " Zeilen gelesen - "
            lMs(41) = "Ausgabe Liste "
            lMs(42) = " Sortieren"
            lMs(43) = " Suchen"
            lMs(44) = "Suchen + Ausgabe von ""Referenz in ..."""

            lMs(45) = "Personensuche"
            lMs(46) = "Partnerschaftssuche"
            lMs(47) = "Notizensuche"
            lMs(48) = "Quellensuche"
            lMs(49) = "Mediensuche"
            lMs(50) = "Ortssuche"
            lMs(51) = "Aufbewahrungsortsuche"
            lMs(52) = "Erstellt am "
            ' The help file name differs per language, so code that reads this index gets the
            ' German or English document name.
            lMs(53) = "GedShow.pdf"
            lMs(54) = " nicht gefunden"
            lMs(55) = "nicht lizenziert"
            lMs(56) = " Datensätze der Datei ""%1"" vom "
            lMs(57) = "Datei ""%1"" geschrieben"
            ' A two-line message joined with vbCrLf. The deeper indentation of the continuation
            ' line affects only the source layout, not the string.
            lMs(58) = "Die maximale Anzahl Testläufe ohne Lizenz ist überschritten !" & vbCrLf _
                              & "Ohne gültigen Lizenzschlüssel kann das Programm nicht mehr ausgeführt werden."
            lMs(59) = "Fehlende Lizenz für "
            lMs(60) = "  -  Lizenz fehlt"
            lMs(61) = "ID's sortieren + reduzieren"
            lMs(62) = ""
            lMs(63) = "! > 4 Tags/Feld in ""Individuelle Tagnamen"" - bitte korrigieren"
            lMs(64) = "Kein gültiger Lizenzschlüssel für dieses Programm gefunden." & vbCrLf _
                & "Die Ausgabe wird daher limitiert!"
            ' Index 65 is the highest written. lMs must already have room for it before this
            ' method runs, because writing past its upper bound raises an exception instead of
            ' growing the table.
            lMs(65) = "Diese Version von ""%1"" ist nicht mehr lauffähig." & vbCrLf _
                & "Bitte besorgen Sie sich eine neue Version"

        Else                    ' English --------------------------------------
            ' English block, taken whenever boDe is False. Callers pick lMs texts only by number,
            ' so each index here has to carry the same kind of message, with the same placeholders
            ' and leading marker characters, as in the German block.
            lblTitel.Text = "Show Records of the ged-file"
            tabBase.Text = " Selections & Output "
            tabOptions.Text = " Options "
            tabColor.Text = " Color definitions "
            lblExplain1.Text = "Program reads the data records of the ged file and allows for every record the display in separate permanent screens."
            grpGedDatei.Text = "Scan ged-file"
            grpOut.Text = "Output of data"
            grpGeneral.Text = "Options - General"
            lblFont.Text = "Font size of the list boxes"
            grpOptMain.Text = "Options - Main screen"
            chkTimeAdd.Text = "Lifetime"
            chkColor.Text = "Color"
            grpOptScreens.Text = "Options - Display screens"
            lblOptRec.Text = "Screen width for Record display"
            lblOptUse.Text = "Screen width for Reference in ... display"
            grpColor.Text = "Color selection Text- and Background colors"
            lblColor.Text = "Color selection"
            lblColExpl.Text = "To define a color, please select the color first," & vbCrLf _
                & "then click the corresponding button to assign" & vbCrLf _
                & "to the desired text or background."
            grpColBg.Text = "Select Background colors - Use ""Color selection"" above"
            lblColorBg.Text = "Bachground colors: Record reference, Record list"
            cmdNewBc.Text = "New"
            grpColText.Text = "Select Text colors - Use ""Color selection"" left"
            lblColorFg.Text = "Text colors: List of affected tags - Others in Black"
            grpTagCol.Text = "Individual Tag/Color combinations - Use ""Color selection"" above"
            lblTagCol.Text = "Enter required Tag names, multiple separated by "" "", max 4 Tags/field. Color assignment: T=Text B=Background"
            chkTagColSW.Text = "Others in black/white"
            cmdDelTagCol.Text = "New"
            ' B for Background here matches the "B=Background" hint in the lblTagCol text just
            ' above, replacing the German H.
            cmdColB1.Text = "B1"
            cmdColB2.Text = "B2"
            cmdColB3.Text = "B3"
            cmdColB4.Text = "B4"
            cmdNewFc.Text = "New"
            ' Access keys in English are Alt+N for New and Alt+C for Close, using the same
            ' ampersand convention as the German captions.
            cmdNeu.Text = "&New"
            cmdClose.Text = "&Close"

            frmProbSuch.lblVorName.Text = "Given name"
            frmProbSuch.cmdSuch.Text = "Search"

            frmGoToId.Text = "Goto Id-nbr."
            frmGoToId.lblGoToId.Text = "Record number (exact)"
            frmGoToId.cmdSuch.Text = "Search"

            ToolTip1.SetToolTip(cmdGedLade, "Opens the standard dialog to load a ged-file")
            ToolTip1.SetToolTip(cmdEditGed, "Edit the ged-file by the text editor")
            ToolTip1.SetToolTip(cmdNeu, "Initialize values")
            ToolTip1.SetToolTip(cmdStart, "Starts analysis")
            ToolTip1.SetToolTip(cmdClose, "Closes the program")
            ToolTip1.SetToolTip(cmdIndi, "Lists the INDI data")
            ToolTip1.SetToolTip(cmdFam, "Lists the FAM data")
            ToolTip1.SetToolTip(cmdNote, "Lists the NOTE/SNOTE data")
            ToolTip1.SetToolTip(cmdSour, "Lists the SOUR data")
            ToolTip1.SetToolTip(cmdObje, "Lists the OBJE data")
            ToolTip1.SetToolTip(cmdLoc, "Lists the _LOC data")
            ToolTip1.SetToolTip(cmdRepo, "Lists the REPO + i.a. unknown data")
            ToolTip1.SetToolTip(chkNameAdd, "Adds for INDI, FAM, _LOC + REPO the content of the NAME tag," & vbCrLf _
                & "for OBJE content of the FILE tag, for NOTE/SNOTE the text.")
            ToolTip1.SetToolTip(chkTimeAdd, "Adds for persons in addition to Name the Lifetime from-to YYYY")
            ToolTip1.SetToolTip(chkTimeDate, "Adds for Lifetime DATE Text instead of YYYY")
            ToolTip2.SetToolTip(chkTrim, "Truncates the text of the list box at 100 chars." & vbCrLf _
                & "If more text follows ""..."" will be appended." & vbCrLf _
                & "For sorting the first 50 chars will be used." & vbCrLf _
                & "For searching the complete text will be used.")
            ToolTip2.SetToolTip(chkColor, "Shows the data of the record in colors." & vbCrLf _
                & "If not selected in black + grey.")
            ToolTip2.SetToolTip(cmdFile, "Saves the complete content of the list field in" & vbCrLf _
                & "a file ""_gedshow_xxx.txt"" in the folder of the ged-file." & vbCrLf _
                & """xxx"" corresponds to the record type INDI, FAM, ..." & vbCrLf _
                & "Only the record type listed will be saved.")
            ' Tooltip for the button that shows where the ini file is stored, matching the "Data
            ' folder" wording of lMs(15).
            ToolTip1.SetToolTip(cmdInfo, "Shows the storage place of the ini-file")
            ToolTip2.SetToolTip(cmdSort, "Sorts the list by surname + given name resp. text." & vbCrLf _
                & "FAM: 1st click sorts by HUSB, 2nd click by WIFE, 3rd click original" & vbCrLf _
                & "others: 1st click sorts, additional click original sequence.")
            ToolTip2.SetToolTip(cmdSuch, "Opens a screen for searching surname + given name resp. text." & vbCrLf _
                & "After entering the search criteria the text of the list will be checked and" & vbCrLf _
                & "the persons, families resp. records found will be sorted and listed.")
            ToolTip2.SetToolTip(cmdGo, "Opens a screen for searching a record Id." & vbCrLf _
                & "After entering the search criteria the Id-numbers of the list will be" & vbCrLf _
                & "checked and the Id found will be scrolled to the 1st position of the screen." & vbCrLf _
                & "If the entered Id is not found (wrong input) the 1st position will be on top.")
            ToolTip1.SetToolTip(cmdCopy, "Fills Clipboard with ListBox data")
            ' The same search help as the German branch, attached to the whole frmProbSuch form
            ' through its own ToolTip1.
            frmProbSuch.ToolTip1.SetToolTip(frmProbSuch,
                "Small letters + wildcard * # ? allowed" & vbCrLf _
                & "Min. 1 field must be filled." & vbCrLf _
                & """Enter"" in field closes screen + starts search.")

            frmGoToId.ToolTip1.SetToolTip(frmGoToId.txtId,
                "Exact notation required." & vbCrLf _
                    & "Surrounding @ can be omitted." & vbCrLf _
                    & """Enter"" in field closes screen + starts search")

            ToolTip1.SetToolTip(txtColTB1, "Input of max 4 Tag names, separated by a blank")
            ToolTip1.SetToolTip(txtColTB2, "Input of max 4 Tag names, separated by a blank")
            ToolTip1.SetToolTip(txtColTB3, "Input of max 4 Tag names, separated by a blank")
            ToolTip1.SetToolTip(txtColTB4, "Input of max 4 Tag names, separated by a blank")
            ToolTip1.SetToolTip(chkTagColSW, "Disables the above color definitions and" & vbCrLf _
                & "changes their color temporarily to black and white")
            ToolTip1.SetToolTip(cmdNewBc, "Resets to system values")
            ToolTip1.SetToolTip(cmdNewFc, "Resets to system values")
            ToolTip1.SetToolTip(cmdDelTagCol, "Resets to system values and empties the fields")
            ToolTip2.SetToolTip(cmbColor, """Transparent"" will not be accepted!" & vbCrLf _
                & "Standard for Background is always ""White"" and for Text ""Black"".")

            ' English description before the same pipe and *.ged pattern, so the file dialog's
            ' Filter string stays valid.
            lMs(0) = "Data file (*.ged)|*.ged"
            lMs(1) = "Fills Clipboard with ListBox data"
            lMs(2) = "Load a ged-file + define selections"
            lMs(3) = "!No text found"
            lMs(4) = "!Error in definitions - Correct the red fields"
            lMs(5) = "// ini-file of " & sPgmName & ", Version "
            ' Keeps %1 and %2 and the final vbCrLf exactly as in the German entry, so any code
            ' that substitutes them works for either language.
            lMs(6) = "Error message in module [ %1 ] for ""%2"": " & vbCrLf
            lMs(7) = vbCrLf & "File couldn't be stored."
            lMs(8) = "Info about exception error / File error"
            lMs(9) = "! Action aborted"
            lMs(10) = "ged-file not found"
            lMs(11) = "ged-file not defined"
            lMs(12) = "Create Reference lists -> "
            lMs(13) = "Surname"
            ' %1 again marks the count to be filled in, as in the German entry at this index.
            lMs(14) = "%1 lines"
            lMs(15) = "Data folder: Storage location of ini-file"

            ' The same three placeholders in the same order as the German entry, so one
            ' substitution routine serves both languages.
            lMs(16) = "File: %1 lines, records: %2 INDI, %3 FAM"
            lMs(17) = "$Initialize data"
            lMs(18) = "Prepare "
            lMs(19) = "!CharSet is ""%1"". Only ASCII, ANSEL, ANSI + UTF-8 allowed."
            lMs(20) = "!1st line of ged-file must start with ""0 HEAD"""
            lMs(21) = "!No partnership found"
            lMs(22) = "!No valid search text"
            lMs(23) = "!No person found"
            lMs(24) = "Program message"
            lMs(25) = "Due to missing license no analysis possible"
            lMs(26) = "This version will no longer run"
            lMs(27) = "Please look for a new version"

            ' Mirrors the cmdClose caption set earlier in this block, including its Alt+C access
            ' key.
            lMs(28) = "&Close"
            lMs(29) = " - Record"
            lMs(30) = " - Reference in ..."
            lMs(31) = "Search text"
            lMs(32) = " found - "
            lMs(33) = " sorted by "
            lMs(34) = "Sur/Given names"
            lMs(35) = ""
            lMs(36) = "! No data found for "
            lMs(37) = "$ No color selected"
            lMs(38) = " lines copied to Clipboard"
            lMs(39) = ""
            lMs(40) = " Lines read - "
            lMs(41) = "Output Lists "
            lMs(42) = " Sorting"
            lMs(43) = " Searching"
            lMs(44) = "Searching + Output of ""Reference in ..."""

            lMs(45) = "Search Person"
            lMs(46) = "Search Partnership"
            lMs(47) = "Search Sources"
            lMs(48) = ""
            lMs(49) = ""
            lMs(50) = "Search Places"
            lMs(51) = "Search Repositories"
            lMs(52) = "Created at "
            ' English counterpart of the help file name in lMs(53). Only the file name changes
            ' here, not the index.
            lMs(53) = "GedShow_e.pdf"
            lMs(54) = " not found"
            lMs(55) = "not licensed"
            lMs(56) = " records of file ""%1"" from "
            lMs(57) = "File ""%1"" written"
            lMs(58) = "The maximum number of testruns without license exceeded !" & vbCrLf _
                              & "Without valid license the program can't start again."
            lMs(59) = "Missing license for "
            lMs(60) = "  -  License missing"
            lMs(61) = "ID's sorting + reducing"
            lMs(62) = ""
            lMs(63) = "! > 4 Tags/field in ""Individual Tag names"" - please correct"
            lMs(64) = "No valid license key found for this program." & vbCrLf _
                & "The output will be limited!"
            ' Last entry written. It keeps the %1 placeholder and puts a second sentence on its
            ' own line after vbCrLf.
            lMs(65) = "This version of ""%1"" will no longer run." & vbCrLf _
                & "Please look for a new version"
        End If
    End Sub

End Class
