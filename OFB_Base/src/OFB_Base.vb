' OFB_Base - gemeinsame Bibliothek der Programme 001_AddIndiTags .. 007_PrepMaps
' Alle Member sind Public Shared: die Programme rufen sie über ihr Feld "Base" (New OFB_Base.OFB_Base)
' oder unqualifiziert über den Projekt-Import "OFB_Base.OFB_Base" auf.
' Pfade: die Aufrufer verbinden mit "\"; außerhalb von Windows wird "\" auf den Trenner des Systems abgebildet.
Imports System.IO
Imports System.Text

Namespace OFB_Base
    Public Class OFB_Base

        Public Sub New()
        End Sub

        ' ----- interne Hilfen ------------------------------------------------------------------
        ' "\" -> Path.DirectorySeparatorChar, wenn nicht Windows (Nothing -> "")
        Private Shared Function MapPath(ByVal sPath As String) As String
            If sPath Is Nothing Then Return ""
            If Path.DirectorySeparatorChar = "\"c Then Return sPath
            Return sPath.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        ' "ANSI" = Windows-1252 (ged-Dateien aus deutschem Windows), sonst Encoding.Default
        Private Shared Function EncAnsi() As Encoding
            Try
                Return Encoding.GetEncoding(1252)
            Catch ex As Exception
                Return Encoding.Default
            End Try
        End Function

        ' ===== Texte und Sprache ================================================================

        ''' <summary>Ersetzt %1..%4 durch s1..s4 in einem Durchgang (Werte dürfen selbst "%" enthalten, z.B. URLs).</summary>
        Public Shared Function InsDat(ByVal sText As String, Optional ByVal s1 As String = "", Optional ByVal s2 As String = "",
                                      Optional ByVal s3 As String = "", Optional ByVal s4 As String = "") As String
            Return InsDatN(sText, {s1, s2, s3, s4})
        End Function

        ''' <summary>Wie InsDat, mit %1..%5.</summary>
        Public Shared Function InsDat5(ByVal sText As String, ByVal s1 As String, ByVal s2 As String, ByVal s3 As String,
                                       ByVal s4 As String, ByVal s5 As String) As String
            Return InsDatN(sText, {s1, s2, s3, s4, s5})
        End Function

        Private Shared Function InsDatN(ByVal sText As String, ByVal sVal() As String) As String
            If sText Is Nothing Then Return ""
            Dim sb As New StringBuilder(sText.Length + 32)
            Dim i As Integer = 0
            Do While i < sText.Length
                Dim c As Char = sText(i)
                If c = "%"c AndAlso i + 1 < sText.Length AndAlso sText(i + 1) >= "1"c AndAlso sText(i + 1) <= Chr(Asc("0") + sVal.Length) Then
                    sb.Append(sVal(AscW(sText(i + 1)) - AscW("1"c)))       ' Nothing -> nichts
                    i += 2
                Else
                    sb.Append(c)
                    i += 1
                End If
            Loop
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Speichert eine Zeile der Sprachdatei (map-de.lng) im indizierten Feld.
        ''' Zeilenformat: "Index=Text", z.B. "7=%nGespeicherte Lizenzen:" -> sArr(7).
        ''' Geteilt wird am ersten "="; der Index ist eine ganze Zahl >= 0, der Text wird nicht getrimmt.
        ''' Ist der Index größer als UBound, wird das Feld mit ReDim Preserve vergrößert.
        ''' Zeilen ohne gültigen Index werden ignoriert.
        ''' </summary>
        Public Shared Sub LngTxtBuild(ByVal sLine As String, ByRef sArr() As String)
            If sLine Is Nothing Then Return
            Dim iPos As Integer = sLine.IndexOf("="c)
            If iPos < 1 Then Return
            Dim iIdx As Integer
            If Not Integer.TryParse(sLine.Substring(0, iPos).Trim, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, iIdx) Then Return
            If sArr Is Nothing Then ReDim sArr(iIdx)
            If iIdx > sArr.GetUpperBound(0) Then ReDim Preserve sArr(iIdx)
            sArr(iIdx) = sLine.Substring(iPos + 1)
        End Sub

        ''' <summary>Teilt "Name=Text" am ersten Trenner; Name getrimmt, Text unverändert. Ohne Trenner: ("", Zeile).</summary>
        Public Shared Sub SplitNameText(ByRef sName As String, ByRef sText As String, ByVal sLine As String, ByVal cSep As Char)
            If sLine Is Nothing Then sLine = ""
            Dim iPos As Integer = sLine.IndexOf(cSep)
            If iPos < 0 Then
                sName = ""
                sText = sLine
            Else
                sName = sLine.Substring(0, iPos).Trim
                sText = sLine.Substring(iPos + 1)
            End If
        End Sub

        ''' <summary>Teilt sText an ";" und ersetzt sArr durch die Teile (getrimmt bei boTrim).</summary>
        Public Shared Sub String2Arr(ByVal sText As String, ByRef sArr() As String, ByVal boTrim As Boolean)
            Dim sTei() As String = If(sText, "").Split(";"c)
            If boTrim Then
                For i As Integer = 0 To sTei.Length - 1
                    sTei(i) = sTei(i).Trim
                Next
            End If
            sArr = sTei
        End Sub

        ''' <summary>Mehrfache Leerzeichen -> ein Leerzeichen (kein Trim).</summary>
        Public Shared Function RemMultBlank(ByVal sText As String) As String
            If sText Is Nothing Then Return ""
            Do While sText.Contains("  ")
                sText = sText.Replace("  ", " ")
            Loop
            Return sText
        End Function

        ''' <summary>Entfernt ein umschließendes Klammerpaar: "(um 1850)" -> "um 1850".</summary>
        Public Shared Function Rem1Parenthesis(ByVal sText As String) As String
            If sText Is Nothing Then Return ""
            Dim s As String = sText.Trim
            If s.Length >= 2 AndAlso s.StartsWith("(") AndAlso s.EndsWith(")") Then Return s.Substring(1, s.Length - 2).Trim
            Return sText
        End Function

        ''' <summary>Nimmt den Klammerteil aus sText heraus (Rest getrimmt), Inhalt -> sKlammer.</summary>
        Public Shared Sub SplitTextKlammer(ByRef sText As String, ByRef sKlammer As String)
            sKlammer = ""
            If sText Is Nothing Then sText = "" : Return
            Dim i1 As Integer = sText.IndexOf("("c)
            If i1 < 0 Then Return
            Dim i2 As Integer = sText.IndexOf(")"c, i1 + 1)
            If i2 < 0 Then i2 = sText.Length
            sKlammer = sText.Substring(i1 + 1, i2 - i1 - 1).Trim
            sText = RemMultBlank(sText.Substring(0, i1) & " " & If(i2 < sText.Length, sText.Substring(i2 + 1), "")).Trim
        End Sub

        ' ===== GEDCOM-Zeilen =======================================================================

        ''' <summary>"1 NAME Anna /B/" -> sTag "1 NAME", sMerkmal "Anna /B/" (getrimmt bei boTrim).</summary>
        Public Shared Sub SplitTagMerkmal(ByRef sTag As String, ByRef sMerkmal As String, ByVal sLine As String, Optional ByVal boTrim As Boolean = True)
            Dim s As String = If(sLine, "").TrimStart
            Dim i1 As Integer = s.IndexOf(" "c)
            Dim i2 As Integer = If(i1 < 0, -1, s.IndexOf(" "c, i1 + 1))
            If i2 < 0 Then
                sTag = s.TrimEnd
                sMerkmal = ""
            Else
                sTag = s.Substring(0, i2)
                sMerkmal = s.Substring(i2 + 1)
                If boTrim Then sMerkmal = sMerkmal.Trim
            End If
        End Sub

        ''' <summary>Wert nach Stufe und Tag: "1 CHAR UTF-8" -> "UTF-8".</summary>
        Public Shared Function GetMerkmal(ByVal sLine As String) As String
            Dim sTag As String = "", sMer As String = ""
            SplitTagMerkmal(sTag, sMer, sLine, True)
            Return sMer
        End Function

        ''' <summary>Tag ohne Stufe und ohne @xref@: "0 @I1@ INDI" -> "INDI".</summary>
        Public Shared Function GetTag(ByVal sLine As String) As String
            Dim sTei() As String = If(sLine, "").Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = 1
            If i < sTei.Length AndAlso sTei(i).StartsWith("@") Then i += 1
            Return If(i < sTei.Length, sTei(i), "")
        End Function

        ''' <summary>Verweis der Zeile: "1 HUSB @I12@" -> "@I12@"; ohne Verweis "".</summary>
        Public Shared Function GetIdNo(ByVal sLine As String) As String
            Dim s As String = If(sLine, "")
            Dim i1 As Integer = s.IndexOf(" @")
            If i1 < 0 Then Return ""
            Dim i2 As Integer = s.IndexOf("@"c, i1 + 2)
            If i2 < 0 Then Return ""
            Return s.Substring(i1 + 1, i2 - i1)
        End Function

        ''' <summary>xref eines Datensatzes der Stufe 0: "0 @I7@ INDI" -> "@I7@"; "0 HEAD" -> "".</summary>
        Public Shared Function GetIdNo0(ByVal sLine As String) As String
            Dim sTei() As String = If(sLine, "").Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If sTei.Length > 1 AndAlso sTei(1).Length > 2 AndAlso sTei(1).StartsWith("@") AndAlso sTei(1).EndsWith("@") Then Return sTei(1)
            Return ""
        End Function

        ''' <summary>Hängt "1 NOTE sInfo1" und "2 CONT sInfo2" an die HEAD-Zeilen an; iBuff = neue Länge.</summary>
        Public Shared Sub HeaderAddInfoS(ByRef sBuff() As String, ByRef iBuff As Integer, ByVal sInfo1 As String, ByVal sInfo2 As String)
            If sBuff Is Nothing Then sBuff = New String() {}
            Dim n As Integer = sBuff.Length
            ReDim Preserve sBuff(n + 1)
            sBuff(n) = "1 NOTE " & sInfo1
            sBuff(n + 1) = "2 CONT " & sInfo2
            iBuff = sBuff.Length
        End Sub

        ''' <summary>Zeichensatz aus dem HEAD: UTF-8 -> 0, ANSI -> 1, ASCII -> 2, ANSEL -> 3, sonst bCharSet unverändert.</summary>
        Public Shared Sub GetHeadData(ByVal sFile As String, ByRef bCharSet As Byte, ByRef sCharSet As String, ByRef sSource As String)
            Dim sVers As String = ""
            GetHeadData7(sFile, bCharSet, sCharSet, sSource, sVers)
        End Sub

        ''' <summary>Wie GetHeadData, dazu "1 GEDC / 2 VERS" in sGedVers; Version 7.x -> UTF-8 (0).</summary>
        Public Shared Sub GetHeadData7(ByVal sFile As String, ByRef bCharSet As Byte, ByRef sCharSet As String, ByRef sSource As String, ByRef sGedVers As String)
            Dim sTag As String = "", sMer As String = "", sLast1 As String = "", sChar As String = Nothing, sVers As String = ""
            Try
                Using oFiR As New StreamReader(MapPath(sFile), Encoding.UTF8, True)
                    Dim sLine As String = oFiR.ReadLine
                    Dim iLin As Integer = 0
                    Do While sLine IsNot Nothing
                        SplitTagMerkmal(sTag, sMer, sLine, True)
                        If iLin > 0 AndAlso sTag.StartsWith("0") Then Exit Do       ' Ende des HEAD
                        If sTag.StartsWith("1 ") Then sLast1 = sTag
                        Select Case sTag
                            Case "1 CHAR" : sChar = sMer : sCharSet = sMer
                            Case "1 SOUR" : sSource = sMer
                            Case "2 VERS" : If sLast1 = "1 GEDC" Then sVers = sMer : sGedVers = sMer
                        End Select
                        iLin += 1
                        sLine = oFiR.ReadLine
                    Loop
                End Using
            Catch ex As Exception
                Return
            End Try
            Select Case UCase(If(sChar, "").Trim)
                Case "UTF-8", "UTF8", "UNICODE" : bCharSet = 0
                Case "ANSI", "WINDOWS-1252", "CP1252", "ISO-8859-1" : bCharSet = 1
                Case "ASCII" : bCharSet = 2
                Case "ANSEL" : bCharSet = 3
            End Select
            If sVers.StartsWith("7") Then bCharSet = 0          ' GEDCOM 7: immer UTF-8
        End Sub

        ''' <summary>True bei UTF-8-BOM oder gültigen UTF-8-Mehrbytefolgen ohne ungültige Bytes; reines ASCII -> False.
        ''' Nur Erkennung: der Inhalt wird nicht umgeschrieben (boConvert ohne Wirkung).</summary>
        Public Shared Function CheckAndConvert2Utf8N(ByVal sFile As String, Optional ByVal boConvert As Boolean = True) As Boolean
            Dim b() As Byte
            Try
                b = File.ReadAllBytes(MapPath(sFile))
            Catch ex As Exception
                Return False
            End Try
            If b.Length >= 3 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF Then Return True
            Dim boMulti As Boolean = False
            Dim i As Integer = 0
            Do While i < b.Length
                Dim n As Integer
                If b(i) < &H80 Then
                    n = 0
                ElseIf b(i) >= &HC2 AndAlso b(i) <= &HDF Then
                    n = 1
                ElseIf b(i) >= &HE0 AndAlso b(i) <= &HEF Then
                    n = 2
                ElseIf b(i) >= &HF0 AndAlso b(i) <= &HF4 Then
                    n = 3
                Else
                    Return False
                End If
                If i + n >= b.Length Then Return False
                For k As Integer = 1 To n
                    If (b(i + k) And &HC0) <> &H80 Then Return False
                Next
                If n > 0 Then boMulti = True
                i += n + 1
            Loop
            Return boMulti
        End Function

        ' ===== Datum und Zeit ======================================================================

        ''' <summary>
        ''' Tabellen für Build2Date: sMonG/bMonG = Monatsnamen (GEDCOM + deutsche Abweichungen) und Monatsnummer,
        ''' sDatVG/bDatVG = Datumsvorsätze und ihr Typ, iDatV2And/iDatV2To = Index des Partnerworts (BET->AND, FROM->TO, sonst -1).
        ''' Typen: 1 = ungefähr (ABT CAL EST INT), 2 = vor (BEF, TO), 3 = nach (AFT, FROM), 4 = BET, 5 = AND.
        ''' bo1/bo2: ihre Bedeutung ist aus den Aufrufern nicht erkennbar; sie haben keine Wirkung.
        ''' </summary>
        Public Shared Sub GetDateTexte(ByVal bo1 As Boolean, ByRef sDatVG() As String, ByRef sMonG() As String, ByRef bDatVG() As Integer,
                                       ByRef bMonG() As Integer, ByRef iDatV2And() As Integer, ByRef iDatV2To() As Integer,
                                       Optional ByVal bo2 As Boolean = True)
            sMonG = CType(sMon.Clone, String())
            bMonG = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 3, 3, 5, 10, 12}
            sDatVG = CType(sQual.Clone, String())
            bDatVG = {1, 1, 1, 1, 2, 3, 4, 5, 3, 2}
            iDatV2And = {-1, -1, -1, -1, -1, -1, 7, -1, -1, -1}
            iDatV2To = {-1, -1, -1, -1, -1, -1, -1, -1, 9, -1}
        End Sub

        ''' <summary>
        ''' GEDCOM-Datum -> saDat(0) = früheste, saDat(1) = späteste Angabe als "yyyy.mm.dd" (00 = unbekannt),
        ''' sDat0 wo keine Grenze besteht; saDat(2) = Vorsatz; iDat = Jahr, Monat, Tag, Vorsatztyp von saDat(0).
        ''' boOk = Text vollständig verstanden. Beispiele: "BEF 1850" -> (sDat0, "1850.00.00"); "BET 1850 AND 1860" -> (1850, 1860).
        ''' cTyp und boX: bei allen Aufrufern konstant ("E"c, True), ohne Wirkung.
        ''' </summary>
        Public Shared Sub Build2Date(ByRef iDat() As Integer, ByRef saDat() As String, ByRef boOk As Boolean, ByVal sDat As String,
                                     ByVal cTyp As Char, ByVal sDat0 As String, ByVal sDatVG() As String, ByVal sMonG() As String,
                                     ByVal bDatVG() As Integer, ByVal bMonG() As Integer, ByVal boX As Boolean)
            If iDat Is Nothing OrElse iDat.Length < 4 Then ReDim iDat(3)
            If saDat Is Nothing OrElse saDat.Length < 3 Then ReDim saDat(2)
            For i As Integer = 0 To 3 : iDat(i) = 0 : Next
            saDat(0) = sDat0 : saDat(1) = sDat0 : saDat(2) = ""
            boOk = False
            Dim sTok() As String = If(sDat, "").ToUpper.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If sTok.Length = 0 Then Return

            Dim iQ As Integer = Array.IndexOf(sDatVG, sTok(0))
            Dim iTyp As Integer = If(iQ >= 0, bDatVG(iQ), 0)
            Dim iPart As Integer = -1
            If iQ >= 0 Then
                If sTok.Length < 2 Then Return
                saDat(2) = sDatVG(iQ)
                Dim iP As Integer = iDatV2Partner(sDatVG, iQ)
                If iP >= 0 Then iPart = Array.IndexOf(sTok, sDatVG(iP), 1)
            End If
            If iTyp = 5 Then Return                                   ' "AND" am Anfang
            Dim iEnd1 As Integer = If(iPart > 0, iPart - 1, sTok.Length - 1)
            Dim iDa1(2) As Integer, iDa2(2) As Integer
            Dim iStart As Integer = If(iQ >= 0, 1, 0)
            If iTyp = 1 AndAlso saDat(2) = "INT" Then                 ' "INT 1850 (Text)": Klammerteil gehört nicht zum Datum
                Dim k As Integer = Array.FindIndex(sTok, Function(t) t.StartsWith("("))
                If k > 0 Then iEnd1 = k - 1
            End If
            If Not ParseDate1(sTok, iStart, iEnd1, sMonG, bMonG, iDa1) Then Return
            If iPart > 0 Then
                If Not ParseDate1(sTok, iPart + 1, sTok.Length - 1, sMonG, bMonG, iDa2) Then Return
            End If
            If iPart < 0 AndAlso iTyp = 4 Then Return                 ' BET ohne AND
            Dim s1 As String = Fmt(iDa1), s2 As String = If(iPart > 0, Fmt(iDa2), s1)
            Select Case iTyp
                Case 2 : saDat(1) = s1                                ' BEF, TO
                Case 3 : saDat(0) = s1 : If iPart > 0 Then saDat(1) = s2 ' AFT, FROM (..TO)
                Case Else : saDat(0) = s1 : saDat(1) = s2             ' exakt, ABT.., BET..AND
            End Select
            iDat(0) = iDa1(0) : iDat(1) = iDa1(1) : iDat(2) = iDa1(2) : iDat(3) = iTyp
            boOk = True
        End Sub

        ' Index des Partnerworts (BET->AND, FROM->TO) in sDatVG, sonst -1
        Private Shared Function iDatV2Partner(ByVal sDatVG() As String, ByVal iQ As Integer) As Integer
            Select Case sDatVG(iQ)
                Case "BET" : Return Array.IndexOf(sDatVG, "AND")
                Case "FROM" : Return Array.IndexOf(sDatVG, "TO")
            End Select
            Return -1
        End Function

        ' [[Tag] Monat] Jahr aus sTok(i1..i2) -> iDa = {Jahr, Monat, Tag}; Jahr auch "1850/51"
        Private Shared Function ParseDate1(ByVal sTok() As String, ByVal i1 As Integer, ByVal i2 As Integer, ByVal sMonG() As String,
                                           ByVal bMonG() As Integer, ByRef iDa() As Integer) As Boolean
            Dim n As Integer = i2 - i1 + 1
            If n < 1 OrElse n > 3 Then Return False
            Dim sYear As String = sTok(i2)
            If sYear.Contains("/") Then sYear = sYear.Substring(0, sYear.IndexOf("/"c))
            If Not (sYear Like "#" OrElse sYear Like "##" OrElse sYear Like "###" OrElse sYear Like "####") Then Return False
            iDa(0) = CInt(sYear) : iDa(1) = 0 : iDa(2) = 0
            If n >= 2 Then
                Dim iM As Integer = Array.IndexOf(sMonG, sTok(i2 - 1))
                If iM < 0 Then Return False
                iDa(1) = bMonG(iM)
            End If
            If n = 3 Then
                Dim iD As Integer
                If Not Integer.TryParse(sTok(i1), iD) OrElse iD < 1 OrElse iD > DateTime.DaysInMonth(Math.Max(iDa(0), 1), iDa(1)) Then Return False
                iDa(2) = iD
            End If
            Return True
        End Function

        Private Shared Function Fmt(ByVal iDa() As Integer) As String
            Return iDa(0).ToString("0000") & "." & iDa(1).ToString("00") & "." & iDa(2).ToString("00")
        End Function

        ''' <summary>Datumstext vor dem Zerlegen normieren: Trim, Großschreibung, einfache Leerzeichen, Punkt nach Vorsatz weg ("abt. 1850" -> "ABT 1850").</summary>
        Public Shared Function BuildDate_Corr(ByVal sDat As String) As String
            Dim sTok() As String = RemMultBlank(If(sDat, "").Trim).ToUpper.Split(" "c)
            For i As Integer = 0 To sTok.Length - 1
                If sTok(i).EndsWith(".") AndAlso Array.IndexOf(sQual, sTok(i).TrimEnd("."c)) >= 0 Then sTok(i) = sTok(i).TrimEnd("."c)
            Next
            Return String.Join(" ", sTok)
        End Function

        Private Shared ReadOnly sQual() As String = {"ABT", "CAL", "EST", "INT", "BEF", "AFT", "BET", "AND", "FROM", "TO"}
        Private Shared ReadOnly sMon() As String = {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC", "MRZ", "MÄR", "MAI", "OKT", "DEZ"}

        ''' <summary>True bei Freitext-Datum: Datumsphrase "(...)" oder Wörter, die weder Vorsatz noch Monat sind.</summary>
        Public Shared Function IsDateFreitext(ByVal sDat As String) As Boolean
            Dim s As String = If(sDat, "").Trim.ToUpper
            If s.Contains("(") Then Return True
            For Each t As String In s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If Not (t Like "*#*" AndAlso IsDigitsOnly(t)) AndAlso Array.IndexOf(sQual, t.TrimEnd("."c)) < 0 AndAlso Array.IndexOf(sMon, t.TrimEnd("."c)) < 0 Then Return True
            Next
            Return False
        End Function

        ''' <summary>True, wenn nur Ziffern, Leerzeichen, ". / -", Vorsätze und Monatsnamen vorkommen ("Haus 1234" -> False).</summary>
        Public Shared Function IsDateAccetable(ByVal sDat As String) As Boolean
            For Each t As String In If(sDat, "").ToUpper.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If Not IsDigitsOnly(t) AndAlso Array.IndexOf(sQual, t.TrimEnd("."c)) < 0 AndAlso Array.IndexOf(sMon, t.TrimEnd("."c)) < 0 Then Return False
            Next
            Return True
        End Function

        ' nur Ziffern und ". / -"
        Private Shared Function IsDigitsOnly(ByVal t As String) As Boolean
            For Each c As Char In t
                If Not (Char.IsDigit(c) OrElse c = "."c OrElse c = "/"c OrElse c = "-"c) Then Return False
            Next
            Return True
        End Function

        ''' <summary>Datum -> "yyyyMMdd".</summary>
        Public Shared Function Date2YYYYMMDD(ByVal d As Date) As String
            Return d.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Restzeit in ms: (jetzt - lStartMs) / iDone * (iTotal - iDone); Uhr wie der Aufrufer (Ticks / 10000).</summary>
        Public Shared Function CalcRemainingTime(ByVal lStartMs As Long, ByVal iDone As Integer, ByVal iTotal As Integer) As Long
            If iDone <= 0 Then Return 0
            Dim lNow As Long = CLng(Date.Now.Ticks / 10000)
            Return CLng((lNow - lStartMs) / iDone * (iTotal - iDone))
        End Function

        ''' <summary>ms -> "hh:mm:ss".</summary>
        Public Shared Function GetTimecode(ByVal lMs As Long) As String
            Dim lSec As Long = Math.Max(lMs, 0) \ 1000
            Return (lSec \ 3600).ToString("00") & ":" & ((lSec \ 60) Mod 60).ToString("00") & ":" & (lSec Mod 60).ToString("00")
        End Function

        ' ===== Sortieren: sArr(Spalte, Zeile), Zeilen iLo..iHi als Ganzes, ordinal; boAsc False = absteigend =====

        Public Shared Sub SortString_1Z(ByRef sArr(,) As String, ByVal iLo As Integer, ByVal iHi As Integer, ByVal iCol1 As Integer, Optional ByVal boAsc As Boolean = True)
            SortRows(sArr, iLo, iHi, {iCol1}, boAsc)
        End Sub

        Public Shared Sub SortString_2Z(ByRef sArr(,) As String, ByVal iLo As Integer, ByVal iHi As Integer, ByVal iCol1 As Integer, ByVal iCol2 As Integer,
                                        Optional ByVal boAsc As Boolean = True)
            SortRows(sArr, iLo, iHi, {iCol1, iCol2}, boAsc)
        End Sub

        Public Shared Sub SortString_3Z(ByRef sArr(,) As String, ByVal iLo As Integer, ByVal iHi As Integer, ByVal iCol1 As Integer, ByVal iCol2 As Integer,
                                        ByVal iCol3 As Integer, Optional ByVal boAsc As Boolean = True)
            SortRows(sArr, iLo, iHi, {iCol1, iCol2, iCol3}, boAsc)
        End Sub

        Public Shared Sub SortString_4Z(ByRef sArr(,) As String, ByVal iLo As Integer, ByVal iHi As Integer, ByVal iCol1 As Integer, ByVal iCol2 As Integer,
                                        ByVal iCol3 As Integer, ByVal iCol4 As Integer, Optional ByVal boAsc As Boolean = True)
            SortRows(sArr, iLo, iHi, {iCol1, iCol2, iCol3, iCol4}, boAsc)
        End Sub

        ' stabile Sortierung der Zeilen über die Spalten iCol (in dieser Reihenfolge)
        Private Shared Sub SortRows(ByVal sArr(,) As String, ByVal iLo As Integer, ByVal iHi As Integer, ByVal iCol() As Integer, ByVal boAsc As Boolean)
            If sArr Is Nothing OrElse iHi <= iLo Then Return
            Dim nCol As Integer = sArr.GetLength(0)
            Dim arr As String(,) = sArr
            Dim iRow As List(Of Integer) = Enumerable.Range(iLo, iHi - iLo + 1).ToList
            Dim cmp As Comparison(Of Integer) =
                Function(a, b)
                    For Each c As Integer In iCol
                        Dim r As Integer = String.CompareOrdinal(arr(c, a), arr(c, b))
                        If r <> 0 Then Return If(boAsc, r, -r)
                    Next
                    Return a.CompareTo(b)
                End Function
            iRow.Sort(cmp)
            Dim sTmp(nCol - 1, iRow.Count - 1) As String
            For k As Integer = 0 To iRow.Count - 1
                For c As Integer = 0 To nCol - 1 : sTmp(c, k) = arr(c, iRow(k)) : Next
            Next
            For k As Integer = 0 To iRow.Count - 1
                For c As Integer = 0 To nCol - 1 : arr(c, iLo + k) = sTmp(c, k) : Next
            Next
        End Sub

        ''' <summary>Sortiert aKey mit Comparer.Default (wie ArrayList.BinarySearch) und ordnet aData gleich um.</summary>
        Public Shared Sub SortData_AL_AL(ByVal aKey As ArrayList, ByVal aData As ArrayList)
            Dim oKey() As Object = aKey.ToArray
            Dim iIdx() As Integer = Enumerable.Range(0, oKey.Length).ToArray
            Array.Sort(oKey, iIdx, Comparer.Default)
            Dim oData() As Object = aData.ToArray
            For i As Integer = 0 To oKey.Length - 1
                aKey(i) = oKey(i)
                If iIdx(i) < oData.Length AndAlso i < aData.Count Then aData(i) = oData(iIdx(i))
            Next
        End Sub

        ' ===== Dateien, Prozesse, Befehlszeile ====================================================

        ''' <summary>Öffnet zum Lesen: boUtf8 True = UTF-8, False = Windows-1252 (sonst Encoding.Default); BOM wird erkannt. Wirft bei Fehler.</summary>
        Public Shared Function FileOpen4Read(ByVal sFile As String, Optional ByVal boUtf8 As Boolean = True) As StreamReader
            Return New StreamReader(MapPath(sFile), If(boUtf8, New UTF8Encoding(False), EncAnsi()), True)
        End Function

        ''' <summary>Öffnet zum Schreiben (überschreibt): boUtf8 True = UTF-8 ohne BOM, False = Windows-1252 (sonst Encoding.Default). Wirft bei Fehler.</summary>
        Public Shared Function FileOpen4Write(ByVal sFile As String, Optional ByVal boUtf8 As Boolean = True) As StreamWriter
            Return New StreamWriter(MapPath(sFile), False, If(boUtf8, New UTF8Encoding(False), EncAnsi()))
        End Function

        ''' <summary>Anzahl Zeilen (wie ReadLine sie liefert).</summary>
        Public Shared Function GetLinesOfFile(ByVal sFile As String) As Integer
            Dim n As Integer = 0
            Using oFiR As New StreamReader(MapPath(sFile), Encoding.Default, True)
                Do While oFiR.ReadLine IsNot Nothing
                    n += 1
                Loop
            End Using
            Return n
        End Function

        ''' <summary>Erste Zeile von sFile, sonst von sFileAlt, unverändert; "" wenn keine existiert. Encoding.Default (boUtf8 True: UTF-8).</summary>
        Public Shared Function Get1LineIniFile(ByVal sFile As String, ByVal sFileAlt As String, Optional ByVal boUtf8 As Boolean = False) As String
            Dim sLin() As String = GetMultiLineIniFile(sFile, sFileAlt, boUtf8)
            Return If(sLin.Length > 0, sLin(0), "")
        End Function

        ''' <summary>Alle Zeilen der ersten vorhandenen Datei (sFile, sonst sFileAlt), sonst leeres Feld.</summary>
        Public Shared Function GetMultiLineIniFile(ByVal sFile As String, ByVal sFileAlt As String, Optional ByVal boUtf8 As Boolean = False) As String()
            For Each s As String In {sFile, sFileAlt}
                Dim f As String = MapPath(s)
                If f <> "" AndAlso File.Exists(f) Then
                    Try
                        Return File.ReadAllLines(f, If(boUtf8, Encoding.UTF8, Encoding.Default))
                    Catch ex As Exception
                    End Try
                End If
            Next
            Return New String() {}
        End Function

        ''' <summary>Öffnet sFile mit sEditor (Datei in Anführungszeichen) oder, ohne Editor, mit der Verknüpfung des Systems.
        ''' Fehler -> MessageBox(InsDat(sErrText, "EditFile", Editor + Datei) + Meldung, sCaption).</summary>
        Public Shared Sub EditFile(ByVal sFile As String, ByVal sEditor As String, ByVal sCaption As String, ByVal sErrText As String)
            Dim f As String = MapPath(sFile), e As String = MapPath(sEditor)
            Try
                If Not File.Exists(f) Then Throw New FileNotFoundException(InsDat("""%1""", sFile))
                If e <> "" AndAlso File.Exists(e) Then
                    Process.Start(e, """" & f & """")
                Else
                    Process.Start(f)
                End If
            Catch ex As Exception
                MessageBox.Show(InsDat(sErrText, "EditFile", (sEditor & " " & sFile).Trim) & ex.Message, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>True, wenn die letzte Speicherung von sFile länger als iDays Tage her ist.</summary>
        Public Shared Function IsLastSaveOlderThan(ByVal iDays As Integer, ByVal sFile As String) As Boolean
            Return (Now - File.GetLastWriteTime(MapPath(sFile))).TotalDays > iDays
        End Function

        ''' <summary>True + Meldung, wenn sFile im Programmordner sAppDir (oder darunter) liegt.</summary>
        Public Shared Function CheckPgmFolder(ByVal sFile As String, ByVal sAppDir As String, ByVal sMsg As String, ByVal sCaption As String) As Boolean
            Dim sDir As String = Path.GetDirectoryName(Path.GetFullPath(MapPath(sFile))).TrimEnd(Path.DirectorySeparatorChar)
            Dim sApp As String = Path.GetFullPath(MapPath(sAppDir)).TrimEnd(Path.DirectorySeparatorChar)
            If sDir.Equals(sApp, StringComparison.OrdinalIgnoreCase) OrElse
               sDir.StartsWith(sApp & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show(sMsg, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return True
            End If
            Return False
        End Function

        ''' <summary>Nächster vorhandener Elternordner mit "\" am Ende; die Eingabe selbst, wenn sie existiert, kürzer als 3 Zeichen ist oder kein Elternordner existiert.</summary>
        Public Shared Function BuildPath(ByVal sPath As String) As String
            BuildPath = If(sPath, "")
            If BuildPath.Length <= 2 OrElse Directory.Exists(MapPath(sPath)) Then Exit Function
            Do
                ' erst das letzte Zeichen weg, damit ein "\" am Ende nicht beim selben Ordner stehen bleibt
                sPath = sPath.Substring(0, sPath.Length - 1)
                Dim i As Integer = sPath.LastIndexOfAny({"\"c, "/"c})
                If i <= 0 Then Exit Function                           ' kein Elternordner: Eingabe zurück
                sPath = sPath.Substring(0, i + 1)
            Loop Until Directory.Exists(MapPath(sPath))
            Return sPath
        End Function

        ''' <summary>Argumente ohne Programmname; Schalter wie "/q" unverändert, alle anderen in Anführungszeichen wie eingegeben
        ''' (die Aufrufer prüfen z.B. EndsWith(".ged""")); ein durch \" verschlucktes "\" am Ende wird wiederhergestellt.
        ''' Ein Linux-Pfad "/tmp/a.ged" ist kein Schalter.</summary>
        Public Shared Function GetCommandLineArgs() As String()
            Dim sArg() As String = Environment.GetCommandLineArgs
            Dim sOut As New List(Of String)
            For i As Integer = 1 To sArg.Length - 1
                Dim s As String = sArg(i)
                If s.StartsWith("/") AndAlso s.IndexOfAny({"/"c, "\"c, "."c}, 1) < 0 Then
                    sOut.Add(s)
                Else
                    If s.EndsWith("""") Then s = s.Substring(0, s.Length - 1) & "\"
                    sOut.Add("""" & s & """")
                End If
            Next
            Return sOut.ToArray
        End Function

        ' ===== Ordner und Einstellungen =============================================================

        ''' <summary>Entwicklungsordner (fest, auf Anwenderrechnern nicht vorhanden; nie ""), Sprachordner mit "\" am Ende.</summary>
        Public Shared Sub GetProjectDirs(ByRef sProjectAppDir As String, ByRef sProjectLngDir As String)
            sProjectAppDir = "C:\OFB_Dev\GedMapPro"
            sProjectLngDir = sProjectAppDir & "\lng\"
        End Sub

        ''' <summary>
        ''' sIniDir = sUsrDir (angelegt; boIniUsrDir True), sonst sAppDir (False); ohne "\" am Ende.
        ''' sLngDir = sAppDir\lng\ (mit "\"); Entwicklungsumgebung oder fehlender lng-Ordner: sProjectLngDir, wenn vorhanden.
        ''' sLng(0) bleibt (Vorgabe des Aufrufers); cSuite "g"/"m" ohne weitere Wirkung.
        ''' </summary>
        Public Shared Sub DefineDirs_Lng(ByVal sAppDir As String, ByVal sUsrDir As String, ByVal sProjectAppDir As String, ByVal sProjectLngDir As String,
                                         ByRef sIniDir As String, ByRef sLngDir As String, ByRef boIniUsrDir As Boolean, ByVal sLng() As String,
                                         ByVal cSuite As Char)
            sAppDir = If(sAppDir, "").TrimEnd("\"c, "/"c)
            Try
                If String.IsNullOrEmpty(sUsrDir) Then Throw New ArgumentException("sUsrDir")
                Directory.CreateDirectory(MapPath(sUsrDir))
                sIniDir = sUsrDir.TrimEnd("\"c, "/"c)
                boIniUsrDir = True
            Catch ex As Exception
                sIniDir = sAppDir
                boIniUsrDir = False
            End Try
            sLngDir = sAppDir & "\lng\"
            Dim boDev As Boolean = sProjectAppDir <> "" AndAlso sAppDir.StartsWith(sProjectAppDir)
            If (boDev OrElse Not Directory.Exists(MapPath(sLngDir))) AndAlso Directory.Exists(MapPath(sProjectLngDir)) Then sLngDir = sProjectLngDir
        End Sub

        ''' <summary>
        ''' MapSetting.ini (sIniDir, sonst sAppDir), eine Zeile "gedEditor;baseFolder;logEditor;nDefFiles;userName" (Encoding.Default,
        ''' geschrieben von MapStart/frmSetting). Nur nicht leere Felder überschreiben die Vorgaben; sUser = Feld 4 ("" wenn keins).
        ''' </summary>
        Public Shared Sub GetBaseSettingMap(ByVal sIniDir As String, ByVal sAppDir As String, ByRef sGedTxtEdit As String, ByRef sLogTxtEdit As String,
                                            ByRef sBaseDir As String, Optional ByRef iDefFiles As Integer = 0, Optional ByRef sUser As String = "")
            Dim sF() As String = (Get1LineIniFile(sIniDir & "\MapSetting.ini", sAppDir & "\MapSetting.ini") & ";;;;").Split(";"c)
            If sF(0) <> "" Then sGedTxtEdit = sF(0)
            If sF(1) <> "" Then sBaseDir = sF(1)
            If sF(2) <> "" Then sLogTxtEdit = sF(2)
            If IsNumeric(sF(3)) Then iDefFiles = CInt(sF(3))
            sUser = sF(4).Trim
        End Sub

        ''' <summary>Wie GetBaseSettingMap, ohne Benutzernamen.</summary>
        Public Shared Sub GetBaseSetting(ByVal sIniDir As String, ByVal sAppDir As String, ByRef sGedTxtEdit As String, ByRef sLogTxtEdit As String,
                                         ByRef sBaseDir As String, Optional ByRef iDefFiles As Integer = 0)
            GetBaseSettingMap(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, iDefFiles, "")
        End Sub

        ' ===== Lizenz ==================================================================================
        ' Der Code enthält kein Verfahren, mit dem eine Lizenzdatei geprüft werden könnte: keine Datei gilt als gültig.

        ''' <summary>sHead + geprüfte Lizenzeinträge; da keine Datei geprüft werden kann, immer sNone.</summary>
        Public Shared Function GetLicInfo(ByVal sLicFile As String, ByVal sHead As String, ByVal sNone As String) As String
            Return sNone
        End Function

        ''' <summary>0 = lizenziert, 1 = keine Lizenz, 2 = Version abgelaufen (wie GetLizenz_m in GedShow, Gruppe "g").</summary>
        Public Shared Function GetLizenz(ByRef sLic As String, ByVal xDat As String, ByVal boTestLic As Boolean, ByVal sDir() As String) As Integer
            Dim sNames() As String = {""}
            GetLizenz = 0
            sLic = ""
            GetLizenzGruppe("g", sNames)
            If xDat = "999999" AndAlso boTestLic Then
                sLic = ChkLizenzDataN(sDir(0), sDir(1), "g", sNames)
                If sLic.Length = 0 Then GetLizenz = 1
            End If
            If xDat <= (Month(Now) + 100 * Year(Now)).ToString Then GetLizenz = 2
        End Function

        ''' <summary>Programmnamen der Lizenzgruppe: "m" = Kartenprogramme, "g" = GED-Programme.</summary>
        Public Shared Sub GetLizenzGruppe(ByVal sGroup As String, ByRef sNames() As String)
            If sGroup = "m" Then
                sNames = {"MapStart", "PrepMaps", "ModPlac", "GedShow"}
            Else
                sNames = {"AddIndiTags", "Find3Gen", "GedShow", "GovCheck"}
            End If
        End Sub

        ''' <summary>Inhaber einer gültigen Lizenz der Gruppe (Lizenzdatei in sDir0, dann sDir1), sonst "".
        ''' Kein Prüfverfahren vorhanden: immer "".</summary>
        Public Shared Function ChkLizenzDataN(ByVal sDir0 As String, ByVal sDir1 As String, ByVal sGroup As String, ByVal sNames() As String) As String
            Return ""
        End Function

        ''' <summary>
        ''' Testlauf-Zähler je (sCode, sSub), dauerhaft über SaveSetting/GetSetting (Mono: $HOME/.mono/registry).
        ''' Jeder Aufruf zählt; True solange Zähler &lt;= iMax. Kein Zurücksetzen. iKey/iWarn ändern die Zählung nicht.
        ''' </summary>
        Public Shared Function VerifyRegCount(ByVal sCode As String, ByVal sSub As String, ByVal iKey() As Integer, ByVal iWarn As Integer, ByVal iMax As Integer) As Boolean
            Dim iCnt As Integer
            If Not Integer.TryParse(GetSetting(sCode, sSub, "Count", "0"), iCnt) Then iCnt = Integer.MaxValue - 1
            iCnt += 1
            SaveSetting(sCode, sSub, "Count", iCnt.ToString)
            Return iCnt <= iMax
        End Function

    End Class
End Namespace
