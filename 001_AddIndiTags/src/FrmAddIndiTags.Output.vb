' Produces the output side of a GEDCOM enrichment run, where sBuf holds one record with its lines
' joined by "¤". FindRtyp loads a record's first line into sBuf and classifies it, and the PrepAus
' routines append reference-file data to INDI records while setting usage flags and counters.
' GedAus writes the buffer back out line by line. AusStat runs last: it closes the GEDCOM files,
' turns the usage flags into lists, and writes the statistics log in German and optionally
' English. WriteOutLT and WriteTss report messages to the log and the status bar.
Imports System.IO

Partial Public Class FrmAddIndiTags
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the end-of-run statistics and the detail lists that the PrepAus routines and
    ''' reference loaders collected in the shared counters iModO, iOth, the a… lists and the
    ''' boRefUse… flags.
    ''' </summary>
    Sub AusStat()

        Dim i As Integer
        Dim iMod As Integer = 0

        Dim iOthSummie As Integer = 0

        Dim j As Integer
        ' Both GEDCOM streams are closed here, so this must be the last step after all records
        ' have been written.
        oFiR.Close()
        oFiW.Close()

        '############################################
        Dim iZei As Integer
        Dim iSp As Integer
        ' Logfile:
        If iZei = 0 Then

            ' iZei is freshly declared and still zero, so these usage checks run once, before the
            ' per-language loop below reuses iZei. A base name whose use counter stayed 0 in
            ' PrepAusStammN is listed and counted in iOth(5).
            If boUnuseStN = True Then
                For i = 0 To iUseStammN.Length - 1
                    If iUseStammN(i) = 0 Then
                        aUnUsedStN.Add(sStammN(i) + "  " + sStammNId(i))
                        iOth(5) += 1
                    End If
                Next
            End If

            ' prüfen, welche Stammnamen nicht gefunden wurden
            If boNotFndIndiStN = True Then
                ' Reference rows of the base-name file that no INDI matched (boRefStN never set)
                ' go into iOth(6).
                For i = 0 To boRefStN.Length - 1
                    If boRefStN(i) = False Then
                        aNotFndIndiStN.Add(sRefStNId(i) + "  " + sRefStN(i))
                        iOth(6) += 1
                    End If
                Next
            End If

            ' prüfen, welche OBJE new nicht verwendet wurden:
            If boStO = True Then
                ' OBJE reference rows never appended by PrepAusObje are counted in iOth(8), which
                ' feeds the final status sum.
                For i = 0 To boRefUseO.Length - 1
                    If boRefUseO(i) = False Then
                        iOth(8) += 1
                    End If
                Next
            End If
        End If
        ' Totals decide whether the "modifications" and "list entries" blocks are written at all,
        ' e.g. all iOth slots 0 means that whole block is skipped.
        For i = 0 To iOthAnz
            iOthSummie += iOth(i)
        Next

        For i = 0 To iModOAnz
            iMod += iModO(i)
        Next

        ' Pass 0 writes to the log that is already open, using German texts and lMb messages. When
        ' bOut is 1, pass 1 recreates sFiLogE and writes the same report in English. Each {German,
        ' English}(iZei) array picks the text for the current pass.
        For iZei = 0 To bOut
            If iZei = 1 Then
                ' loggen 
                If File.Exists(sFiLogE) Then File.Delete(sFiLogE)
                ' Written with the same UTF-8 choice as the GEDCOM output (boGedUtf8).
                oFiLog = Base.FileOpen4Write(sFiLogE, boGedUtf8)
                oFiLog.WriteLine("Created: " + Now + " - " + sPgmName + "-Version: " + "3.0.0")
                oFiLog.WriteLine("Base: " + Chr(34) + sGedFiNaO + Chr(34) + " from " + File.GetLastWriteTime(sGedFiNaO))

                oFiLog.WriteLine("Mod file: " + Chr(34) + sGedFiNaN + Chr(34))

            End If

            If iMod > 0 Then

                oFiLog.WriteLine(vbCrLf + iMod.ToString("#,##0") + {" Änderungen:", " Modifications:"}(iZei))
                If iModO(0) > 0 Then oFiLog.WriteLine(CStr(iModO(0).ToString("#,##0")).PadLeft(7) + " DATE " + {"geändert", " modified"}(iZei))
                If iModO(1) > 0 Then oFiLog.WriteLine(CStr(iModO(1).ToString("#,##0")).PadLeft(7) + " Tagnamen " + {"eingefügt", "inserted"}(iZei))
                If iModO(2) > 0 Then oFiLog.WriteLine(CStr(iModO(2).ToString("#,##0")).PadLeft(7) + " NOTE " + {"eingefügt", "inserted"}(iZei))
                If iModO(3) > 0 Then oFiLog.WriteLine(CStr(iModO(3).ToString("#,##0")).PadLeft(7) + " SOUR " + {"eingefügt", "inserted"}(iZei))
                If iModO(4) > 0 Then oFiLog.WriteLine(CStr(iModO(4).ToString("#,##0")).PadLeft(7) + {" Stammname eingefügt", " Base name inserted"}(iZei))
                If iModO(5) > 0 Then oFiLog.WriteLine(CStr(iModO(5).ToString("#,##0")).PadLeft(7) + " OBJE " + {"eingefügt", "inserted"}(iZei))

            End If

            If iOthSummie > 0 Then
                oFiLog.WriteLine(vbCrLf + iOthSummie.ToString("#,##0") + {" Listeneinträge:", " List entries"}(iZei))
                ' Lines are printed only for non-zero counters, in a fixed order that does not
                ' follow the slot numbers.
                If iOth(0) > 0 Then oFiLog.WriteLine(CStr(iOth(0).ToString("#,##0")).PadLeft(7) + {" Fehler in  Standard Tags Zeilen", " error in  Standard Tags lines"}(iZei))
                If iOth(4) > 0 Then oFiLog.WriteLine(CStr(iOth(4).ToString("#,##0")).PadLeft(7) + {" NAME Fehler", " NAME errors"}(iZei))
                If iOth(1) > 0 Then oFiLog.WriteLine(CStr(iOth(1).ToString("#,##0")).PadLeft(7) + {" NAME Differenzen", " NAME differences"}(iZei))
                If iOth(2) > 0 Then oFiLog.WriteLine(CStr(iOth(2).ToString("#,##0")).PadLeft(7) + {" nicht verwendete SOUR Zeilen", " unused SOUR lines"}(iZei))
                If iOth(3) > 0 Then oFiLog.WriteLine(CStr(iOth(3).ToString("#,##0")).PadLeft(7) + {" INDI Datensätze ohne zusätzliche Standard Tags", " INDI records w/o additional Standard Tags"}(iZei))
                If iOth(11) > 0 Then oFiLog.WriteLine(CStr(iOth(11).ToString("#,##0")).PadLeft(7) + {" ""1SOUR"" Text fehlt für "".2NOTE""", " ""1SOUR"" text missing for "".2NOTE"""}(iZei))
                If iOth(12) > 0 Then oFiLog.WriteLine(CStr(iOth(12).ToString("#,##0")).PadLeft(7) + {" ""2SOUR"" Text fehlt für "".3NOTE""", " ""2SOUR"" text missing for "".3NOTE"""}(iZei))
                If iOth(5) > 0 Then oFiLog.WriteLine(CStr(iOth(5).ToString("#,##0")).PadLeft(7) + {" nicht verwendete Stammnamen", " unused Base names"}(iZei))
                If iOth(6) > 0 Then oFiLog.WriteLine(CStr(iOth(6).ToString("#,##0")).PadLeft(7) + {" INDI der Stammnamen Ref-Datei nicht gefunden", " INDI of Base names Ref file not found"}(iZei))
                If iOth(7) > 0 Then oFiLog.WriteLine(CStr(iOth(7).ToString("#,##0")).PadLeft(7) + {" Fehler in OBJE Zeilen", " error in OBJE lines"}(iZei))
                If iOth(9) > 0 Then oFiLog.WriteLine(CStr(iOth(9).ToString("#,##0")).PadLeft(7) + {" Unvollständige OBJE Zeilen", " Incomplete OBJE lines"}(iZei))
                If iOth(10) > 0 Then oFiLog.WriteLine(CStr(iOth(10).ToString("#,##0")).PadLeft(7) + {" INDI ohne zusätzliche OBJE", " INDI w/o additional OBJE"}(iZei))
                If iOth(8) > 0 Then oFiLog.WriteLine(CStr(iOth(8).ToString("#,##0")).PadLeft(7) + {" INDI der OBJE Ref-Datei nicht gefunden", " INDI of OBJE Ref file not found"}(iZei))
            End If

            'fehlerhafte Zeilen in Standard Tag Referenzdatei
            If boErrS Then
                If aStdTagErr.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgende Zeilen der Standard Tag Referenzdatei sind fehlerhaft:", "Following lines of the Standard Tag reference file are incorrect:"}(iZei) + vbCrLf + "-".PadRight(65, "-"c))
                    For i = 0 To aStdTagErr.Count - 1
                        oFiLog.WriteLine(CStr((i + 1).ToString.PadLeft(5) + ": ") + CStr(aStdTagErr.Item(i)))
                    Next
                End If

                If aNameDif.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgende Zeilen der Standard Tag Referenzdatei haben anderen NAME als in INDI (gleiche Id):", "Following lines of the Standard Tag reference file have a different NAME than in INDI (same ID):"}(iZei) + vbCrLf + "-".PadRight(80, "-"c))
                    For i = 0 To aNameDif.Count - 1
                        oFiLog.WriteLine(CStr((i + 1).ToString.PadLeft(5) + ": ") + CStr(aNameDif.Item(i)))
                    Next
                End If
            End If

            ' j counts unused Standard Tag rows, so the section header is written once and only
            ' when at least one row is unused.
            j = 0
            If boNoRefS Then
                For i = 0 To boRefUseS.Length - 1
                    If Not boRefUseS(i) Then
                        If j = 0 Then
                            oFiLog.WriteLine(vbCrLf + "##########")
                            oFiLog.WriteLine(vbCrLf + {"Folgende Zeilen der Standard Tag Referenzdatei wurden nicht verwendet:", "Following lines of the Standard Tag reference file were not used:"}(iZei) + vbCrLf + "-".PadRight(65, "-"c))
                        End If
                        j += 1
                        ' Each unused row shows its INDI key from aStdTag and its line number in
                        ' the reference file from aStdTagZei.
                        oFiLog.WriteLine(CStr(j.ToString.PadLeft(5) + ": ") + CStr(aStdTag.Item(i)) + " -> " + CStr(aStdTagZei.Item(i)))
                    End If
                Next
            End If

            If boNoStdTag Then
                If aNoStdTag.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgenden INDI Id's wurden keine Tagnamen, NOTE, oder SOUR der Standard Tag Referenzdatei zugefügt:", "At following INDI Id's no TagNames, NOTE, or SOUR of the Standard TagNames reference file were added:"}(iZei) + vbCrLf + "-".PadRight(86, "-"c))
                    For i = 0 To aNoStdTag.Count - 1
                        oFiLog.WriteLine(CStr((i + 1).ToString.PadLeft(5) + ": ") + CStr(aNoStdTag.Item(i)))
                    Next
                End If
            End If

            If boErrStN Then
                If aErrStN.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgenden INDI Id's wurden mehrfach in der Stammnamen Ref-Datei verwendet:", "The following INDI Id's were used several times in the base name Ref file:"}(iZei) + vbCrLf + "-".PadRight(74, "-"c))
                    For i = 0 To aErrStN.Count - 1
                        ' Each entry is filled into the localized "row … already defined in row"
                        ' template by Base.InsDat.
                        oFiLog.WriteLine((i + 1).ToString.PadLeft(5) + ": " + Base.InsDat(CStr(aErrStN.Item(i)), {"Zeile", "row"}(iZei), {"bereits definiert in Zeile", "already defined in row"}(iZei), "", ""))
                    Next
                End If
            End If

            If boUnuseStN Then
                'zu verwendende STAMMNAMEN  ausgeben:
                If aUnUsedStN.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgende Stammnamen wurden nicht verwendet:", "Following Base names were not used:"}(iZei) + vbCrLf + "-".PadRight(60, "-"c))
                    ' Sorting puts the "name  id" strings built above in alphabetical order by
                    ' base name.
                    aUnUsedStN.Sort()
                    For i = 0 To aUnUsedStN.Count - 1
                        oFiLog.WriteLine((i + 1).ToString.PadLeft(5) + ": " + aUnUsedStN.Item(i).ToString)
                    Next
                End If
            End If

            If boNotFndIndiStN Then
                'INDI Id der Stammnamen-ref-Datei, die  nicht gefunden wurden:
                If aNotFndIndiStN.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgende INDI Ids der Stammnamen Ref-Datei wurden nicht gefunden:", "Following INDI Ids of the Base name Ref file were not found:"}(iZei) + vbCrLf + "-".PadRight(60, "-"c))
                    For i = 0 To aNotFndIndiStN.Count - 1
                        oFiLog.WriteLine(CStr((i + 1).ToString.PadLeft(5) + ": ") + CStr(aNotFndIndiStN.Item(i)))
                    Next
                End If
            End If

            If boListAdd Then
                'Personen, wo Stammnamen zugefügt wurden:
                If aListAdd.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgenden Personen wurden Stammnamen zugefügt:", "Base names have been added to following persons:"}(iZei) + vbCrLf + "-".PadRight(60, "-"c))
                    For i = 0 To aListAdd.Count - 1
                        oFiLog.WriteLine((i + 1).ToString.PadLeft(5) + ": " + CStr(aListAdd.Item(i)))
                    Next
                End If
            End If

            If boErrObje Then
                If aErrObje.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgenden Fehler wurden in der Obje Referenzdatei gefunden:", "Following errors found in the Obje reference file:"}(iZei) + vbCrLf + "-".PadRight(74, "-"c))
                    For i = 0 To aErrObje.Count - 1
                        oFiLog.WriteLine((i + 1).ToString.PadLeft(5) + ": " + Base.InsDat(CStr(aErrObje.Item(i)), {"Zeile", "row"}(iZei), "", "", ""))
                    Next
                End If
            End If

            If boIncompObje Then
                'unvollstaendige Zeilen in OBJE Referenzdatei
                If aIncompObje.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgende Zeilen der OBJE Referenzdatei sind unvollständig:", "Following lines of the OBJE reference file are incomplete:"}(iZei) + vbCrLf + "-".PadRight(60, "-"c))
                    For i = 0 To aIncompObje.Count - 1
                        oFiLog.WriteLine((i + 1).ToString.PadLeft(5) + ": " + CStr(aIncompObje.Item(i)))
                    Next
                End If
            End If

            If boNoObje Then
                If aNoObje.Count > 0 Then
                    oFiLog.WriteLine(vbCrLf + "##########")
                    oFiLog.WriteLine(vbCrLf + {"Folgenden INDI Ids wurden keine OBJE der OBJE Referenzdatei zugefügt:", "At following INDI Ids no OBJE of the OBJE reference file were added:"}(iZei) + vbCrLf + "-".PadRight(70, "-"c))
                    For i = 0 To aNoObje.Count - 1
                        oFiLog.WriteLine(CStr((i + 1).ToString.PadLeft(5) + ": ") + CStr(aNoObje.Item(i)))
                    Next
                End If
            End If

            ' iSp plays the same role as j above, for the OBJE reference rows.
            iSp = 0
            If boNoRefO Then
                For i = 0 To boRefUseO.Length - 1
                    If Not boRefUseO(i) Then
                        'zu verwendende OBJE Zeilen als not found  ausgeben:
                        If iSp = 0 Then
                            oFiLog.WriteLine(vbCrLf + "##########")
                            oFiLog.WriteLine(vbCrLf + {"Folgende INDI Ids der OBJE Referenzdatei wurden nicht gefunden:", "Following INDI Ids of the OBJE reference file were not found:"}(iZei) + vbCrLf + "-".PadRight(65, "-"c))
                        End If
                        iSp += 1
                        ' The first number is the running count, and the second is the 1-based
                        ' position of the row in aObje.
                        oFiLog.WriteLine(iSp.ToString.PadLeft(5) + ": " + (i + 1).ToString.PadLeft(6) + ": " + CStr(aObje.Item(i)))
                    End If
                Next
            End If
            oFiLog.WriteLine("")
            ' Only the German pass gets the timestamped closing message.
            If iZei = 0 Then oFiLog.WriteLine(Now + lMb(36))
            oFiLog.WriteLine(iCntGedO.ToString("#,##0") + {lMb(37), " Lines read from Base file"}(iZei))
            oFiLog.WriteLine(iCntGedN.ToString("#,##0") + {lMb(38), " Lines written to Mod file"}(iZei))

            ' The log is closed at the end of each pass, which is why pass 1 opens its own file.
            oFiLog.Close()
        Next
        ' The status line reports the modification total and the sum of unused SOUR lines, unused
        ' base names and unfound OBJE reference rows.
        WriteTss(Base.InsDat(lMs(2), iMod.ToString("#,##0"), (iOth(2) + iOth(5) + iOth(8)).ToString("#,##0"), "", ""))
    End Sub

    ''' <summary>
    ''' Decides whether a GEDCOM file declares UTF-8. The first line (the header record) is skipped,
    ''' then only the header's sub-lines are searched. Scanning stops at the next level-0 line or at
    ''' "1 CHAR". Without a CHAR line the result is False. Blank lines are ignored.
    ''' </summary>
    Private Function IsCharUtf8(ByVal fina As String) As Boolean

        Dim fi As StreamReader
        Dim s As String
        Dim boUtf8 As Boolean = False

        fi = New StreamReader(fina, System.Text.Encoding.Default)

        fi.ReadLine()

        s = fi.ReadLine()
        Do Until s Is Nothing
            s = s.Trim()
            If s.Length <> 0 Then
                If s.StartsWith("0") Then
                    Exit Do
                End If
                If s.StartsWith("1 CHAR") Then
                    boUtf8 = (Base.GetMerkmal(s.Trim.ToUpper) = "UTF-8")
                    Exit Do
                End If
            End If
            s = fi.ReadLine()
        Loop
        fi.Close()

        Return boUtf8
    End Function

    Private Function FindRtyp() As Char
        Dim ch As Char
        ' 0 @xyz@ ....
        sBuf = sFrst
        If sFrst Like "0 @*@ INDI*" Then
            ch = "I"c
        ElseIf sFrst Like "0 @*@ FAM*" Then
            ch = "F"c
        ElseIf sFrst.StartsWith("0 TRLR") Then
            ch = "T"c
        Else
            ch = "X"c
        End If
        Return ch
    End Function

    ''' <summary>
    ''' Takes the part of sBuf after "1 BIRT" plus one separator, cuts it at the next level-1 line
    ''' ("¤1"), and returns the value of its "2 DATE " line. Example: "…¤1 BIRT¤2 DATE 3 MAR 1850¤2
    ''' PLAC X¤1 SEX M" gives "3 MAR 1850". Without BIRT or DATE the result is "".
    ''' </summary>
    Private Function GetBirtDate() As String

        Dim iDat As Integer, sDat As String
        Dim s As String

        ' BIRT- Datum im INDI-Satz bestimmen
        iDat = sBuf.IndexOf("1 BIRT")
        GetBirtDate = ""
        If iDat > -1 Then
            s = sBuf.Substring(iDat + 7)
            iDat = s.IndexOf("¤1")
            If iDat > -1 Then
                sDat = s.Substring(0, iDat)
            Else
                sDat = s
            End If
            iDat = sDat.IndexOf("2 DATE ")
            If iDat > -1 Then
                s = sDat.Substring(iDat + 7)
                iDat = s.IndexOf("¤")
                If iDat > -1 Then
                    sDat = s.Substring(0, iDat)
                Else
                    sDat = s
                End If
                GetBirtDate = sDat
            Else
                GetBirtDate = ""
            End If
        End If
    End Function

    Private Function GetName() As String

        Dim i As Integer

        i = sBuf.IndexOf("1 NAME")
        GetName = ""
        If i > -1 Then
            GetName = sBuf.Substring(i + 7)
            i = GetName.IndexOf("¤")
            If i > -1 Then
                GetName = GetName.Substring(0, i)
            End If
        End If
    End Function

    ''' <summary>
    ''' Looks up the current INDI key in the Standard Tag reference. On a hit it logs a NAME
    ''' mismatch against column 0 and marks the row used, so AusStat does not list it. It then
    ''' appends columns 1–3, counting each non-empty one as an inserted tag name, NOTE or SOUR.
    ''' GedAus splits on "¤", so appended text becomes separate lines only where it contains "¤".
    ''' </summary>
    Private Sub PrepAusStandardTags()
        Dim n As Integer, m As String
        n = aStdTag.IndexOf(xRef)
        m = GetName()
        If n > -1 Then
            If m <> sRefS(0, n).ToString Then
                If boErrS Then aNameDif.Add(aStdTagZei(n).ToString.PadLeft(6) + ": " + xRef + " " + sRefS(0, n).ToString + " <-> " + m)
                iOth(1) += 1
            End If
            boRefUseS(n) = True
            sBuf += sRefS(1, n) + sRefS(2, n) + sRefS(3, n)
            If sRefS(1, n) <> "" Then
                iModO(1) += 1
            End If
            If sRefS(2, n) <> "" Then
                iModO(2) += 1
            End If
            If sRefS(3, n) <> "" Then
                iModO(3) += 1
            End If

        Else
            If boNoStdTag Then aNoStdTag.Add(xRef + " " + m)
            iOth(3) += 1
        End If
    End Sub

    ''' <summary>
    ''' Adds the referenced base name as an extra NAME to an INDI whose key, without the @ signs,
    ''' appears in sRefStNId.
    ''' </summary>
    Private Sub PrepAusStammN()
        Dim sd1 As String = ""
        Dim sd2 As String = ""
        Dim sd3 As String = ""
        Dim such As String = "¤1 NAME "
        Dim n As Integer, m As String

        n = Array.IndexOf(sRefStNId, xRef.Trim(CType("@", Char)))
        If n > -1 Then
            m = GetName()
            ' With suppression on, the name must appear in sSupStName enclosed in semicolons, e.g.
            ' ";Ann /Roe/;", to be skipped.
            If Not boSupStName OrElse (sSupStName.IndexOf(";" + m + ";") < 0) Then
                ' sd2 receives the first NAME line with its sub-lines, so the new NAME lands right
                ' after that block and the first NAME stays the one GetName returns.
                Call SplitRec(sd1, sd2, sd3, sBuf, such)
                ' INDI hat  1 NAME ..., übernehmen (ZB für Aliases):
                If sd2.Length > 0 Then
                    sd2 += "¤1 NAME " + sRefStN(n) + "¤2 TYPE unified"
                    iModO(4) += 1
                    boRefStN(n) = True
                    ' The usage counter is indexed through iRefStN(n), and AusStat reports base
                    ' names whose counter is still 0.
                    iUseStammN(iRefStN(n)) += 1
                    sBuf = sd1 + sd2 + sd3
                    If boListAdd Then aListAdd.Add(xRef + ": " + GetName() + "  " + GetBirtDate() + " -> " + sRefStN(n))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends the OBJE reference text for the current INDI key and marks the row used for AusStat.
    ''' Keys without a row are listed and counted in iOth(10).
    ''' </summary>
    Private Sub PrepAusObje()
        Dim n As Integer, m As String
        n = aObje.IndexOf(xRef)
        m = GetName()
        If n > -1 Then
            boRefUseO(n) = True
            sBuf += sRefO(n)
            If sRefO(n) <> "" Then
                iModO(5) += 1
            End If
        Else
            If boNoObje Then aNoObje.Add(xRef + " " + m)
            iOth(10) += 1
        End If
    End Sub

    Public Sub SplitRec(ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByVal sRec As String, ByVal such As String)
        Dim iPos As Integer

        iPos = sRec.IndexOf(such)
        ' If such is not found, the whole record goes into s3 and s2 is empty, which callers use
        ' as the "not found" signal.
        If iPos < 0 Then
            s1 = ""
            s2 = ""
            s3 = sRec
            Exit Sub
        End If

        s1 = sRec.Substring(0, iPos)
        s3 = sRec.Substring(iPos)
        ' The search starts two characters in, so the match at the start of s3 itself is skipped;
        ' the offset is then added back.
        iPos = (s3.Substring(2)).IndexOf(such.Substring(0, 2))
        If iPos > -1 Then
            s2 = s3.Substring(0, iPos + 2)
            s3 = s3.Substring(iPos + 2)
        Else
            s2 = s3
            s3 = ""
        End If
    End Sub
    ''' <summary>
    ''' Rewrites an "ABT x TO ABT y" range into "2 DATE FROM x TO y". Example: "2 DATE abt 1800 to
    ''' abt 1810" gives "2 DATE FROM 1800 TO 1810". Any other value is returned unchanged.
    ''' </summary>
    Private Function ModDate(ByVal sDatG As String) As String
        ' 1 DATE abt xyz ... 
        Dim sDatN As String, sDat As String
        Dim sa(1) As String
        Dim i As Integer

        ' Skips the 7 characters of "n DATE " and uppercases the rest, so the rewritten date is
        ' uppercase and always level 2.
        sDat = sDatG.Substring(7).ToUpper
        sDatN = sDatG
        i = sDat.IndexOf(" TO ABT ")
        ' i > 4 requires something between the leading "ABT " and " TO ABT ". Replace removes
        ' every "ABT " in the value.
        If sDat.StartsWith("ABT ") AndAlso i > 4 Then
            sDatN = "2 DATE FROM " + sDat.Replace("ABT ", "")
            iModO(0) += 1
        End If
        Return sDatN
    End Function
    ''' <summary>
    ''' Any change in one of the five path boxes recolors all of them: pink when a box is empty or
    ''' its file (or, for the media box, directory) does not exist.
    ''' </summary>
    Private Sub SetBgColor(sender As Object, e As EventArgs) Handles _
        txtGedDatei.TextChanged, txtRefDateiS.TextChanged, txtRefStammN.TextChanged, txtMedienVerz.TextChanged, txtRefObje.TextChanged

        txtGedDatei.BackColor = CType(IIf((txtGedDatei.Text.Length > 0) AndAlso (File.Exists(txtGedDatei.Text)), SystemColors.Control, Color.Pink), Color)
        txtRefDateiS.BackColor = CType(IIf((txtRefDateiS.Text.Length > 0) AndAlso (File.Exists(txtRefDateiS.Text)), SystemColors.Control, Color.Pink), Color)
        txtRefStammN.BackColor = CType(IIf((txtRefStammN.Text.Length > 0) AndAlso (File.Exists(txtRefStammN.Text)), SystemColors.Control, Color.Pink), Color)
        txtRefObje.BackColor = CType(IIf((txtRefObje.Text.Length > 0) AndAlso (File.Exists(txtRefObje.Text)), SystemColors.Control, Color.Pink), Color)
        txtMedienVerz.BackColor = CType(IIf((txtMedienVerz.Text.Length > 0) AndAlso (Directory.Exists(txtMedienVerz.Text)), SystemColors.Control, Color.Pink), Color)
    End Sub

    ''' <summary>
    ''' Every written line goes through a GedAus overload, so iCntGedN matches the "lines written"
    ''' figure in the log.
    ''' </summary>
    Private Sub GedAus(ByVal sTxt As String)

        oFiW.WriteLine(sTxt)
        iCntGedN += 1

    End Sub
    Private Sub GedAus()
        Dim i As Integer

        ' Split always returns at least one element, so an empty sBuf still writes one blank line.
        sBuff = sBuf.Split(CType("¤", Char))
        iBuff = sBuff.Length
        If iBuff <> 0 Then
            For i = 0 To iBuff - 1
                oFiW.WriteLine(sBuff(i))
                iCntGedN += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows the message in the status bar first. It then drops a leading marker character (?, |, $
    ''' or !) before logging. Write errors, for example when no log is open, are ignored so the
    ''' status still appears.
    ''' </summary>
    Private Sub WriteOutLT(ByVal sTxt As String)

        ' output Log file 
        WriteTss(sTxt)

        If sTxt Like "[?|$!]*" Then
            sTxt = sTxt.Substring(1)
        End If
        Try
            oFiLog.WriteLine(sTxt)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both labels are reset on every call. A leading "!" shows the rest in red and "?" in
    ''' highlight color on tssLabel. "|" and "$" do the same on tssLabelB with tssLabel hidden.
    ''' Empty text leaves the bar blank.
    ''' </summary>
    Private Sub WriteTss(ByVal sTxt As String)
        ' output status line

        tssLabel.Visible = True
        tssLabelB.Visible = False
        tssLabel.Text = ""
        tssLabel.ForeColor = SystemColors.ControlText
        tssLabelB.Text = ""
        tssLabelB.ForeColor = SystemColors.ControlText

        If sTxt.Length > 0 Then
            If sTxt.StartsWith("!") Then
                tssLabel.ForeColor = Color.Red
                tssLabel.Text = " " + sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("?") Then
                tssLabel.ForeColor = SystemColors.Highlight
                tssLabel.Text = " " + sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("|") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = Color.Red
                tssLabelB.Text = " " + sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("$") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = SystemColors.Highlight
                tssLabelB.Text = " " + sTxt.Remove(0, 1)
            Else
                tssLabel.Text = " " + sTxt
            End If
        End If
    End Sub

End Class
