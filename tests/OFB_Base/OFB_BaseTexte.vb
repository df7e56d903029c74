Imports Xunit
Imports B = OFB_Base.OFB_Base

' OFB_Base: Texte, Sprachzeilen, GEDCOM-Zeilen, Datumsangaben und Sortierungen - so wie die Programme sie aufrufen.
Public Class OFB_BaseTexte

    ' Platzhalter %1..%5 in einem Durchgang: Werte mit "%" (URLs) bleiben unverändert, leere Werte löschen die Marke
    <Theory>
    <InlineData("Datei ""%1"" nicht gefunden", "C:\a.ged", "", "Datei ""C:\a.ged"" nicht gefunden")>
    <InlineData("Process.Start(%1) %2", "http://x/?a=%2B%5D&ort=%1", "ok", "Process.Start(http://x/?a=%2B%5D&ort=%1) ok")>
    <InlineData("%2-%1%3|", "1", "2", "2-1|")>
    <InlineData("ohne Marke 100%", "x", "y", "ohne Marke 100%")>
    <InlineData(Nothing, "x", "y", "")>
    Public Sub InsDat_FuelltPlatzhalter(sText As String, s1 As String, s2 As String, sErg As String)
        ' Substitution runs in one pass: the URL value contains "%2" and "%1" yet is inserted
        ' verbatim; a missing value deletes its mark, as "%3" in the third case; "100%" has no
        ' digit and stays; Nothing gives "".
        Assert.Equal(sErg, B.InsDat(sText, s1, s2))
    End Sub

    <Fact>
    Public Sub InsDat_KurzeUndLangeAufrufformen()
        ' Marks other than %1..%4, here "%x", are kept.
        Assert.Equal("GSP: %x", B.InsDat("%1: %x", "GSP"))
        Assert.Equal("a b c d", B.InsDat("%1 %2 %3 %4", "a", "b", "c", "d"))
        ' InsDat5 reaches %5, and the value "5%5" is inserted without being substituted again.
        Assert.Equal(" ""0"" = 1, ""#"" = 5%5", B.InsDat5(" ""0"" = %1, ""#"" = %5", "1", "2", "3", "4", "5%5"))
        Assert.Equal("Wert %5", B.InsDat("Wert %5", "1", "2", "3", "4"))      ' InsDat kennt nur %1..%4
    End Sub

    ' Sprachdatei: "Index=Text" in das indizierte Feld (wächst bei Bedarf), "Name=Text" und ";"-Listen für Formtexte
    <Fact>
    Public Sub Sprachzeilen_InIndizierteFelder()
        ' The array starts with upper bound 3; the line "7=..." grows it to 7.
        Dim lMl(3) As String
        For Each s As String In {"0=Programm Nachricht", "7=" & vbCrLf & "Gespeicherte Lizenzen:", "2=a=b = c ", "4=",
                                 "x=ohne Index", "=leer", "-1=negativ", "Zeile ohne Trenner", ""}
            ' Each line is split at its first "=": "2=a=b = c " keeps "a=b = c " with its trailing
            ' space, "4=" stores "" while unwritten slots stay Nothing, and lines without a
            ' non-negative index are ignored.
            B.LngTxtBuild(s, lMl)
        Next
        Assert.Equal(7, lMl.GetUpperBound(0))
        Assert.Equal({"Programm Nachricht", Nothing, "a=b = c ", Nothing, "", Nothing, Nothing, vbCrLf & "Gespeicherte Lizenzen:"}, lMl)

        Dim sName As String = "alt", sText As String = "alt"
        ' The name is trimmed and split off at the first "=", so the text keeps "a=1;b".
        B.SplitNameText(sName, sText, " arrLink =a=1;b", "="c)
        Assert.Equal({"arrLink", "a=1;b"}, {sName, sText})
        ' Without the separator the whole line becomes the text and the name is cleared.
        B.SplitNameText(sName, sText, "abc", "="c)
        Assert.Equal({"", "abc"}, {sName, sText})

        Dim sVar() As String = {"", "", ""}
        ' With True each item is trimmed and the three-element array is resized to four items;
        ' with False the spaces stay and it shrinks to two.
        B.String2Arr(" keine; CompGen OFB ;TNG DB;webtrees DB ", sVar, True)
        Assert.Equal({"keine", "CompGen OFB", "TNG DB", "webtrees DB"}, sVar)
        B.String2Arr(" a ; b", sVar, False)
        Assert.Equal({" a ", " b"}, sVar)
    End Sub

    ' GEDCOM-Zeilen: Tag und Wert (getrimmt, eingerückte Zeilen), bloßer Tag, Verweis und Datensatz-Id
    <Theory>
    <InlineData("1 NAME Anna /Beispiel/", "1 NAME", "Anna /Beispiel/", "NAME", "", "")>
    <InlineData("  2 DATE  ABT 1850 ", "2 DATE", "ABT 1850", "DATE", "", "")>
    <InlineData("1 BIRT", "1 BIRT", "", "BIRT", "", "")>
    <InlineData("1 HUSB @I12@", "1 HUSB", "@I12@", "HUSB", "@I12@", "")>
    <InlineData("0 @I7@ INDI", "0 @I7@", "INDI", "INDI", "@I7@", "@I7@")>
    <InlineData("0 HEAD", "0 HEAD", "", "HEAD", "", "")>
    Public Sub GedcomZeilen_TagWertUndIds(sLine As String, sTagE As String, sMerE As String, sBareTag As String, sId As String, sId0 As String)
        Dim sTag As String = "", sMer As String = ""
        ' For a record line such as "0 @I7@ INDI" the tag part is level plus id and the value is
        ' the record type; values are trimmed, also on indented lines.
        B.SplitTagMerkmal(sTag, sMer, sLine, True)
        Assert.Equal({sTagE, sMerE}, {sTag, sMer})
        Assert.Equal(sMerE, B.GetMerkmal(CObj(sLine)))
        Assert.Equal(sBareTag, B.GetTag(sLine))
        ' GetIdNo finds a pointer anywhere in the line, e.g. "@I12@" after HUSB, while GetIdNo0
        ' returns only the id of a level-0 record line.
        Assert.Equal(sId, B.GetIdNo(sLine))
        Assert.Equal(sId0, B.GetIdNo0(sLine))
    End Sub

    ' Datum wie bei Find3Gen/GedShow: Build2Date(Rem1Parenthesis(BuildDate_Corr(x))) -> früheste/späteste Angabe
    <Theory>
    <InlineData("12 MAR 1850", "1850.03.12", "1850.03.12", True)>
    <InlineData("mar 1850", "1850.03.00", "1850.03.00", True)>
    <InlineData(" abt.  1850", "1850.00.00", "1850.00.00", True)>
    <InlineData("BEF 1850", "0000.00.00", "1850.00.00", True)>
    <InlineData("AFT 3 JAN 1850/51", "1850.01.03", "0000.00.00", True)>
    <InlineData("BET 1850 AND 12 DEC 1860", "1850.00.00", "1860.12.12", True)>
    <InlineData("FROM 1850 TO 1860", "1850.00.00", "1860.00.00", True)>
    <InlineData("TO 1860", "0000.00.00", "1860.00.00", True)>
    <InlineData("INT 1850 (Taufe)", "1850.00.00", "1850.00.00", True)>
    <InlineData("(Sommer 1850)", "0000.00.00", "0000.00.00", False)>
    <InlineData("32 MAR 1850", "0000.00.00", "0000.00.00", False)>
    <InlineData("BET 1850", "0000.00.00", "0000.00.00", False)>
    <InlineData("AND 1850", "0000.00.00", "0000.00.00", False)>
    <InlineData("", "0000.00.00", "0000.00.00", False)>
    Public Sub GedcomDatum_Grenzen(sDat As String, sLo As String, sHi As String, boOkE As Boolean)
        Dim sDatVG() As String = Nothing, sMonG() As String = Nothing
        Dim bDatVG() As Integer = Nothing, bMonG() As Integer = Nothing, iDatV2And() As Integer = Nothing, iDatV2To() As Integer = Nothing
        ' Fills the date word and month tables that Build2Date is given below.
        B.GetDateTexte(True, sDatVG, sMonG, bDatVG, bMonG, iDatV2And, iDatV2To)
        ' boOk starts as the opposite of the expected value, so the assert proves Build2Date set
        ' it.
        Dim iDat(3) As Integer, saDat() As String = {"", "", ""}, boOk As Boolean = Not boOkE
        ' saDat(0) and saDat(1) get the earliest and latest date as yyyy.mm.dd with 00 for unknown
        ' parts: "BEF 1850" keeps the passed default "0000.00.00" as lower bound, "AFT 3 JAN
        ' 1850/51" keeps it as upper; "BET 1850" without AND and day 32 are rejected.
        B.Build2Date(iDat, saDat, boOk, B.Rem1Parenthesis(B.BuildDate_Corr(sDat)), "E"c, "0000.00.00", sDatVG, sMonG, bDatVG, bMonG, True)
        Assert.Equal({sLo, sHi}, {saDat(0), saDat(1)})
        Assert.Equal(boOkE, boOk)
    End Sub

    ' PrepMaps: Freitext-Datum melden, nur Datumswörter als Jahr annehmen, Klammerteil abtrennen
    <Theory>
    <InlineData("(Sommer 1850)", True, True, "", "Sommer 1850")>
    <InlineData("ABT 1850 (Taufe)", True, True, "ABT 1850", "Taufe")>
    <InlineData("12 MAR 1850", False, True, "12 MAR 1850", "")>
    <InlineData("12.03.1850", False, True, "12.03.1850", "")>
    <InlineData("Haus 1234", True, False, "Haus 1234", "")>
    Public Sub DatumFreitext_UndKlammer(sDat As String, boFrei As Boolean, boAcc As Boolean, sRest As String, sKlammer As String)
        Assert.Equal(boFrei, B.IsDateFreitext(sDat))
        Dim sT As String = sDat, sK As String = "x"
        ' sK is preset to "x" to show it is set to "" when there is no parenthesis; text wholly in
        ' parentheses leaves an empty rest.
        B.SplitTextKlammer(sT, sK)
        Assert.Equal({sRest, sKlammer}, {sT, sK})
        ' The rest after splitting is checked, so the empty rest of "(Sommer 1850)" is acceptable
        ' while "Haus 1234" is not.
        Assert.Equal(boAcc, B.IsDateAccetable(sT))
    End Sub

    ' Zeilen sArr(Spalte, Zeile) als Ganzes sortieren, mehrere Schlüssel, ordinal, False = absteigend, nur iLo..iHi
    <Fact>
    Public Sub Sortierungen_MehrereSchluesselUndAbsteigend()
        ' Arrays are indexed (column, row); Rows joins each row's columns with "," so whole-row
        ' order can be compared.
        Dim Rows = Function(a(,) As String) Enumerable.Range(0, a.GetLength(1)).Select(
                       Function(r) String.Join(",", Enumerable.Range(0, a.GetLength(0)).Select(Function(c) a(c, r)))).ToArray

        ' The literal's first dimension is the column, so the rows are b,2 then a,9 then a,1.
        Dim s2(,) As String = {{"b", "a", "a"}, {"2", "9", "1"}}
        ' Rows 0..2, key column 0 then column 1, ascending: the tie on "a" is broken by "1" before
        ' "9".
        B.SortString_2Z(s2, 0, 2, 0, 1, True)
        Assert.Equal({"a,1", "a,9", "b,2"}, Rows(s2))
        Dim sNam(,) As String = {{"Meier", "Abel", "Zorn"}, {"x", "y", "z"}, {"00007", "00120", "00007"}}
        ' Descending on the zero-padded count, then on the name: "00120" comes first, and the tie
        ' on "00007" puts Zorn before Meier.
        B.SortString_2Z(sNam, 0, 2, 2, 0, False)                       ' häufigster Name zuerst
        Assert.Equal({"Abel,y,00120", "Zorn,z,00007", "Meier,x,00007"}, Rows(sNam))

        Dim s1(,) As String = {{"z", "c", "b", "a"}, {"0", "1", "2", "3"}}
        ' Only rows 1..3 are sorted on column 0, so "z" in row 0 stays first.
        B.SortString_1Z(s1, 1, CLng(3), 0, True)                        ' Zeile 0 bleibt stehen
        Assert.Equal({"z,0", "a,3", "b,2", "c,1"}, Rows(s1))

        ' Find3Gen: Gruppe, Nachname, Vorname, Geburt (Spalten 5, 2, 1, 3)
        Dim sOut(5, 3) As String
        Dim sDat()() As String = {New String() {"", "Max", "Ödem", "1850", "", "2"},
                                  New String() {"", "Anna", "Meier", "1860", "", "1"},
                                  New String() {"", "Max", "Meier", "1849", "", "1"},
                                  New String() {"", "Max", "Meier", "1848", "", "1"}}
        For r As Integer = 0 To 3
            For c As Integer = 0 To 5 : sOut(c, r) = sDat(r)(c) : Next
        Next
        ' The copy keeps sOut unsorted for the four-key sort below.
        Dim s3 As String(,) = CType(sOut.Clone, String(,))
        ' Keys are columns 2, 1, 3: ordinal order puts "Ödem" after "Meier", and the two Max Meier
        ' rows follow birth year 1848, 1849.
        B.SortString_3Z(s3, 0, 3, 2, 1, 3)
        Assert.Equal({"Anna,1860", "Max,1848", "Max,1849", "Max,1850"}, Rows(s3).Select(Function(s) s.Split(","c)(1) & "," & s.Split(","c)(3)).ToArray)
        ' The group column 5 comes first: the three group "1" rows, then Max Ödem in group "2".
        B.SortString_4Z(sOut, 0, 3, 5, 2, 1, 3)
        Assert.Equal({"1,Anna", "1,Max", "1,Max", "2,Max"}, Rows(sOut).Select(Function(s) s.Split(","c)(5) & "," & s.Split(","c)(1)).ToArray)
        ' Column 3 of row 1 holds 1848, so inside group 1 the birth key still orders the two Max
        ' Meier rows.
        Assert.Equal("1848", sOut(3, 1))

        ' GedShow: Ids sortieren, Typen mitführen, danach BinarySearch
        Dim aId As New ArrayList({"@I2@", "@F1@", "@I10@"}), aTyp As New ArrayList({"I", "F", "I"})
        ' aId is sorted ordinally and each aTyp entry moves with its id: "@I10@" precedes "@I2@"
        ' because "1" sorts before "2".
        B.SortData_AL_AL(aId, aTyp)
        Assert.Equal(New Object() {"@F1@", "@I10@", "@I2@"}, aId.ToArray)
        Assert.Equal(New Object() {"F", "I", "I"}, aTyp.ToArray)
        ' The sorted list is searched directly, and "@I2@" is found at index 2.
        Assert.Equal(2, aId.BinarySearch("@I2@"))
    End Sub

End Class
