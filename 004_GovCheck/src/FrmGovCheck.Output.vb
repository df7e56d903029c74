' Saves the form's results and status output. The collected comparison rows go to a tab-separated
' file, a fresh log file is started per run, prefixed status texts appear in the status strip, and
' the German captions, tooltips and message templates are loaded. TsvOutAbg reads the shared table
' sOut with its row count iOut and the header sHeadN, so these must be filled before it runs; it
' reuses the form-level writer oFiW. Message texts come from the arrays that GetLngData fills:
' lMb(1), lMb(2), lMb(9) and lMb(10) build the retry dialog, lMb(19) and lMb(28) the log header.
Imports System.IO
Imports System.Web

Partial Public Class FrmGovCheck
    Inherits System.Windows.Forms.Form

#Region "Windows-Funktionen"

#End Region ' Windows-Funktionen

    ''' <summary>
    ''' Opens sTsvFileN through Base.FileOpen4Write, retrying until the open succeeds or the user
    ''' cancels, then writes one header line and iOut data lines of eight tab-joined columns and
    ''' closes the writer.
    ''' </summary>
    Private Sub TsvOutAbg()
        Dim boError As Boolean
        Dim sZeile As String
        Dim h As Integer
        'write tsv-file
        Try
            ' Any writer still held in oFiW is closed first; errors are swallowed because it may
            ' already be closed or never have been opened.
            oFiW.Close()
        Catch ex As Exception
        End Try
        Do
            ' Each pass resets boError so that a successful open ends the loop; boManu is also
            ' cleared on every attempt.
            boError = False
            boManu = False
            Try
                ' Closed again on every pass, so a retry never starts with the writer from the
                ' previous attempt still open.
                oFiW.Close()
            Catch ex As Exception
            End Try
            Try
                oFiW = Base.FileOpen4Write(sTsvFileN, True)
            Catch ex As Exception
                ' On failure the step name and file path go into the lMb(1) template, followed by
                ' the exception text and the lMb(10)/lMb(9) hints. Cancel leaves the sub without
                ' writing anything, while Retry repeats the open, for example after the user has
                ' closed an editor holding the file.
                If MessageBox.Show(Base.InsDat(lMb(1), "Öffnen tsv-Datei", sTsvFileN, "", "") _
                      & ex.Message & lMb(10) & lMb(9), lMb(2),
                      MessageBoxButtons.RetryCancel,
                      MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                boError = True
            End Try
        Loop While boError
        ' With an empty sHead a default header of eight column titles is used, in the same order
        ' as sOut(0..7, row) below, with the adjustment value last; otherwise whatever sHeadN
        ' already holds is written.
        If sHead.Length = 0 Then
            sHeadN = "GOV Kennung" & vbTab & "Bezeichnung" & vbTab & "Lati akt" & vbTab & "Long akt" & vbTab &
                     "Lati GOV" & vbTab & "Long GOV" & vbTab & "Bezeichnung GOV" & vbTab & "Abgleichwert"
        End If
        oFiW.WriteLine(sHeadN)
        ' sOut is indexed column first, row second: with iOut = 3, rows 0, 1 and 2 are written,
        ' while iOut = 0 gives a file containing only the header line.
        For h = 0 To iOut - 1
            sZeile = sOut(0, h) & vbTab & sOut(1, h) & vbTab & sOut(2, h) & vbTab & sOut(3, h) & vbTab &
                sOut(4, h) & vbTab & sOut(5, h) & vbTab & sOut(6, h) & vbTab & sOut(7, h)
            oFiW.WriteLine(sZeile)
        Next
        ' Closing flushes the written lines, and the file is released before any editor button
        ' opens it.
        oFiW.Close()
    End Sub

#Region "Listfeld"

#Region "log Dateibehandlung"

    ''' <summary>
    ''' Starts a new log each run: an existing file at sFiLog is deleted, then reopened and given a
    ''' header of the lMb(28) label, the current date and time, and program name and version
    ''' inserted into lMb(19).
    ''' </summary>
    Private Sub OpenLog()
        If File.Exists(sFiLog) Then File.Delete(sFiLog)
        oFiLog = Base.FileOpen4Write(sFiLog, True)
        oFiLog.WriteLine(lMb(28) & Now & Base.InsDat(lMb(19), sPgmName, PgmVers, "", ""))
    End Sub

#End Region ' log Dateibehandlung

#End Region ' Listfeld

    ''' <summary>
    ''' Shows sTxt in the status strip, with a leading marker character choosing label and colour.
    ''' The marker is dropped and replaced by a space, so "!Keine Verbindung" appears as " Keine
    ''' Verbindung" in red on tssLabel. sTxt must not be Nothing, since its Length is read.
    ''' </summary>
    Private Sub WriteTss(sTxt As String)
        ' Both labels are reset to empty text and default colour first, so nothing from the
        ' previous message remains.
        tssLabel.Visible = True
        tssLabelB.Visible = False
        tssLabel.Text = ""
        tssLabel.ForeColor = SystemColors.ControlText
        tssLabelB.Text = ""
        tssLabelB.ForeColor = SystemColors.ControlText
        ' An empty text leaves both labels cleared, with only tssLabel visible.
        If sTxt.Length > 0 Then
            ' "!" shows the text in red and "?" in the highlight colour, both on the main label
            ' tssLabel.
            If sTxt.StartsWith("!") Then
                tssLabel.ForeColor = Color.Red
                tssLabel.Text = " " & sTxt.Remove(0, 1)
                Exit Sub
            End If
            If sTxt.StartsWith("?") Then
                tssLabel.ForeColor = SystemColors.Highlight
                tssLabel.Text = " " & sTxt.Remove(0, 1)
                Exit Sub
            End If
            ' "|" (red) and "$" (highlight) use the second label tssLabelB instead and hide
            ' tssLabel, so only one of the two is ever visible.
            If sTxt.StartsWith("|") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = Color.Red
                tssLabelB.Text = " " & sTxt.Remove(0, 1)
                Exit Sub
            End If
            If sTxt.StartsWith("$") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = SystemColors.Highlight
                tssLabelB.Text = " " & sTxt.Remove(0, 1)
                Exit Sub
            End If
            ' Text without a marker appears unchanged in the default colour, also preceded by a
            ' space.
            tssLabel.Text = " " & sTxt
        End If
    End Sub

#Region "Sprache"

    ''' <summary>
    ''' Sets window, tab and button captions, tooltips and the message tables lMs, lMb, lMl and lFd
    ''' to German texts. When boDe is False nothing is changed here, so all of them keep their
    ''' previous contents. Markers such as %1 and %2 are placeholders in templates that callers pass
    ''' to Base.InsDat together with the values.
    ''' </summary>
    Private Sub GetLngData(boDe As Boolean)
        If boDe Then
            Me.Text = "Map Dienste - " & sPgmName
            tabBase.Text = " Analyseverfahren + tsv Wahl "
            cmdClose.Text = "S&chließen"
            'tooltips
            ToolTip1.SetToolTip(cmdTsvLadeAbg, "Öffnet Standard Dialog zum Laden einer tsv-Datei")
            ToolTip1.SetToolTip(cmdEditTsvAbgO, "Editieren der tsv-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdEditTsvAbgN, "Editieren der tsv-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdEditLog, "Editieren der log-Datei mittels Texteditor")
            ToolTip1.SetToolTip(cmdStart, "Startet der Analyse")
            ToolTip1.SetToolTip(cmdClose, "Schließt das Programm")
            ToolTip1.SetToolTip(cmdInfo, "Zeigt Speicherort der ini-Datei an")
            ToolTip1.SetToolTip(cmdNext, "Löscht Listenfeld und verarbeitet nächste Datenzeile der tsv-Datei")
            ToolTip1.SetToolTip(cmdPrev, "Löscht Listenfeld und verarbeitet erneut vorhergehende Datenzeile der tsv-Datei")
            ToolTip1.SetToolTip(cmdOrtName, "Startet Browser mit ...search/name?name= Ort der markierten Zeile")
            ToolTip1.SetToolTip(cmdDist, "Startet Browser mit ...search/distanceSearch/GOV Kennung der markierten Zeile")
            ToolTip1.SetToolTip(cmdBrowse, "Startet Browser mit ...item/show/GOV Kennung der markierten Zeile")
            ToolTip1.SetToolTip(cmdBrowseN, "Startet Browser mit ...item/show/GOV Kennung der markierten Zeile")
            ToolTip1.SetToolTip(cmdClipb, "Liest aus Clipboard Text für GOV Kennung und markiert gefundene Zeile")
            ToolTip1.SetToolTip(cmdCopy, "Schreibt Datenzeile des markierten Ortes in die neue tsv-Datei")
            ToolTip1.SetToolTip(cmdOsm, "Startet Browser mit OSM Karte und den Koordinaten der tsv-Zeile")
            ToolTip1.SetToolTip(cmdHist, "Startet Browser mit gk.historic.place Karte und den Koordinaten der tsv-Zeile")
            ToolTip1.SetToolTip(cmdDelLine, "Löscht die markierte Zeile aus der Liste")
            ToolTip1.SetToolTip(chkNextLine, "Verarbeitet automatisch nächste tsv-Zeile, nach Klick auf den ""Copy"" Button")
            ToolTip1.SetToolTip(cmdSave, "Öffnet tsv-neu, schreibt alle Daten aus Listenfeld, schließt tsv-neu" & vbNewLine &
                                "Schließt die log-Datei + löscht Listenfeld")
            ToolTip1.SetToolTip(chkAllNames, "Die Bezeichnung aller im GOV gespeicherte Sprachen werden ausgegeben" & vbNewLine &
                                "Standard ist ""deu"", wenn nicht gefunden, der erste Wert")
            ToolTip1.SetToolTip(chkLaLoLike, "Hiermit wird verglichen, ob der aktuelle Wert in GOV enthalten ist" & vbNewLine &
                                "Standard ist 'aktuell = GOV'" & vbNewLine &
                                "In beiden Fällen werden die Werte nach 6 Nachkommastellen abgeschnitten")
            ToolTip1.SetToolTip(chkLaLoTrim0, "Hiermit werden für den Vergleich alle endende Nullen" & vbNewLine &
                                "vom aktuelle und GOV Wert zusätzlich abgeschnitten")
            ToolTip1.SetToolTip(chkKoordKomma, "An Stelle eines Punktes wird ein Komma in der Ausgabe der Koordinaten gesetzt")
            ' Entries beginning with "!" or "?", such as lMs(14), lMs(15) and lMs(31), carry the
            ' markers WriteTss interprets, so passed to it they show coloured and without the
            ' marker.
            lMs(0) = "Zeile 1 der tsv-Datei beginnt nicht mit ""%1"""
            lMs(1) = vbNewLine & "Fehlerhafte Zeilen -> nicht weiter verarbeitet" & vbNewLine
            lMs(2) = " Daten geprüft - Abgleich: ""0"" = %1, ""1"" = %2, ""2"" = %3, ""3"" = %4, ""#"" = %5"
            lMs(3) = ""
            lMs(4) = "Anzahl Datenzeilen in tsv: %1"
            lMs(5) = "Die tsv-Datei kann nicht korrekt verarbeitet werden." & vbNewLine &
                     "Sie hat einen unerwarteten Aufbau in Zeile-Nr: "
            lMs(6) = "Prüfung GOV Kennung "
            lMs(7) = "GOV Kennung nicht gefunden"
            lMs(8) = "GOV Prüfung abgeschlossen"
            lMs(9) = " Erstellung abgeschlossen"
            lMs(10) = vbNewLine & "Anzahl Zeilen in Ergebnisdatei: "
            ' Bilingual legend for the last output column: 0 to 3 encode whether latitude,
            ' longitude or both differ, and "#" marks an unknown GOV identifier.
            lMs(11) = vbNewLine & "Abgleichwert / Adjustment values:" & vbNewLine &
                "   0 = keine Abweichung bei Latitude und Longitude / no deviation at latitude and longitude" & vbNewLine &
                "   1 = Abweichung bei Latitude / deviation at latitude" & vbNewLine &
                "   2 = Abweichung bei Longitude / deviation at longitude" & vbNewLine &
                "   3 = Abweichung bei Latitude und Longitude / deviation at latitude and longitude" & vbNewLine &
                "   # = GOV Kennung unbekannt -> Schreibfehler? / GOV identifier unknown -> typing error?"
            lMs(12) = " fehlerhafte GOV Zeilen"
            lMs(13) = "Leerzeile"
            lMs(14) = "?Überprüfung Verbindung zu ""gov.genealogy.net"""
            lMs(15) = "!Keine Verbindung zu ""gov.genealogy.net"""
            lMs(16) = vbNewLine & "Koordinaten Abgleich:"
            lMs(17) = "    Exakter Abgleich"
            lMs(18) = "    Vergleich auf ""enthält"""
            lMs(19) = "    Streiche endende Nullen"
            lMs(20) = ""
            lMs(21) = "Prüfung GOV Ortsname "
            lMs(22) = "GOV Ortsname nicht gefunden"
            lMs(23) = ""
            lMs(24) = "Prüfung GOV Positionsbereich "
            lMs(25) = "Keine Ortsnamen im Positionsbereich gefunden"
            lMs(26) = "Datenspeicherung"
            lMs(27) = "Es befinden sich noch Daten in Liste tsv-neu" & vbNewLine &
                      "Möchte Sie die noch Speichern?"
            lMs(28) = ""
            lMs(29) = ""
            lMs(30) = " Zeilen in tsv-neu"
            lMs(31) = "!Orte Typ Referenzdatei ""%1"" nicht gefunden, bitte korrigieren!"
            lMs(32) = "Zeile 1 der tsv-Datei beginnt nicht mit ""Bezeichnung"""
            lMb(0) = "Programm Nachricht"
            lMb(1) = "Fehlernachricht In Modul [ %1 ] bei" & vbNewLine & """%2"":"
            lMb(2) = "Info über Ausnahmefehler / Datei Fehler"
            lMb(3) = "! Aktion abgebrochen"
            lMb(4) = ""
            lMb(5) = "!Dieses Verzeichnis ist nicht erlaubt!"
            lMb(8) = "Datei konnte nicht gespeichert werden."
            ' Appended after the exception text in the retry dialog of TsvOutAbg, telling the user
            ' to free the file before choosing Retry.
            lMb(9) = vbNewLine & vbNewLine & "Geben Sie die Datei durch Schließen des entsprechenden Programms " &
                     "(Editor, Browser, ...) frei und versuchen Sie es danach erneut." & vbNewLine &
                     """Abbrechen"" beendet das Programm !"
            lMb(10) = vbNewLine & "Datei konnte nicht geöffnet werden."
            lMb(12) = ".pdf"
            lMb(13) = " nicht gefunden"
            lMb(15) = "!Fehler in Definitionen - Korrigiere rote Felder"
            lMb(16) = "tsv-Datei nicht angegeben"
            lMb(17) = "tsv-Datei nicht gefunden"
            lMb(18) = "// ini-Datei von " & sPgmName & ", Version "
            lMb(19) = " - %1 Version: %2"
            lMb(20) = "Wähle Definitionen"
            lMb(26) = ""
            lMb(27) = "gedserpro_d.html"
            lMb(28) = "Erstellt am: "
            lMb(29) = "Basis: ""%1"" vom %2"
            lMb(30) = ""
            lMb(31) = "Ergebnisdatei:" & vbNewLine & "  %1"
            lMb(36) = " Erstellung abgeschlossen"
            lMb(39) = ""
            lMl(0) = "Wegen fehlender Lizenz keine Ausgabe möglich"
            lMl(1) = "nicht lizenziert"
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
            lMl(9) = "%1 Ordner + Lizenzen"
            lMl(10) = "Programmordner:" & vbNewLine & "%1" & vbNewLine & "Datenordner:" & vbNewLine & "%2"
            lMl(11) = "Freeware"
            ' Uses the "description|pattern" filter format of the .NET file dialogs.
            lFd(0) = "TSV Dateien (*.tsv)|*.tsv"
            lFd(1) = ""
            lFd(2) = ""
        End If
    End Sub

#End Region ' Sprache

#Region "Maus"

    ''' <summary>
    ''' Entering the list with the mouse hides the lblAutoSave notice.
    ''' </summary>
    Private Sub LstAus_MouseEnter(sender As Object, e As EventArgs) Handles lstAus.MouseEnter
        Me.lblAutoSave.Visible = False
    End Sub

#End Region ' Maus + Tastatur

End Class
