' Loads the user-interface language file and spreads its texts over the form and several message
' arrays. GetLngData reads the file line by line and tracks the current section header in a small
' state number. Each text line then goes to Base.LngTxtBuild for a message array, or to
' LngFrmTextBuild or LngToolTipBuild for form captions and tooltips. A section's array is only
' sized when its header is read, so headers must come before their lines.
Option Explicit On
Option Strict On
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.IO

Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

   ' Lng-File

    ' Sprachtexte

   Private Sub GetLngData()
      ' Laden der Sprachfiles 
      Dim sc As String       ' Gesuchte Datei
      Dim se As String       ' für Bildschirmanzeige 
      Dim st As String
      Dim sNRead As String   ' gelesener Inhalt
      Dim iInd As Int32      ' Anzahl Klammern
      Dim iAnz As Int32      ' Anzahl Zeichen zwischen Klammern
      Dim nAbschn As Int16   ' Ablaufsteuerung anhand der Sprachdatei-Abschnitte

      ' Lng-File oeffnen
      st = sLngDir & sMapLng(0)
      ' The file name comes from the first entry of sMapLng. If the file is missing, the program
      ' cannot show any localized text, so it shows a fixed bilingual message instead.
      If IO.File.Exists(st) Then
         sc = st
      Else
         ' Sprachdatei ist nicht vorhanden
         st = "Keine Sprachdatei im Verzeichnis """ & sLngDir & """ gefunden ! " & vbNewLine &
              "Datei """ & sMapLng(0) & """ in das Verzeichnis kopieren, danach Programm neu starten. "
         se = vbNewLine & vbNewLine & "Language file not found in folder """ & sAppDir &
              "\lng"" ! " & vbNewLine & "Copy file """ & sMapLng(0) & _
              """ into folder and restart program."
         ' After the message is closed, End stops the whole application at once, so no code after
         ' this point runs without a language file.
         MessageBox.Show(st & se, "Sprachdatei Fehler / Language File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         End
      End If
      oFiR = New StreamReader(sc, Encoding.Default)

      Do
         sNRead = oFiR.ReadLine()
         If sNRead Is Nothing Then Exit Do
         ' Lines that start with a space are skipped, not trimmed, so an indented text line is
         ' ignored like a "//" comment or an empty line.
         If sNRead.StartsWith("//") OrElse sNRead.StartsWith(" ") OrElse sNRead.Length = 0 Then Continue Do

         If sNRead.StartsWith("[") Then
            iInd = sNRead.IndexOf("(", StringComparison.Ordinal)
            ' This gives the length of the size text between the brackets. For "[MessagesM]
            ' (350)", "(" is at 12 and ")" at 16, so iAnz = 16 - 12 - 1 = 3 and se becomes "350".
            iAnz = sNRead.IndexOf(")", StringComparison.Ordinal) - iInd - 1
            If iInd > 0 AndAlso iAnz > 0 Then   ' Bereich lesen
               se = sNRead.Substring(iInd + 1, iAnz)
            Else
               ' A header with no size in brackets, or with empty brackets, falls back to 200
               ' entries.
               se = "200"
            End If
            If sNRead.StartsWith("[MessagesM]") Then                          ' Texte der Messagebox
               nAbschn = 1
               ' ReDim without Preserve makes a new array of se + 1 elements (0 to se). A repeated
               ' header therefore throws away the texts already read for that section.
               ReDim lMs(CInt(se))
            ElseIf sNRead.StartsWith("[FormDataM]") Then                      ' Form-Daten
               nAbschn = 2
               ReDim lFd(CInt(se))
            ElseIf sNRead.StartsWith("[FormTextM]") Then                      ' Form-Texte
               nAbschn = 3
            ElseIf sNRead.StartsWith("[FormToolTipM]") Then                   ' Form-ToolTip
               nAbschn = 4
            ElseIf sNRead.StartsWith("[BaseMessages]") Then                   ' OFB_Base.Messages
               nAbschn = 5
               ReDim lMb(CInt(se))
            ElseIf sNRead.StartsWith("[LicMessages]") Then                    ' OFB_Base.License
               nAbschn = 6
               ReDim lMl(CInt(se))
            Else
               ' Until the next known header, all lines are ignored, because nAbschn is zero.
               ' Lines before the first header are ignored in the same way.
               nAbschn = 0                          ' unbekannter Bereich
            End If
         ElseIf nAbschn > 0 Then                    ' Bereich gefunden, jetzt Zeilen einlesen
            ' The trailing remark is cut off before the % codes are expanded, so codes inside a
            ' remark have no effect.
            iInd = sNRead.IndexOf("%//", StringComparison.Ordinal)            ' Remark am Ende der Zeile
            If iInd > -1 Then sNRead = sNRead.Substring(0, iInd).TrimEnd()
            ' For example, "Map%bfile%n" becomes "Map file" followed by CR-LF; %s and %r produce
            ' HTML entities and tags for HTML output.
            sNRead = sNRead.Replace("%b", " ")
            sNRead = sNRead.Replace("%s", "&nbsp;")      ' non breakable space
            sNRead = sNRead.Replace("%n", vbNewLine)     ' neue Zeile (CR-LF)
            sNRead = sNRead.Replace("%r", "<br>")        ' neue Zeile HTML

            Select Case nAbschn
               Case 1
                  Base.LngTxtBuild(sNRead, lMs)          ' MessagesM
               Case 2
                  Base.LngTxtBuild(sNRead, lFd)          ' FormDataM
               Case 3
                  LngFrmTextBuild(sNRead)                ' FormTextM
               Case 4
                  LngToolTipBuild(sNRead)                ' FormToolTipM
               Case 5
                  Base.LngTxtBuild(sNRead, lMb)          ' Basismeldungen
               Case 6
                  Base.LngTxtBuild(sNRead, lMl)          ' Lizenzmeldungen
            End Select
         End If
      Loop
      oFiR.Close()

   End Sub

   ''' <summary>
   ''' Handles one "key=value" line of the FormTextM section. The key picks the control whose
   ''' caption is set to the value.
   ''' </summary>
   Private Sub LngFrmTextBuild(s As String)
      ' Übersetzt die Form-Texte
      Dim sSub As String = ""
      Dim sVal As String = ""
      ' Holds the dropdown entries parsed from the arrDB value. It starts with three empty strings
      ' before Base.String2Arr fills it.
      Dim sVar() As String = {"", "", ""}

      If s.Length > 0 Then
         Base.SplitNameText(sSub, sVal, s, "="c)
         ' A line from which no key can be split off is skipped without any message.
         If sSub = "" Then Exit Sub

        Select Case sSub
            Case "frmPrepMaps"
                ' The window caption is the translated text with the program name added directly
                ' after it, so any separator must be part of the text.
                Me.Text = sVal & sPgmName
            Case "lblTitel"
                lblTitel.Text = sVal
            Case "tabBase"
                tabBase.Text = sVal
            Case "tabHead"
                tabHead.Text = sVal
            Case "lblExplain1"
                lblExplain1.Text = sVal
            Case "grpGedDatei"
                grpGedDatei.Text = sVal
            Case "lblTsvNeu"
                lblTsvNeu.Text = sVal
            Case "grpSuch"
                grpSuch.Text = sVal
            Case "grpBase"
                grpBase.Text = sVal
            Case "rdbIndi"
                rdbIndi.Text = sVal
            Case "rdbGroup"
                rdbGroup.Text = sVal
            Case "grpVorNach"
                grpVorNach.Text = sVal
            Case "chkVorf"
                chkVorf.Text = sVal
            Case "chkNachk"
                chkNachk.Text = sVal
            Case "lblDate"
                lblDate.Text = sVal
            Case "lblDateExpl"
                lblDateExpl.Text = sVal
            Case "lblSuchExpl"
                lblSuchExpl.Text = sVal
            Case "grpOption"
                grpOption.Text = sVal
            Case "grpMaps"
                grpMaps.Text = sVal
            Case "grpLngTsv"
                grpLngTsv.Text = sVal
            Case "lblListPers"
                lblListPers.Text = sVal
            Case "grpLink"
                grpLink.Text = sVal
            Case "arrDB"
                ' The items are cleared first, so the dropdown holds only the entries from the
                ' last arrDB line read.
                Base.String2Arr(sVal, sVar, True)
                cmbDb.Items.Clear()
                cmbDb.Items.AddRange(sVar)                  ' Dropdownliste mit Werten befüllen
            Case "chkLinkName"
                chkLinkName.Text = sVal
            Case "chkLinkOrt"
                chkLinkOrt.Text = sVal
            Case "lblOfbVerz"
                lblOfbVerz.Text = sVal
            Case "arrLink"
                ' This only fills sLink. No control is updated here, so the values are read
                ' elsewhere.
                Base.String2Arr(sVal, sLink, True)
            Case "lblStbKenn"
                lblStbKenn.Text = sVal
            Case "grpMmsdDatei"
                grpMmsdDatei.Text = sVal
            Case "cmdNeu"
                cmdNeu.Text = sVal
            Case "cmdClose"
                cmdClose.Text = sVal
            Case "grpOptTsv"
                grpOptTsv.Text = sVal
            Case "chkLogMap"
                chkLogMap.Text = sVal
            Case "chkLogOfb"
                chkLogOfb.Text = sVal
            Case "chkLogLaLo"
                chkLogLaLo.Text = sVal
            Case "chkSupBase"
                chkSupBase.Text = sVal
            Case "grpOptOth"
                grpOptOth.Text = sVal
            Case "chkBapm"
                chkBapm.Text = sVal
            Case "chkAddResi"
                chkAddResi.Text = sVal
            Case "chkSupP"
                chkSupP.Text = sVal
            Case "lblSupP"
                lblSupP.Text = sVal
            Case "grpHeadMap"
                grpHeadMap.Text = sVal
            Case "lblHeadMap0"
                lblHeadMap0.Text = sVal
            Case "lblDbSelect"
                lblDbSelect.Text = sVal
            Case "grpShowLng"
                grpShowLng.Text = sVal
            Case "chkNr2PlacOsm"
                chkNr2PlacOsm.Text = sVal
            Case "lblExplDb"
                lblExplDb.Text = sVal
            Case "lblColOsm"
                ' A single key sets the same caption on both the Osm and Gom labels, so the two
                ' always match.
                lblColOsm.Text = sVal
                lblColGom.Text = sVal
            Case "lblTextOsm"
                lblTextOsm.Text = sVal
                lblTextGom.Text = sVal

        Case Else
            ' Unknown keys are reported only when boDevEnv is set. Otherwise they are ignored
            ' without a message, so a misspelled key leaves the control's designer text in place.
            If boDevEnv Then
               MessageBox.Show("Forms-Wert / Value """ & sSub & """ nicht gefunden / not found", "Fehler in Sprachdatei / Error in Language File",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End Select
      End If

  End Sub

End Class
