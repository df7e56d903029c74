' ****************************************************************************************************
' *** "Reference Date Into Gedcom Files"
' *** One needs 2 files:
' **  1. gedcom file (*.ged) file to get the stuff inserted to
' ***          at each INDI record with a unique ID an array will be filled with data from various sources
' **  2.tsv file (results from FTM reports):
' ***         a single line that repeats for each INDI record
' ***      it consists of those @I1234@ unique ID followed by the associated data, which apply to the INDI record
' *****************************************************************************************************

Public Partial Class FrmAddIndiTags : Inherits Form

#Region "local variables"

#Region "Class submodule variables"

    ' FrmAddIndiTags Language indexed arrays

#End Region 'Class submodule variables 

#Region "controls"

#End Region 'controls

#End Region 'local variables 

#Region "form related subs, functions"

    ''' <summary>
    ''' Fills the form's captions, tooltips and the three language-indexed string arrays lMs, lMb
    ''' and lMl with German text, but only when boDe is True. When it is False, nothing here is
    ''' assigned, so every caption and array slot keeps what it held before the call. The arrays are
    ''' written by fixed index, so lMs needs at least 11 slots, lMb 41 and lMl 12, or the first
    ''' out-of-range assignment throws an IndexOutOfRangeException.
    ''' </summary>
    Private Sub GetLngData(ByVal boDe As Boolean)
        ' ****************************************************************************
        ' *** Load constant language variables
        ' *** Use a combined text-box for multiple lines
        ' *** replace \r\n with Environment.Newline to be machine independent
        ' *** variables are replaced eg %1 by: sTmp2 = Replace(sTmp, "%1", value)
        ' ****************************************************************************

        If boDe Then
            ' sPgmName is read once, at the moment of the call, so it must already be set. A later
            ' change to it does not update this caption, nor the values stored in lMb(12) and
            ' lMb(18) below.
            Text = "Map Dienste - " & sPgmName
            lblTitel.Text = "Zufügen zusätzlicher Daten zu INDI Datensätzen"

            tabBase.Text = " Basis Daten "
            tabRef1.Text = " Ref-Dateien + Optionen "
            tabExplGen.Text = " Erklärung "

            ' vbNewLine splits the explanation into two label lines. Inside a literal, a doubled
            ' quote yields one quote character, so the label shows the output name pattern in
            ' quotes.
            lblExplain1.Text = "Programm liest jeden Datensatz ein und fügt, basierend auf entsprechende Referenztabellen, die betroffenen Tags mit" & vbNewLine &
                "ihren Daten in INDI Datensätze ein. Eine neue ged-Datei wird als ""*_adt.ged"" geschrieben. Eine log-Datei wird erstellt."

            grpGedDatei.Text = "Verarbeitung der ged-Datei"
            lblGedNeu.Text = "Ergebnis-Datei - gespeichert unter:"

            chkRefStdTag.Text = "Standard Tag Verarbeitung"
            chkRefStammN.Text = "Stammnamen Verarbeitung"

            chkCsv.Text = "Erstelle csv-Datei (INDI Id, NAME, BIRT.DATE)"
            chkOut.Text = "Log auch ""englisch"""

            grpOptionStdTag.Text = "Auswahl der Referenzdatei + Optionen für Standard Tags"
            chkErrRefS.Text = "Liste Fehler in Ref-Datei"
            chkNoRefS.Text = "Liste nicht verwendete Einträge"
            chkSupN.Text = "Unterdrücke NAME Texte"
            lblSupN.Text = "wie in ged-Datei + mehrere durch "";"" getrennt"
            chkNoNOS.Text = "Liste INDI ohne Ref-Eintrag"

            grpOptStammN.Text = "Auswahl der Referenzdatei + Optionen für Stammnamen"
            chkUnusedStammN.Text = "Liste nicht verwendete Stammnamen"
            chkNotFndIndiStN.Text = "Liste nicht gefundene INDI Ids"
            chkSupStN.Text = "Übergehe NAME Texte"
            lblSupStN.Text = "wie in ged-Datei + mehrere durch "";"" getrennt"

            ' The ampersand marks the next letter as the access key, so Alt+N activates cmdNeu and
            ' Alt+C activates cmdClose; the ampersand itself is not displayed.
            cmdNeu.Text = "&Neu"
            cmdClose.Text = "S&chließen"

            lblGenExpl24.Text = "Es erfolgt keine Prüfung der ged-Datei auf Struktur- oder Datenfehler! Hier helfen die ""BRITETIX Analyse- und Validier-Programme""."

            ' SetToolTip replaces any text already attached to that control, so running this
            ' method again overwrites the hints instead of stacking them.
            ToolTip1.SetToolTip(cmdGedLade, "Öffnet Standard Dialog zum Laden einer ged-Datei")
            ToolTip1.SetToolTip(cmdEditGed, "Editieren der ged-Datei mittels Texteditor bzw. GedShow")
            ToolTip1.SetToolTip(cmdEditTxtN, "Editieren der ged-Datei mittels Texteditor bzw. GedShow")
            ToolTip1.SetToolTip(cmdNeu, "Initialisiere Einträge")
            ToolTip1.SetToolTip(cmdStart, "Startet der Analyse")
            ToolTip1.SetToolTip(cmdEditLog, "Editieren der log-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdClose, "Schliesst das Programm")
            ToolTip1.SetToolTip(cmdInfo, "Zeigt Speicherort der ini-Datei an")

            ToolTip1.SetToolTip(chkCsv, "Erstellt eine csv-Datei mit diesen 3 Spalten")
            ToolTip1.SetToolTip(chkSupStN, "Für diese NAME Texte der ged-Datei wird kein Stammname zugefügt.")
            ToolTip1.SetToolTip(chkOut, "Zusätzlich zur deutschen wird eine englische log-Datei geschrieben")

            ToolTip1.SetToolTip(chkErrRefS, "Listet Fehler in NAME Texten und Standard Tag Daten")
            ToolTip1.SetToolTip(chkNoRefS, "Listet die Einträge der Ref-Datei, die nicht in der ged-Datei gefunden wurden")
            ToolTip1.SetToolTip(chkNoNOS, "Listet die Personen, für die keine Daten eingetragen wurden")

            ToolTip1.SetToolTip(chkUnusedStammN, "Listet die Einträge der Ref-Datei, die nicht in der ged-Datei gefunden wurden")
            ToolTip1.SetToolTip(chkNotFndIndiStN, "Listet die Einträge der Ref-Datei, die nicht in der ged-Datei gefunden wurden")

            ' Dialog filter in the "description|pattern" form; lMb(21) uses the same form for ged
            ' files.
            lMs(0) = "Referenzdatei (*.tsv)|*.tsv"
            lMs(1) = "Zeile Nr. %1: ""%2"" -> Ziffer + Tag fehlerhaft"
            ' The two literals are joined into one line of text, with %1 taking the
            ' changed-structure count and %2 the unused reference entry count.
            lMs(2) = "Abschluss der Konvertierung - Strukturen geändert: %1, " & " Ref-Einträge nicht verwendet: %2"

            ' %1 is the only placeholder here. The text ends with "Zeile-Nr: " and has no
            ' placeholder for the number, so the line number must be appended after it; lMs(5)
            ' ends the same way.
            lMs(3) = "Die Referenzdatei" & vbNewLine &
                "%1" & vbNewLine &
                "kann nicht korrekt verarbeitet werden." & vbNewLine &
                "Sie enthält das Zeichen ""¤"", das vom Programm als Steuerzeichen verwendet wird." & vbNewLine &
                "Dies tritt eigentlich nur dann auf, wenn keine korrekte ""utf-8"" Kodierung vorliegt und z.B. die Umlaute nicht als Umlaut dargestellt ist." & vbNewLine &
                "Gefunden in Zeile-Nr: "

            lMs(4) = "Abbruch wegen ""¤"" Fehler in Referenzdatei"

            lMs(5) = "Die Referenzdatei" & vbNewLine &
                "%1" & vbNewLine &
                "kann nicht korrekt verarbeitet werden." & vbNewLine &
                "Sie hat einen unerwarteten Aufbau in Zeile-Nr: "

            lMs(6) = "Die Referenzdatei" & vbNewLine &
                "%1" & vbNewLine &
                "kann nicht korrekt verarbeitet werden." & vbNewLine &
                "Zeile-Nr: 1 beginnt nicht mit ""1INDI"" (neue Spaltenaufteilung beachten)"

            ' Poses a yes/no question about converting the file. lMs(9) then names the converted
            ' file (%1) and the saved old copy (%2), and lMs(10) names the line where conversion
            ' failed.
            lMs(7) =
                "Die Referenzdatei" & vbNewLine &
                "%1" & vbNewLine &
                "ist in einem alten Format." & vbNewLine &
                vbNewLine &
                "Soll sie jetzt umgewandelt werden?"

            lMs(8) = ""

            lMs(9) =
                "Datei ""%1"" auf neues Format umgewandelt." & vbNewLine &
                "Alte Datei als ""%2"" gesichert." & vbNewLine

            lMs(10) = "Fehler bei der Konvertierung in Zeile: %1" & vbNewLine

            '   Language indexed message boxes
            lMb(0) = "Programm Nachricht"
            ' Two placeholders split over two lines: %1 goes inside the brackets, and %2 goes
            ' inside quotes before the closing colon.
            lMb(1) = "Fehlernachricht in Modul [ %1 ] bei" & vbNewLine & """%2"":"
            lMb(2) = "Info über Ausnahmefehler / Datei Fehler"
            lMb(3) = "! Aktion abgebrochen"
            lMb(4) = "" ' reserved
            lMb(5) = "" ' reserved
            lMb(6) = "!%1-Datei nicht gefunden - bitte korrigieren !!"
            lMb(7) = "Datei ""%1"" nicht gefunden"
            lMb(8) = "Datei konnte nicht gespeichert werden."
            ' Starts with two line breaks, so when it is appended to another message a blank line
            ' separates the two texts.
            lMb(9) = vbNewLine & vbNewLine & "Geben Sie die Datei durch Schließen des entsprechenden Programms (Editor, Browser, ...) frei und versuchen Sie es danach erneut." & vbNewLine & """Abbrechen"" beendet das Programm !"
            lMb(10) = vbNewLine & "Datei konnte nicht geöffnet werden."
            lMb(11) = "Öffnen log-Datei"
            ' Concatenated from sPgmName and ".pdf" at call time. lMb(13) begins with a space so
            ' it can directly follow a name.
            lMb(12) = sPgmName & ".pdf"
            lMb(13) = " nicht gefunden"
            lMb(14) = "!Mindestens 1 der beiden ged-Dateien fehlt"
            lMb(15) = "!Fehler in Definitionen - Korrigiere rote Felder"
            lMb(16) = "" ' RESERVED
            lMb(17) = "" ' RESERVED
            ' Ends with "Version " and a trailing space, so whatever is appended follows directly.
            lMb(18) = "// ini-Datei von " & sPgmName & ", Version "
            lMb(19) = "" ' RESERVED
            lMb(20) = "Lade eine ged-Datei + wähle Definitionen"
            lMb(21) = "Datendateien (*.ged)|*.ged"
            ' Unlike lMs(3), this text has no placeholder and no trailing line number; it is
            ' complete as written.
            lMb(22) = "Die ged-Datei kann nicht korrekt verarbeitet werden." & vbNewLine &
                "Sie enthält das Zeichen ""¤"", das vom Programm als Steuerzeichen verwendet wird." & vbNewLine &
                "Dies tritt eigentlich nur dann auf, wenn durch ""copy + paste"" Daten mit Umlauten aus anderen Dateien mit unterschiedlichem Zeichensatz eingefügt wurden." & vbNewLine &
                "Das ""Gedcom Analyse"" Programm zeigt optional die betreffenden Zeilen-Nrn."
            lMb(23) = "!Die ged-Datei muss utf-8 kodiert sein. Bitte mit dem Konverter korrigieren!"
            lMb(24) = "! keine Daten in ged-Datei gefunden"
            lMb(25) = """0 HEAD"" Zeile fehlt in ged-Datei"
            lMb(26) = "" ' RESERVED
            lMb(27) = "" ' RESERVED
            lMb(28) = "Erstellt am "
            ' lMb(29) to lMb(31) are fragments with unbalanced quotes that are meant to be joined.
            ' For a base file a.ged, lMb(29) & "a.ged" & lMb(30) gives Basis: "a.ged" vom,
            ' followed by whatever is appended next.
            lMb(29) = "Basis: """
            lMb(30) = """ vom "
            lMb(31) = "Ergebnisdatei: """
            ' The leading colon and space mean other text comes before this fragment; with %1
            ' replaced by ged it reads ": Start lesen der ged-Datei".
            lMb(32) = ": Start lesen der %1-Datei"
            lMb(33) = "Zeilen gelesen - "
            lMb(34) = "modifiziert durch ""%1"" "
            lMb(35) = "aus Originaldatei ""%1"" vom: "
            lMb(36) = ": Abschluss der Konvertierung"
            ' The leading " - " on lMb(37) and lMb(38) lets them follow a count; for example, 500
            ' & lMb(37) gives "500 - Zeilen gelesen aus Basis-Datei".
            lMb(37) = " - Zeilen gelesen aus Basis-Datei"
            lMb(38) = " - Zeilen geschrieben in Ergebnis-Datei"
            lMb(39) = "" ' RESERVED
            lMb(40) = "" ' RESERVED

            '   Language indexed license messages
            lMl(0) = "Wegen fehlender Lizenz keine Ausgabe möglich"
            lMl(1) = "nicht lizenziert"
            ' %1 takes a name inside quotes, and the request for a new version appears on the
            ' second line.
            lMl(2) = "Diese Version von ""%1"" ist nicht mehr lauffähig." & vbNewLine &
                "Bitte besorgen Sie sich eine neue Version"
            lMl(3) = "Kein gültiger Lizenzschlüssel für dieses Programm gefunden." & vbNewLine &
                "Die Ausgabe wird daher limitiert!"
            lMl(4) = "Die maximale Anzahl Testläufe ohne Lizenz ist überschritten !" & vbNewLine &
                "Ohne gültigen Lizenzschlüssel kann das Programm nicht mehr ausgeführt werden."
            lMl(5) = "Fehlende Lizenz für "
            lMl(6) = "  -  Lizenz fehlt"
            lMl(7) = vbNewLine & "Gespeicherte Lizenzen:"
            lMl(8) = vbNewLine & "Keine Lizenz gefunden"
            ' lMl(10) places each folder on its own line under its label, with %1 for the program
            ' folder and %2 for the data folder.
            lMl(9) = "%1 Ordner + Lizenzen"
            lMl(10) = "Programmordner:" & vbNewLine & "%1" & vbNewLine & "Datenordner:" & vbNewLine & "%2"
            lMl(11) = "Freeware"

        End If

    End Sub ' GetLngData

#End Region 'form related subs, functions

End Class 'FrmAddIndiTags
