' Turns buffered GEDCOM records into per-person and per-family table rows and gathers place
' coordinates for maps. A record's lines sit in aBuff with the level-0 line first. PrepIndiData
' walks those lines and hands each event tag to GetSubLvlBCDB, which passes DATE values to
' BuildDateEP and Build2DateYear and PLAC values to GetSubLvlPlac; every level passes the shared
' line index by reference, so a nested reader consumes its sub-lines and the outer loop resumes
' after them. Results land in row iRecI of sDaI, while place texts, GOV identifiers and
' coordinates accumulate in the shared lists aPlac, aGov and aMap, and problems go to aErrL,
' aErrM, aErrN or the log file. GetResiData is a separate pass over the file that buffers records
' itself, starts each buffer through FindRtyp, and collects residence places through the function
' overload of GetSubLvlPlac.
Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Highest column index of the sDaI rows handled here; PrepIndiData clears columns 0 through
    ''' it, and column 33 itself receives the preferred death or burial place.
    ''' </summary>
    Private Const bsDaI As Integer = 33

    ''' <summary>
    ''' Normalizes one LATI (cTyp "A") or LONG value to a signed decimal string, with the hemisphere
    ''' letter turned into a sign. Returns "" when the whole-degree part is not an integer or
    ''' exceeds 90 or 180, and can log iLin, xRef and sTxt to aErrL. Example: "S12,5" becomes
    ''' "-12.5", whose integer part 12 passes.
    ''' </summary>
    Private Function PrepLatiLong(ByVal sDat As String, cTyp As Char, iLin As Integer, xRef As String, sTxt As String) As String
        ' Caller: GetSubLvlPlac

        Dim sKomp As String
        Dim iLat As Integer
        Dim boLa As Boolean

        sDat = sDat.Replace(",", ".")                                           ' Try with comma = decimal separator
        If cTyp = "A" Then                                                      ' Latitude
            If sDat.StartsWith("N") Then
                sDat = sDat.Substring(1)                                        ' remove N
            Else
                ' The sign takes the letter's place, so "S48.1" becomes "-48.1" and is read as
                ' negative.
                If sDat.StartsWith("S") Then sDat = sDat.Replace("S", "-")      ' replace S w/ -
            End If
        Else                                                                    ' Longitute 
            If sDat.StartsWith("E") Then
                sDat = sDat.Substring(1)                                        ' remove E
            Else
                If sDat.StartsWith("W") Then sDat = sDat.Replace("W", "-")      ' replace W with -
            End If
        End If
        ' An empty input comes back as ".0"; its empty integer part makes CInt throw below, so the
        ' value is rejected.
        sDat = TrimLatiLong(sDat)                                               ' remove leading zeros

        If sDat <> "" Then                                                      ' Grad OK
            sKomp = sDat.Split(CChar("."))(0)                                   ' Teil Stellen Vorkomma
            boLa = False
            Try
                ' Only the part before the first dot is checked, and Abs lets southern and western
                ' negatives meet the same limit. A failing CInt (letters, empty text) sets boLa
                ' instead of leaving the method.
                iLat = Math.Abs(CInt(sKomp))
            Catch ex As Exception
                boLa = True
            End Try

            ' The test is strictly greater, so exactly 90 or 180 still passes.
            If iLat > IIf(cTyp = "A", 90, 180) OrElse boLa Then                 ' 90 or 180 degrees North / East (Latitude / Longitude) is max.
                If chkLogLaLo.Checked Then aErrL.Add(iLin.ToString.PadLeft(7) + ": " + xRef + " -> " + sTxt + lMs(8) + lMs(9))
                ' An empty axis stops GetSubLvlPlac from building a coordinate pair.
                sDat = ""                                                       ' Latitude / Longitude ERROR
            End If
        End If

        Return sDat
    End Function

    ''' <summary>
    ''' Limits the fractional part to six digits and gives a bare integer a ".0" fraction:
    ''' "7.12345678" becomes "7.123456" and "7" becomes "7.0". A value with more than one dot comes
    ''' back unchanged.
    ''' </summary>
    Private Function TrimLatiLong(ByVal sDat As String) As String
        ' Caller: PrepLatiLong

        Dim sRes As String
        Dim aTeil As String()

        aTeil = sDat.Split(CChar("."))
        sRes = sDat
        If aTeil.Length = 2 Then
            If aTeil(1).Length > 6 Then
                aTeil(1) = aTeil(1).Substring(0, 6)
                sRes = String.Join(".", aTeil)
            End If
        ElseIf aTeil.Length = 1 Then
            sRes += ".0"
        End If

        Return sRes
    End Function

    ''' <summary>
    ''' Fills row iRecI of sDaI for the individual held in aBuff. Names go to columns 0-1, and each
    ''' event gets a four-column block of year, place, GOV and map: birth 2-5, christening 6-9,
    ''' death 10-13, burial 14-17. Later years go to 28-31, and derived preferred values to 22-27,
    ''' 32 and 33.
    ''' </summary>
    Private Sub PrepIndiData()
        ' Caller: GetIndiData

        Dim sTag, sDat As String
        Dim iD, iFK As Integer

        sTag = ""
        sDat = ""
        ' The event parsers write only the columns whose tags they find, so this reset leaves any
        ' missing column empty or sDat0 rather than holding an old value.
        For iD = 0 To bsDaI
            sDaI(iD, iRecI) = ""
        Next
        ' Steps 2, 6, 10, 14: the first-year column of each event block.
        For iD = 2 To 14 Step 4
            sDaI(iD, iRecI) = sDat0                                             ' Year default = 0
        Next
        sDaI(22, iRecI) = sDat0                                                 ' PrefYDH
        sDaI(24, iRecI) = sDat0                                                 ' PrefYD
        sDaI(26, iRecI) = sDat0                                                 ' PrefY
        sDaI(27, iRecI) = sDat0                                                 ' Pref Date
        For iD = 28 To 31
            sDaI(iD, iRecI) = sDat0
        Next

        For iD = 0 To 2
            boDaI(iD, iRecI) = False
        Next
        For iD = 0 To 2
            iDaI(iD, iRecI) = 0
        Next
        ' Column 18 keeps the reference, and aInR lists the references in processing order.
        sDaI(18, iRecI) = xRef
        aInR.Add(xRef)                                                          ' Store reference of current individual
        ' GetSubLvlBCDB advances iFK by reference past an event's sub-lines, so the loop resumes
        ' at the next level-1 tag.
        For iFK = 1 To aBuff.Count - 1                                          ' User all lines of the current record
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iFK), True)

            Select Case sTag
                Case "1 NAME"
                    ' Each NAME line overwrites columns 0 and 1, so the last NAME in the record
                    ' wins.
                    BuildName(sDat, iCntGed - (aBuff.Count - iFK), xRef, aBuff(iFK))

                Case "1 BIRT"
                    ' The third argument is the event index 0-3, which selects both the column
                    ' block and the later-year column.
                    GetSubLvlBCDB("2"c, sTag, 0, iFK)

                Case "1 CHR"
                    GetSubLvlBCDB("2"c, sTag, 1, iFK)

                Case "1 BAPM"
                    ' Baptism stands in for christening only when enabled and when no christening
                    ' place is stored yet in column 7; it writes into the same block 6-9.
                    If sDaI(7, iRecI) = "" AndAlso chkBapm.Checked Then GetSubLvlBCDB("2"c, sTag, 1, iFK)

                Case "1 DEAT"
                    GetSubLvlBCDB("2"c, sTag, 2, iFK)
                    ' This runs after the sub-lines were consumed, so the death place and year are
                    ' already known. "DEAT Y" with a place but no year gets "8000" in column 10
                    ' and "0001" in column 30.
                    If sDat.ToUpper = "Y" Then
                        If sDaI(11, iRecI) <> "" AndAlso sDaI(10, iRecI) = sDat0 Then       ' DOD missing
                            sDaI(10, iRecI) = "8000"
                            sDaI(30, iRecI) = "0001"
                        End If
                    End If

                Case "1 BURI"
                    GetSubLvlBCDB("2"c, sTag, 3, iFK)
            End Select
        Next

        ' Preferred birth-side year: the birth year, else the christening year.
        If sDaI(2, iRecI) <> sDat0 Then                                         ' PrefYDH
            sDaI(22, iRecI) = sDaI(2, iRecI)
        ElseIf sDaI(6, iRecI) <> sDat0 Then
            sDaI(22, iRecI) = sDaI(6, iRecI)
        Else                                                                    ' fill w/ def. val. '0'
            sDaI(22, iRecI) = sDat0
        End If

        ' boPlac chooses the birth place text (column 3) or the birth GOV (column 4); adding 4
        ' moves to the same kind of column in the christening block.
        iD = IIf(boPlac, 3, 4)                                                  ' PrefPYD
        If sDaI(iD, iRecI) <> "" Then
            sDaI(23, iRecI) = sDaI(iD, iRecI)
        ElseIf sDaI(iD + 4, iRecI) <> "" Then
            sDaI(23, iRecI) = sDaI(iD + 4, iRecI)
        Else
            sDaI(23, iRecI) = ""
        End If

        ' Always place text here, whatever boPlac says.
        If sDaI(3, iRecI) <> "" Then                                            ' PrefPYDH
            sDaI(32, iRecI) = sDaI(3, iRecI)
        ElseIf sDaI(7, iRecI) <> "" Then
            sDaI(32, iRecI) = sDaI(7, iRecI)
        Else
            sDaI(32, iRecI) = ""
        End If


        ' Death later-year (30), else burial later-year (31), into column 24.
        If sDaI(30, iRecI) <> sDat0 Then
            sDaI(24, iRecI) = sDaI(30, iRecI)
        ElseIf sDaI(31, iRecI) <> sDat0 Then
            sDaI(24, iRecI) = sDaI(31, iRecI)
        Else
            sDaI(24, iRecI) = sDat0
        End If

        ' The same choice on the death side: column 11 or 12, falling back to burial column 15 or
        ' 16.
        iD = IIf(boPlac, 11, 12)                                                ' PrefPD
        If sDaI(iD, iRecI) <> "" Then
            sDaI(25, iRecI) = sDaI(iD, iRecI)
        ElseIf sDaI(iD + 4, iRecI) <> "" Then
            sDaI(25, iRecI) = sDaI(iD + 4, iRecI)
        Else
            sDaI(25, iRecI) = ""
        End If

        If sDaI(11, iRecI) <> "" Then                                           ' PrefPlace prt BC + DB
            sDaI(bsDaI, iRecI) = sDaI(11, iRecI)
        ElseIf sDaI(15, iRecI) <> "" Then
            sDaI(bsDaI, iRecI) = sDaI(15, iRecI)
        Else
            sDaI(bsDaI, iRecI) = ""
        End If

        ' Minimum over the four first-year columns by string comparison, which orders the
        ' four-digit years Build2DateYear stores. iDaI(0) becomes 1 for birth, 2 christening, 3
        ' death, 4 burial, or 0 if none; on equal years the earlier event is kept because the test
        ' is strict. sTag and sDat serve as scratch.
        sDaI(26, iRecI) = sDat9                                                 ' Smallest year
        iDaI(0, iRecI) = 0
        sDat = sDat9
        For iD = 0 To 3
            iFK = {2, 6, 10, 14}(iD)
            If sDaI(iFK, iRecI) <> sDat0 Then
                sTag = sDaI(iFK, iRecI)
                If sTag < sDat Then
                    sDat = sTag
                    sDaI(26, iRecI) = sDat
                    iDaI(0, iRecI) = iD + 1
                End If
            End If
        Next
        ' No year was found, so the sentinel gives way to the default.
        If sDaI(26, iRecI) = sDat9 Then sDaI(26, iRecI) = sDat0
        sDaI(27, iRecI) = sDat0                                                 ' Largest full Date 
        iDaI(1, iRecI) = 0
        sDat = sDat0
        ' Maximum over the later-year columns, visited from burial (31) down to birth (28).
        ' iDaI(1) becomes 1 for burial through 4 for birth, and on equal years the burial side
        ' wins: birth 1850, death 1910 and burial 1910 give 1910 with iDaI(1) = 1.
        For iD = 0 To 3
            iFK = {31, 30, 29, 28}(iD)
            If sDaI(iFK, iRecI) <> sDat0 Then
                sTag = sDaI(iFK, iRecI)
                If sTag > sDat Then
                    sDat = sTag
                    sDaI(27, iRecI) = sDat
                    iDaI(1, iRecI) = iD + 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the lines below one event tag for event typ. It stores the DATE through BuildDateEP
    ''' and the PLAC in column 3+typ*4, then lets GetSubLvlPlac add the GOV and map; iB is left on
    ''' the last line consumed.
    ''' </summary>
    Private Sub GetSubLvlBCDB(ByVal cLvl As Char, sLvl As String, typ As Integer, ByRef iB As Integer)
        ' Caller: PrepIndiData

        Dim [iF] As Integer
        Dim sTag, sDat As String

        [iF] = 2 + typ * 4                                                        ' Arrayspalte lret
        sTag = ""
        sDat = ""
        ' Compares the first character of the next line with cLvl: for "2", any line starting with
        ' 2 to 9 belongs to the event, and the next level-1 or level-0 line ends it.
        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iB), True)

            Select Case sTag
                Case "2 DATE"
                    BuildDateEP(sDat, typ, sLvl, iB)

                Case "2 PLAC"
                    ' sSupP holds lowercase places framed by semicolons, so the lookup matches
                    ' whole entries. A suppressed place leaves place, GOV and map empty, and this
                    ' loop reads past its level-3 lines without effect.
                    If Not boSupP OrElse sSupP.IndexOf(";" + sDat.ToLower + ";") < 0 Then
                        sDaI(1 + [iF], iRecI) = sDat                              ' Ort spalte lret
                        ' aPlac gathers each distinct place text once.
                        If aPlac.IndexOf(sDat) < 0 Then aPlac.Add(sDat)
                        ' The GOV goes to column iF+2 and the map to iF+3.
                        GetSubLvlPlac("3"c, sTag, sDat, iB, [iF] + 2)
                    End If
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Reads the lines under one PLAC: level-4 LATI and LONG, level-3 _GOV and _LOC. It builds
    ''' "lat;long" when both axes are valid, otherwise looks up map and GOV in the alias table
    ''' a_Plac/s_PlacDat by the _LOC text or the place text. It then writes the GOV to column idx
    ''' and the map to idx+1, and records both in aGov and aMap.
    ''' </summary>
    Private Sub GetSubLvlPlac(ByVal cLvl As Char, sLvl As String, att As String, ByRef iB As Integer, idx As Integer)
        ' Caller: GetSubLvlBCDM, GetSubLvlBCDB

        Dim cTyp As Char
        Dim sTag, sDat, sMap, sGov, sTemp As String
        Dim aLatiLong() As String
        Dim iGov, iAlias, iB0 As Integer

        ' The next level digit: "3" gives "4" for LATI and LONG.
        cTyp = Chr(Asc(cLvl) + 1)
        sTag = ""
        sDat = ""
        sMap = ""
        sGov = ""

        iB0 = iB
        aLatiLong = {"", ""}
        sTemp = att
        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iB), True)
            Select Case sTag
                Case cTyp + " LATI"
                    ' File line number: iCntGed ends at the level-0 line that closed the record,
                    ' and aBuff.Count - iB is this line's distance from it. With a 5-line buffer,
                    ' iB = 4 and iCntGed = 105, the result is 104.
                    aLatiLong(0) = PrepLatiLong(sDat, "A"c, iCntGed - (aBuff.Count - iB), xRef, aBuff(iB))
                Case cTyp + " LONG"
                    aLatiLong(1) = PrepLatiLong(sDat, "O"c, iCntGed - (aBuff.Count - iB), xRef, aBuff(iB))
                Case cLvl + " _GOV"
                    sGov = sDat
                Case cLvl + " _LOC"
                    ' _LOC replaces the place text as the alias key.
                    sTemp = sDat
            End Select
        Loop

        ' Both axes must survive PrepLatiLong; otherwise the alias table is tried, which can still
        ' leave sMap empty.
        If aLatiLong(0) <> "" AndAlso aLatiLong(1) <> "" Then
            sMap = String.Join(";", aLatiLong)
        ElseIf bo_PlacMap Then                                                  ' use Alias
            iAlias = a_Plac.IndexOf(sTemp)
            If iAlias >= 0 Then sMap = s_PlacDat(0, iAlias)
        End If
        sDaI(idx + 1, iRecI) = sMap

        ' iB0 is the PLAC line itself, so the log shows the place rather than its sub-lines.
        If sMap = "" AndAlso chkLogMap.Checked Then aErrM.Add(CStr(iCntGed - (aBuff.Count - iB0)).PadLeft(7) + ":   " + xRef + " -> " + sLvl + " => " & aBuff(iB0))

        If sGov = "" AndAlso bo_PlacGov Then
            iAlias = a_Plac.IndexOf(sTemp)
            If iAlias >= 0 Then sGov = s_PlacDat(1, iAlias)
        End If
        sDaI(idx, iRecI) = sGov

        ' aGov and aMap stay index-aligned. An unseen GOV, including an empty one, adds a pair; a
        ' known GOV gains a map only if its stored map is empty, so the first non-empty map is
        ' kept.
        iGov = aGov.IndexOf(sGov)
        If iGov < 0 Then
            aGov.Add(sGov)
            aMap.Add(sMap)
        Else
            If aMap(iGov).ToString = "" Then aMap(iGov) = sMap
        End If
    End Sub

    ''' <summary>
    ''' Turns one DATE value of event typ into years: the first year goes to column 2, 6, 10 or 14
    ''' and the later year to 28-31. Free-text dates are logged to oFiLog, and dates yielding no
    ''' year are reported through LogWrite with the person's name.
    ''' </summary>
    Private Sub BuildDateEP(ByVal sDat As String, typ As Integer, sLvl As String, iB As Integer)
        ' Caller: GetSubLvlBCDB

        Dim iA, iD As Integer
        Dim sDa() As String = {"", ""}
        Dim boDa As Boolean

        iA = Choose(typ + 1, 2, 6, 10, 14)
        iD = {28, 29, 30, 31}(typ)

        If Base.IsDateFreitext(sDat) Then
            ' iErrD counts free-text dates, so the heading line is written only before the first
            ' one.
            If iErrD = 0 Then oFiLog.WriteLine(vbNewLine + lMs(24))
            oFiLog.WriteLine(CStr(iCntGed - (aBuff.Count - iB)).PadLeft(7) + ": " + xRef + " -> " + sLvl + " => " & aBuff(iB))
            iErrD += 1
        End If

        ' Correction and parenthesis removal happen before year extraction, so a logged free-text
        ' date can still yield a year.
        sDat = Base.Rem1Parenthesis(Base.BuildDate_Corr(sDat))

        Build2DateYear(sDa, boDa, sDat)
        If boDa Then
            sDaI(iA, iRecI) = sDa(0)
            sDaI(iD, iRecI) = sDa(1)
            Return
        End If

        ' Reached only when no year was found, so both entries are still sDat0 and the message
        ' ends with " ##".
        LogWrite(iCntGed - (aBuff.Count - iB), xRef, sLvl, aBuff(iB) & lMs(3) & sDa(0) & IIf(sDa(0) = sDa(1), "", " + " + sDa(1)) & IIf(sDa(0) = sDat0, " ##", ""), GetName, "-")
    End Sub

    ''' <summary>
    ''' Extracts up to two four-digit years: sDaJ(0) gets the first, and sDaJ(1) the second, or the
    ''' first again when only one exists; boDa reports success. "BET 1850 AND 1855" gives 1850 and
    ''' 1855, while "12 MAR 1850" gives 1850 twice.
    ''' </summary>
    Private Sub Build2DateYear(ByRef sDaJ() As String, ByRef boDa As Boolean, sDatG As String)
        ' Caller: BuildDateEP

        Dim aTei() As String
        Dim i, ii As Integer

        sDatG = Base.RemMultBlank(sDatG).Trim
        sDaJ(0) = sDat0
        sDaJ(1) = sDat0
        boDa = False

        ' Empty input returns with both years sDat0 and boDa False.
        If sDatG.Length = 0 Then Return

        Base.SplitTextKlammer(sDatG, "")
        ' Rejected unless the text is acceptable and contains four consecutive digits somewhere.
        If Not Base.IsDateAccetable(sDatG) OrElse sDatG Like "*####*" = False Then Return

        ' Dashes, slashes and dots become blanks, so "1850-03-12" splits into "1850", "03" and
        ' "12".
        aTei = sDatG.Replace("-", " ").Replace("/", " ").Replace(".", " ").Split()

        i = 0
        For ii = 0 To aTei.Length - 1
            If aTei(ii) Like "####" Then
                sDaJ(i) = aTei(ii)
                i += 1
                boDa = True
                ' Stops after the second year; before that, the first year is also copied into
                ' slot 1 as its default.
                If i = 2 Then Exit For

                sDaJ(i) = aTei(ii)
            End If
        Next ii
    End Sub

    ''' <summary>
    ''' Splits a NAME value at slashes. Text before the first slash is the first name, and text
    ''' between the first and second slash is the surname, left untrimmed; anything after the second
    ''' slash is dropped. A missing surname becomes "_", and quotes, asterisks and brackets in it
    ''' become "_" and are logged to aErrN: "Jo /Ab*c/" gives "Jo" and "Ab_c".
    ''' </summary>
    Private Sub BuildName(ByVal att As String, iLin As Integer, xRef As String, sTxt As String)
        ' Caller: PrepIndiData

        Dim isu, i2su As Integer

        isu = att.IndexOf("/")
        If isu < 0 Then
            sDaI(0, iRecI) = att.Trim                                           ' Firstname
            sDaI(1, iRecI) = ""                                                 ' Surname
        Else
            If isu = 0 Then
                sDaI(0, iRecI) = ""                                             ' no first name
            Else
                sDaI(0, iRecI) = att.Substring(0, isu).Trim
            End If

            att = att.Substring(isu + 1)
            i2su = att.IndexOf("/")
            If i2su < 0 Then
                ' With no closing slash, everything after the first slash is the surname.
                sDaI(1, iRecI) = att
            Else
                sDaI(1, iRecI) = att.Substring(0, i2su)
            End If
        End If

        If sDaI(1, iRecI) = "" Then sDaI(1, iRecI) = "_"                        ' check and replace surname if missing
        Dim t As String = sDaI(1, iRecI)
        sDaI(1, iRecI) = sDaI(1, iRecI).Replace("""", "_").Replace("*", "_").Replace("[", "_").Replace("]", "_")
        If sDaI(1, iRecI) <> t Then aErrN.Add(iLin.ToString.PadLeft(7) + ": " + xRef + " -> " + sTxt + Base.InsDat(lMs(13), sDaI(1, iRecI), "", "", ""))
        Return
    End Sub

    ''' <summary>
    ''' For an individual record, returns the text of the first "1 NAME " line as "  [text]" for log
    ''' messages, otherwise ""; Substring(7) skips the seven-character tag prefix.
    ''' </summary>
    Private Function GetName() As String
        ' Caller: BuildDateEP

        Dim i As Integer
        Dim sName As String

        sName = ""
        If cRtyp = "I" Then
            For i = 1 To aBuff.Count - 1
                If aBuff(i).ToString.StartsWith("1 NAME ") Then
                    sName = "  [" + aBuff(i).ToString.Substring(7) + "]"
                    Exit For
                End If
            Next
        End If

        Return sName
    End Function

    ''' <summary>
    ''' Reads the file again to collect residence places. Lines are buffered per record in aBuff,
    ''' and each record is handled when the next level-0 line arrives, after which FindRtyp restarts
    ''' the buffer. Results are aResiP (place texts) and aResiMG ("map¤GOV"), index-aligned; the
    ''' places are written to the log at the end.
    ''' </summary>
    Private Sub GetResiData()
        ' Caller: Startup after ScanGedFile

        Dim iX As Integer
        Dim sLin As String

        aBuff.Clear()
        aResiP.Clear()
        aResiMG.Clear()

        oFiLog.WriteLine(lMs(45) + vbNewLine + "-".PadRight(50, "-"c))

        ' The bar is shown only above 100000 lines; it is updated every 100 lines, with DoEvents
        ' keeping the form responsive.
        prbMain.Visible = iCntGedMax > 100000
        prbMain.Maximum = iCntGedMax
        prbMain.Value = 0

        oFiR = Base.FileOpen4Read(sGedFile, boUtf8)                             ' open GEDCOM file

        sLin = oFiR.ReadLine()
        aBuff.Add(sLin)
        iCntGed = 1
        ' The first line is treated as the header record, which no Case below processes.
        cRtyp = "H"c                                                            ' GEDCOM: Header
        sFrst = sLin
        sLin = oFiR.ReadLine()
        Do Until sLin Is Nothing
            iCntGed += 1
            If iCntGed Mod 100 = 0 Then
                prbMain.Value = Math.Min(iCntGed, prbMain.Maximum)
                Application.DoEvents()
            End If

            ' Blank lines and lines not shaped like "digit, blank, tag or xref" are skipped, but
            ' they still count in iCntGed.
            If sLin.Length = 0 OrElse sLin Like "# [@_A-Z]*" = False Then
                sLin = oFiR.ReadLine()
                Continue Do
            End If

            If sLin.StartsWith("0") Then
                sFrst = sLin
                ' xRef comes from the buffered record's first line, not the new one. In "0 @I12@
                ' INDI", "@ " is at 6, so Substring(2, 5) gives "@I12@"; a line without "@ " gives
                ' "".
                iX = aBuff(0).ToString.IndexOf("@ ")
                If iX < 2 Then
                    xRef = ""
                Else
                    xRef = aBuff(0).ToString.Substring(2, iX - 1)
                End If

                ' A record is handled only when a following level-0 line is read, so the trailer
                ' closes the last one; a buffered record of type T ends the loop.
                Select Case cRtyp                                               ' Process RecType pevious RecType
                    Case "T"c
                        Exit Do
                    Case "I"c
                        PrepIndiResiData()
                    Case "X"c
                        ' no action
                End Select

                cRtyp = FindRtyp()                                              ' RECTYP grade gelesen
            Else
                aBuff.Add(sLin)
            End If

            sLin = oFiR.ReadLine()                                              ' next line
        Loop

        oFiR.Close()

        For iX = 0 To aResiP.Count - 1
            oFiLog.WriteLine(aResiP(iX))
        Next

        prbMain.Visible = False
    End Sub

    ''' <summary>
    ''' Scans the buffered individual for level-1 RESI tags; GetSubLvlResi moves iFK past each one's
    ''' sub-lines.
    ''' </summary>
    Private Sub PrepIndiResiData()
        ' Caller: GetResiData

        Dim iFK As Integer
        Dim sTag, sDat As String

        sTag = ""
        sDat = ""
        For iFK = 1 To aBuff.Count - 1
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iFK), True)              ' get TAG & data
            If sTag = "1 RESI" Then GetSubLvlResi("2"c, iFK)
        Next
    End Sub

    ''' <summary>
    ''' Handles PLAC lines under one RESI. Suppressed places and places already in aResiP are
    ''' skipped, and this loop then reads past their level-3 lines without effect. Other places go
    ''' through GetSubLvlPlac and are kept if their map or GOV is non-empty.
    ''' </summary>
    Private Sub GetSubLvlResi(ByVal cLvl As Char, ByRef iB As Integer)
        ' Caller: PrepIndiResiData

        Dim sTag, sDat As String
        Dim sOut As String

        sTag = ""
        sDat = ""
        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iB), True)               ' get lines of record: GOV, LOC (alternatively PLAC), LATI, LONG

            Select Case sTag
                Case "2 PLAC"                                               ' Doesn't seem to be allowed in RESI 
                    If boSupP AndAlso sSupP.IndexOf(";" + sDat.ToLower + ";") >= 0 Then Continue Do
                    If aResiP.IndexOf(sDat) >= 0 Then Continue Do

                    sOut = GetSubLvlPlac("3"c, sTag, sDat, iB)
                    ' The result is "map¤GOV"; a length of 1 means just "¤", with both parts
                    ' empty.
                    If sOut.Length > 1 Then
                        aResiMG.Add(sOut)
                        aResiP.Add(sDat)
                    End If
            End Select

        Loop
    End Sub

    ''' <summary>
    ''' Parses the lines, looks up aliases and updates aGov and aMap like the Sub overload, but
    ''' writes nothing to sDaI and returns map and GOV joined by "¤" instead.
    ''' </summary>
    Private Function GetSubLvlPlac(ByVal cLvl As Char, sLvl As String, att As String, ByRef iB As Integer) As String
        ' Caller: GetSubLvlResi

        Dim cTyp As Char
        Dim sTag, sDat, sMap, sGov, sTemp As String
        Dim aLatiLong() As String
        Dim iGov, iAlias, iB0 As Integer

        cTyp = Chr(Asc(cLvl) + 1)
        sTag = ""
        sDat = ""
        sMap = ""
        sGov = ""

        iB0 = iB
        aLatiLong = {"", ""}
        sTemp = att
        Do While iB < aBuff.Count - 1 AndAlso cLvl <= aBuff(iB + 1).ToString(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iB), True)
            Select Case sTag
                Case cTyp + " LATI"
                    aLatiLong(0) = PrepLatiLong(sDat, "A"c, iCntGed - (aBuff.Count - iB), xRef, aBuff(iB))

                Case cTyp + " LONG"
                    aLatiLong(1) = PrepLatiLong(sDat, "O"c, iCntGed - (aBuff.Count - iB), xRef, aBuff(iB))

                Case cLvl + " _GOV"
                    sGov = sDat
                Case cLvl + " _LOC"
                    sTemp = sDat
            End Select

        Loop

        If aLatiLong(0) <> "" AndAlso aLatiLong(1) <> "" Then               ' Syntax check came later
            sMap = String.Join(";", aLatiLong)
        ElseIf bo_PlacMap Then                                                  ' use Alias
            iAlias = a_Plac.IndexOf(sTemp)
            If iAlias >= 0 Then sMap = s_PlacDat(0, iAlias)
        End If
        If sMap = "" AndAlso chkLogMap.Checked Then aErrM.Add(CStr(iCntGed - (aBuff.Count - iB0)).PadLeft(7) + ":   " + xRef + " -> " + sLvl + " => " & aBuff(iB0))

        If sGov = "" AndAlso bo_PlacGov Then                                ' use Alias
            iAlias = a_Plac.IndexOf(sTemp)
            If iAlias >= 0 Then sGov = s_PlacDat(1, iAlias)
        End If

        iGov = aGov.IndexOf(sGov)
        If iGov < 0 Then
            aGov.Add(sGov)
            aMap.Add(sMap)
        Else
            If aMap(iGov).ToString = "" Then aMap(iGov) = sMap               ' replace EMPTY
        End If
        Return sMap + "¤" + sGov
    End Function

    Private Sub PrepFamData()
        ' Caller: GetFamData

        Dim iFK As Integer
        Dim sTag, sDat As String
        Dim aChi() As String = {"", ""}

        For iFK = 0 To 1
            sDaF(iFK, iRecF) = ""
        Next
        aFaR.Add(xRef)                                                          ' collect references for RIN

        sTag = ""
        sDat = ""
        For iFK = 1 To aBuff.Count - 1                                          ' number of lines
            Base.SplitTagMerkmal(sTag, sDat, aBuff(iFK), True)

            Select Case sTag
                Case "1 HUSB", "1 WIFE"
                    aChi(0) += "¤" + sDat
                Case "1 CHIL"
                    aChi(1) += "¤" + sDat
            End Select
        Next
        sDaF(0, iRecF) = aChi(0).Trim("¤"c)                                     ' parents
        sDaF(1, iRecF) = aChi(1).Trim("¤"c)                                     ' children
    End Sub

    ''' <summary>
    ''' Discards the previous buffer, starts a new one with the level-0 line in sFrst and classifies
    ''' it as I (individual), F (family), T (trailer) or X, so sFrst must be set before the call.
    ''' </summary>
    Private Function FindRtyp() As Char
        ' Caller: PrepNote, PrepSour, GetFamData, GetIndiData

        aBuff.Clear()
        aBuff.Add(sFrst)
        If sFrst Like "0 @*@ INDI*" Then
            Return "I"c
        ElseIf sFrst Like "0 @*@ FAM*" Then
            Return "F"c
        ElseIf sFrst.StartsWith("0 TRLR") Then
            Return "T"c
        Else
            Return "X"c
        End If
    End Function


End Class
