Imports System.IO
Imports System.Text
Imports Xunit
Imports B = OFB_Base.OFB_Base

' OFB_Base: Dateien, Ordner, Einstellungen, Kopfdaten, Befehlszeile, Testlauf-Zähler - Pfade wie bei den Programmen mit "\" verbunden.
Public Class OFB_BaseDateien

    ' Text, wie er nach Schreiben und Lesen mit Encoding.Default aussieht ("¤" bleibt, wenn der Zeichensatz es kennt:
    ' UTF-8 unter Mono mit installierter Locale, ANSI unter Windows)
    Private Shared Function Rt(s As String) As String
        ' Round-trips s through Encoding.Default so the expected text matches what the platform's
        ' default code page can hold; a character it lacks turns into the same replacement on both
        ' sides of the assert.
        Return Encoding.Default.GetString(Encoding.Default.GetBytes(s))
    End Function

    ' Ini-Dateien schreiben die Programme mit Encoding.Default; erste Zeile unverändert, sonst Vorgabedatei, sonst ""
    <Fact>
    Public Sub Get1LineIniFile_MitVorgabeUndOhneDatei()
        Dim d As String = NewDir()
        ' Written with "/" through System.IO, while the library always gets "\"-joined paths, as
        ' the programs pass them.
        File.WriteAllLines(d & "/alt.ini", {"// ini-Datei von Find3Gen, Version 2.0.0¤C:\a.ged¤x", "zweite"}, Encoding.Default)
        ' The first file is missing, so the first line of the fallback file is expected; the
        ' second line is not part of the result.
        Assert.Equal(Rt("// ini-Datei von Find3Gen, Version 2.0.0¤C:\a.ged¤x"), B.Get1LineIniFile(d & "\fehlt.ini", d & "\alt.ini", False))
        File.WriteAllText(d & "/user.ini", "user¤1" & vbCrLf, Encoding.Default)
        ' An existing first file wins over the fallback, and its trailing CrLf is not part of the
        ' returned line.
        Assert.Equal(Rt("user¤1"), B.Get1LineIniFile(d & "\user.ini", d & "\alt.ini"))
        ' If neither file exists, the result is "" rather than an exception; an empty fallback
        ' path behaves the same.
        Assert.Equal("", B.Get1LineIniFile(d & "\fehlt.ini", d & "\fehlt2.ini", False))
        Assert.Equal("", B.Get1LineIniFile(d & "\fehlt.ini", "", False))
        ' The multi-line variant returns every line of the fallback file, and an empty array when
        ' there is nothing to read.
        Assert.Equal({Rt("// ini-Datei von Find3Gen, Version 2.0.0¤C:\a.ged¤x"), "zweite"}, B.GetMultiLineIniFile(d & "\fehlt.ini", d & "\alt.ini"))
        Assert.Empty(B.GetMultiLineIniFile(d & "\fehlt.ini", ""))
    End Sub

    ' MapSetting.ini "gedEditor;baseFolder;logEditor;n;user": leere Felder lassen die Vorgaben stehen, ohne Datei kein Benutzer
    <Fact>
    Public Sub Einstellungen_UndOrdner()
        Dim d As String = NewDir(), sApp As String = NewDir()
        Dim sGed As String = "ged0", sLog As String = "log0", sBase As String = "C:\", iDef As Integer = 0, sUser As String = "alt"
        ' No MapSetting.ini exists yet, so the four defaults stay, but the user name is reset from
        ' "alt" to "".
        B.GetBaseSettingMap(d, sApp, sGed, sLog, sBase, iDef, sUser)
        Assert.Equal({"ged0", "log0", "C:\", "0", ""}, {sGed, sLog, sBase, CStr(iDef), sUser})
        ' Fields are gedEditor;baseFolder;logEditor;n;user, so the empty second field keeps "C:\"
        ' while the others are taken, e.g. n becomes 15 and the user "Ann".
        File.WriteAllText(sApp & "/MapSetting.ini", "C:\ed.exe;;C:\lög.exe;15;Ann" & vbCrLf, Encoding.Default)
        B.GetBaseSettingMap(d, sApp, sGed, sLog, sBase, iDef, sUser)
        Assert.Equal({"C:\ed.exe", Rt("C:\lög.exe"), "C:\", "15", "Ann"}, {sGed, sLog, sBase, CStr(iDef), sUser})
        ' GetBaseSetting reads the file in d and sets only the base folder "D:\Gen\"; the empty
        ' fields and the non-numeric "x" leave the values of the previous call, so n stays 15.
        File.WriteAllText(d & "/MapSetting.ini", ";D:\Gen\;;x;", Encoding.Default)
        B.GetBaseSetting(d, sApp, sGed, sLog, sBase, iDef)
        Assert.Equal({"C:\ed.exe", Rt("C:\lög.exe"), "D:\Gen\", "15"}, {sGed, sLog, sBase, CStr(iDef)})

        ' Entwicklungsordner nie "" (sonst liefe jede Installation im Entwicklermodus); Ini-Ordner wird angelegt
        Dim sProjApp As String = "", sProjLng As String = ""
        ' Asserts only that a folder is returned and that the fresh app folder does not lie inside
        ' it.
        B.GetProjectDirs(sProjApp, sProjLng)
        Assert.NotEqual("", sProjApp)
        Assert.False(sApp.StartsWith(sProjApp))
        Dim sIniDir As String = "", sLngDir As String = "", boUsr As Boolean = False, sLng() As String = {"map-de.lng"}
        ' The ini folder d\GedMapPro does not exist beforehand: the call creates it, sets boUsr,
        ' puts the language folder at sApp\lng\ and leaves the language file list unchanged.
        B.DefineDirs_Lng(sApp, d & "\GedMapPro", sProjApp, sProjLng, sIniDir, sLngDir, boUsr, sLng, "m"c)
        Assert.True(boUsr)
        Assert.Equal(d & "\GedMapPro", sIniDir)
        Assert.True(Directory.Exists(d & "/GedMapPro"))
        Assert.Equal(sApp & "\lng\", sLngDir)
        Assert.Equal("map-de.lng", sLng(0))
        ' nächster vorhandener Elternordner (frmSetting)
        Assert.Equal(d & "/", B.BuildPath(d & "/a/b/c"))
        Assert.Equal(d & "\GedMapPro\", B.BuildPath(d & "\GedMapPro\x\y"))
    End Sub

    ' Kopf der ged-Datei: Zeichensatz-Code (0 UTF-8, 3 ANSEL, sonst unverändert 9), GEDCOM-Version; Infozeilen anhängen
    <Theory>
    <InlineData("0 HEAD|1 SOUR X|1 GEDC|2 VERS 5.5.1|1 CHAR UTF-8|0 @I1@ INDI|1 CHAR ANSEL", 0, "UTF-8", "5.5.1")>
    <InlineData("0 HEAD|1 CHAR ANSEL|1 GEDC|2 VERS 5.5", 3, "ANSEL", "5.5")>
    <InlineData("0 HEAD|1 CHAR IBMPC|0 TRLR", 9, "IBMPC", "")>
    <InlineData("0 HEAD|1 GEDC|2 VERS 7.0|0 TRLR", 0, "", "7.0")>
    <InlineData("0 HEAD|0 @I1@ INDI|1 CHAR UTF-8", 9, "", "")>
    Public Sub Kopfdaten_Zeichensatz(sGed As String, bCode As Integer, sChar As String, sVers As String)
        ' Only a CHAR line inside HEAD counts: the first case ignores the later "1 CHAR ANSEL"
        ' under INDI, and in the last case, where CHAR follows a level-0 record, the preset 9 and
        ' "" stay.
        Dim f As String = NewDir() & "/a.ged"
        ' Each case is written as UTF-8 with BOM, with "|" turned into CrLf line breaks.
        File.WriteAllText(f, sGed.Replace("|", vbCrLf), New UTF8Encoding(True))
        Dim bCs As Byte = 9, sCs As String = "", sSrc As String = "", sGv As String = ""
        ' bCs starts at 9, which survives when no known CHAR or version decides the code; version
        ' 7.0 without a CHAR line yields 0.
        B.GetHeadData7(f, bCs, sCs, sSrc, sGv)
        Assert.Equal({CStr(bCode), sChar, sVers}, {CStr(bCs), sCs, sGv})
        ' Reset before the second call so GetHeadData cannot pass on values left by GetHeadData7;
        ' it gets a "\"-joined path and only its code is compared.
        bCs = 9 : sCs = ""
        B.GetHeadData(f.Replace("/", "\"), bCs, sCs, sSrc)
        Assert.Equal(bCode, CInt(bCs))
    End Sub

    <Fact>
    Public Sub HeaderAddInfoS_HaengtNoteUndContAn()
        ' The buffer holds two lines; HeaderAddInfoS appends the first text as "1 NOTE" and the
        ' second as "2 CONT", and iBuff ends at 4.
        Dim sBuff() As String = "0 HEAD¤1 CHAR UTF-8".Split("¤"c), iBuff As Integer = 0
        B.HeaderAddInfoS(sBuff, iBuff, B.InsDat("modifiziert durch ""%1"" ", "AddIndiTags V 3.0.0"), B.InsDat("aus Originaldatei ""%1"" vom: ", "C:\a.ged") & "01.02.2024")
        Assert.Equal(4, iBuff)
        Assert.Equal("0 HEAD¤1 CHAR UTF-8¤1 NOTE modifiziert durch ""AddIndiTags V 3.0.0"" ¤2 CONT aus Originaldatei ""C:\a.ged"" vom: 01.02.2024", Join(sBuff, "¤"))
    End Sub

    ' UTF-8 erkennen (BOM oder gültige Mehrbytefolgen); ANSI und reines ASCII -> False
    <Theory>
    <InlineData("EF BB BF 30 20 48 45 41 44", True)>
    <InlineData("4D C3 BC 6C 6C 65 72", True)>
    <InlineData("4D FC 6C 6C 65 72", False)>
    <InlineData("4D C3", False)>
    <InlineData("30 20 48 45 41 44 0D 0A", False)>
    Public Sub CheckAndConvert2Utf8N_Erkennung(sHex As String, boUtf8 As Boolean)
        ' The hex pairs become the exact file bytes, so the check sees them without any encoding
        ' step.
        Dim f As String = NewDir() & "/x.ged"
        Dim bDat() As Byte = sHex.Split(" "c).Select(Function(h) Convert.ToByte(h, 16)).ToArray
        File.WriteAllBytes(f, bDat)
        ' With False the file stays untouched; "4D C3" ends inside a multi-byte sequence and
        ' counts as not UTF-8.
        Assert.Equal(boUtf8, B.CheckAndConvert2Utf8N(f, False))
        Assert.Equal(bDat, File.ReadAllBytes(f))                           ' Inhalt bleibt unverändert
    End Sub

    ' FileOpen4Write/Read: True = UTF-8 ohne BOM, False = Windows-1252; Zeilenzahl wie ReadLine
    <Fact>
    Public Sub DateiLesenSchreiben_Zeichensatz()
        Dim d As String = NewDir()
        ' Lines are separated by bare vbLf with no final newline; the raw bytes are checked so the
        ' encoding itself is asserted, not only the round trip.
        Using w = B.FileOpen4Write(d & "\ansi.txt", False)
            w.Write("Müller" & vbLf & "b" & vbLf & "c")
        End Using
        Assert.Equal(New Byte() {&H4D, &HFC, &H6C, &H6C, &H65, &H72}, File.ReadAllBytes(d & "/ansi.txt").Take(6).ToArray)
        Using r = B.FileOpen4Read(d & "\ansi.txt", False)
            Assert.Equal("Müller", r.ReadLine)
        End Using
        ' The last line counts without a terminator, giving 3.
        Assert.Equal(3, B.GetLinesOfFile(d & "\ansi.txt"))
        ' The omitted second argument selects UTF-8; the expected bytes start with the text
        ' itself, so no BOM precedes it.
        Using w = B.FileOpen4Write(d & "\utf.txt")
            w.WriteLine("Müller")
        End Using
        Assert.Equal(New Byte() {&H4D, &HC3, &HBC}, File.ReadAllBytes(d & "/utf.txt").Take(3).ToArray)
        Using r = B.FileOpen4Read(d & "\utf.txt", True)
            Assert.Equal("Müller", r.ReadLine)
        End Using
        ' WriteLine's trailing newline does not add an empty line, so one line is counted.
        Assert.Equal(1, B.GetLinesOfFile(d & "\utf.txt"))
    End Sub

    ' Befehlszeile: ohne Programmname; Schalter "/q" unverändert, alles andere (auch Linux-Pfade) in Anführungszeichen,
    ' denn die Aufrufer prüfen EndsWith(".ged""") bzw. EndsWith("/q")
    <Fact>
    Public Sub GetCommandLineArgs_Anfuehrungszeichen()
        ' The environment's list includes the program name, which the library leaves out, hence
        ' Skip(1).
        Dim sEnv() As String = Environment.GetCommandLineArgs.Skip(1).ToArray
        Dim sArg() As String = B.GetCommandLineArgs
        Assert.NotEmpty(sEnv)                                           ' der Testhost bekommt Argumente
        ' An argument starting with "/" and containing no further "/", "\" or "." stays bare, e.g.
        ' "/q"; "/tmp/a.dll" has a "/" at index 4 and gets quoted.
        Assert.Equal(sEnv.Select(Function(s) If(s Like "/*" AndAlso s.IndexOfAny({"/"c, "\"c, "."c}, 1) < 0, s, """" & s & """")).ToArray, sArg)
    End Sub

    ' Testlauf-Zähler: jeder Aufruf zählt dauerhaft, True solange Zähler <= Maximum, danach immer False
    <Fact>
    Public Sub VerifyRegCount_LaeuftAb()
        ' The counter persists across runs, so its start value is read first: with n0 = 0 calls 1
        ' to 3 return True and 4 and 5 False; with n0 >= 3 all five are False.
        Dim n0 As Integer = CInt(GetSetting("ofbbase-test", "lauf", "Count", "0"))
        For i As Integer = 1 To 5
            Assert.Equal(n0 + i <= 3, B.VerifyRegCount("ofbbase-test", "lauf", {-5, 9, 3}, 2, 3))
        Next
        ' Every call increments the stored count, also after the limit is passed.
        Assert.Equal(CStr(n0 + 5), GetSetting("ofbbase-test", "lauf", "Count", "0"))
        Assert.False(B.VerifyRegCount("ofbbase-test", "lauf", {-5, 9, 3}, 2, 3))
        ' Another key has its own counter; it may already be past the limit from earlier runs, so
        ' either outcome is accepted.
        Assert.True(B.VerifyRegCount("ofbbase-test", "andere", {-5, 9, 3}, 2, 3) OrElse CInt(GetSetting("ofbbase-test", "andere", "Count")) > 3)
    End Sub

    ' Lizenz: keine Datei lässt sich prüfen -> "keine Lizenz"
    <Fact>
    Public Sub Lizenz_OhnePruefverfahrenKeine()
        Dim d As String = NewDir()
        File.WriteAllText(d & "/map.lic", "Ann;MapStart;xyz")
        ' The file's line cannot be verified, so only the not-found text comes back, without the
        ' header text.
        Assert.Equal(vbCrLf & "Keine Lizenz gefunden", B.GetLicInfo(d & "\map.lic", vbCrLf & "Gespeicherte Lizenzen:", vbCrLf & "Keine Lizenz gefunden"))
        Dim sNames() As String = {""}
        B.GetLizenzGruppe("m", sNames)
        ' With no verifiable licence the check returns "".
        Assert.Equal("", B.ChkLizenzDataN(d, d, "m", sNames))
        Dim sLic As String = "x"
        ' GetLizenz clears sLic and returns 1 for "999999"; with "200001" it returns 2.
        Assert.Equal(1, B.GetLizenz(sLic, "999999", True, {d, d}))
        Assert.Equal("", sLic)
        Assert.Equal(2, B.GetLizenz(sLic, "200001", True, {d, d}))     ' Version abgelaufen
    End Sub

    ' Fehlerwege mit Meldung: Datei fehlt beim Editieren; Speichern im Programmordner
    <Fact>
    Public Sub EditFileUndCheckPgmFolder_Meldungen()
        Dim d As String = NewDir()
        ' The asserts expect each message as caption, "|", text, and exactly one here: %1 becomes
        ' the method name EditFile and %2 the path, with the doubled quotes kept.
        Dim seen = Answer(Sub() B.EditFile(d & "\fehlt.log", "", "Info über Ausnahmefehler", "Fehlernachricht in Modul [ %1 ] bei """"%2"""": "))
        Assert.Single(seen)
        Assert.StartsWith("Info über Ausnahmefehler|Fehlernachricht in Modul [ EditFile ] bei """"" & d & "\fehlt.log"""":", seen(0))
        Dim boRet As Boolean
        ' A target below the program folder d gives True together with the warning; the next
        ' target lies in another folder and gives False without any message.
        seen = Answer(Sub() boRet = B.CheckPgmFolder(d & "\sub\x.mmsd", d, "Nicht im Programmordner speichern", "Achtung"))
        Assert.True(boRet)
        Assert.StartsWith("Achtung|Nicht im Programmordner speichern", seen.Single)
        seen = Answer(Sub() boRet = B.CheckPgmFolder(NewDir() & "\x.mmsd", d, "m", "c"))
        Assert.False(boRet)
        Assert.Empty(seen)
    End Sub

End Class
