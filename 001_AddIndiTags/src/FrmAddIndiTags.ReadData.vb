' Reads a GEDCOM file line by line and writes its records out again, with a CSV of individuals and
' a log written alongside. Each run of lines is collected under its level-0 line into a buffer
' joined with "¤", and the buffer is handed on when the next level-0 line arrives. Before the
' GEDCOM pass, rows of a tab-separated reference table are turned into prepared GEDCOM fragments
' per id: standard tags with notes and sources, StammN id lists, and media objects. Problem rows
' go into error lists and are counted in iOth. Convert2New rewrites an older table layout in place
' and re-points the shared reader oFiR at the result.
Imports System.IO

Partial Public Class FrmAddIndiTags
    Inherits System.Windows.Forms.Form

#Region "Fields (42)"

    ' ReadGedData

    Private Const iStep As Integer = 100

    ' GedRead:

    ' Ref-Datei

    ' StammN

    ' Objekt

    ' Statistik

#End Region 'Fields

#Region "Properties"

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Returns False when a row is refused or an exception occurs. The original table is kept as
    ''' ".old", new rows go to ".tmp", and ".tmp" is copied over the original only after every row
    ''' has been written.
    ''' </summary>
    Private Function Convert2New() As Boolean
        '1 INDI
        '1 TREE
        '2 DATE Tag.DATE
        '2 PLAC Tag.PLAC
        '2 NOTE Tag.NOTE
        '2 SOUR Tag.SOUR
        '2 _XTAG Tag.Text

        Dim iAnz As Integer = 0
        Dim sFile As String = System.IO.Path.GetFileName(sRefFiNaS)
        Convert2New = True
        Dim oFiN As StreamWriter = Nothing
        Try
            ' The reader must release the file before it is copied; reading then continues from
            ' the ".old" copy, so the original path is free to be overwritten.
            oFiR.Close()
            System.IO.File.Copy(sRefFiNaS, sRefFiNaS & ".old", True)
            oFiR = Base.FileOpen4Read(sRefFiNaS & ".old", True)

            Dim sOld As String = Base.InsDat(lMs(9), sFile, sFile & ".old", "", "")
            oFiLog.WriteLine(vbCrLf & sOld)
            WriteTss("$" & sOld)

            oFiN = Base.FileOpen4Write(sRefFiNaS & ".tmp", True)
            Dim sING() As String
            sTxt = oFiR.ReadLine()

            ' The header row is rearranged to: 0 1INDI, 1 name, 2 TAG, 3 Tag.Text, 4 Tag.DATE, 5
            ' Tag.PLAC, 6 Tag.NOTE, 7 Tag.SOUR, followed by old column 2 and old columns 6 onward;
            ' it needs at least seven fields.
            iAnz = 1
            sING = sTxt.Split(vbTab)
            sING(0) = "1INDI"
            sING(3) = "Tag.Text"
            sING(4) = "Tag.DATE"
            sING(5) = "Tag.PLAC" & vbTab & "Tag.NOTE" & vbTab & "Tag.SOUR"
            sING(6) = sING(2) & vbTab & sING(6)
            sing(2) = "TAG"
            sOld = Join(sING, vbTab)
            oFiN.WriteLine(sOld)

            sTxt = oFiR.ReadLine()
            While sTxt IsNot Nothing
                sTxt = sTxt.TrimStart()
                iAnz += 1
                If iAnz Mod 50 = 0 Then
                    WriteTss("Umwandlung: " & lMb(33) & iAnz.ToString("#,##0") & " (=> " & iAnz.ToString("#,##0"))
                    Application.DoEvents()
                End If
                If sTxt.Length <> 0 Then
                    ' "¤" is the line separator inside record buffers and sRefS strings, so a row
                    ' containing it cannot be carried through.
                    If sTxt.IndexOf("¤") > -1 Then
                        WriteTss(lMb(3))
                        ' Since & binds looser than +, iAnz + 1 is computed first and then
                        ' appended as the reported row number.
                        MessageBox.Show(Base.InsDat(lMs(3), sRefFiNaS, "", "", "") & iAnz + 1, lMb(2),
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        oFiN.Close()
                        Convert2New = False
                        Exit Function
                    End If
                    sING = sTxt.Split(vbTab)
                    If sING.Length < 2 Then
                        WriteTss(lMb(3))
                        MessageBox.Show(Base.InsDat(lMs(5), sRefFiNaS, "", "", "") & iAnz + 1, lMb(2),
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        oFiN.Close()
                        Convert2New = False
                        Exit Function
                    End If

                    ' Data rows get the same shift: "I1|Doe /J/|Z|Txt|1900|Berlin|X" becomes
                    ' "I1|Doe /J/|OCCU|Txt|1900|Berlin|||Z|X".
                    sING = sTxt.Split(vbTab)
                    sING(6) = sING(2) & vbTab & sING(6)
                    ' The tag column gets OCCU only when the old date or place cell has content;
                    ' otherwise it is left empty.
                    sING(2) = IIf((sING(4) & sING(5)).Length > 0, "OCCU", "")
                    ' The two empty cells keep the new Tag.NOTE and Tag.SOUR columns aligned with
                    ' the header.
                    sING(5) &= vbTab & vbTab
                    sOld = Join(sING, vbTab)
                    oFiN.WriteLine(sOld)
                End If
                sTxt = oFiR.ReadLine()
            End While
            oFiN.Close()
            System.IO.File.Copy(sRefFiNaS & ".tmp", sRefFiNaS, True)
        Catch ex As Exception
            MessageBox.Show(Base.InsDat(lMs(10), CStr(iAnz + 1), "", "", "") & ex.ToString(), lMb(0),
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If oFiN IsNot Nothing Then oFiN.Close()
            Convert2New = False
        End Try
        ' Reached after success or a caught exception; the early returns inside the loop skip this
        ' reopen and the ".tmp" delete. The ".old" file is left in place.
        oFiR.Close()
        oFiR = Base.FileOpen4Read(sRefFiNaS, True)
        System.IO.File.Delete(sRefFiNaS & ".tmp")
    End Function

    ' Vorbereitung Referenzliste "Standard Tags"
    ' Spalten wie von Convert2New geschrieben: 0 1INDI | 1 NAME | 2 TAG | 3 Tag.Text | 4 Tag.DATE | 5 Tag.PLAC | 6 Tag.NOTE | 7 Tag.SOUR
    ' Ergebnis: "1 TAG Tag.Text", "2 DATE", "2 PLAC", "2 NOTE", "2 SOUR" mit "3 NOTE"; ohne TAG stehen NOTE und SOUR auf Stufe 1.
    ' "\n" gibt in Tag.Text und Tag.NOTE eine CONT-Zeile; in Tag.SOUR trennt es Einträge, ein Eintrag mit "." davor ist NOTE
    ' zur SOUR davor. Every row gets one entry, so duplicate ids stay unused; error rows add nothing to the record.
    Private Sub PrepStdTagRef(ByVal sArr() As String,
                              ByVal iAnz As Integer)
        ' iLev is the GEDCOM level for NOTE and SOUR: it stays 1 without a tag and becomes 2 under
        ' a valid tag.
        Dim i As Integer
        Dim n As Integer
        Dim iLev As Integer = 1
        Dim iLen As Integer = sArr.Length
        Dim sErr As String = ""
        Dim boSour As Boolean = False

        ' Short rows are padded so columns 0 to 7 can always be indexed. Without a ReDim, the
        ' trims below write into the caller's array, because ByVal passes the array reference.
        If iLen < 8 Then
            ReDim Preserve sArr(7)
            For i = iLen To 7
                sArr(i) = ""
            Next
        End If
        For i = 0 To 7
            sArr(i) = sArr(i).Trim
        Next
        ' Ids are kept as "@I12@", written in the table with or without "@".
        sArr(0) = "@" & sArr(0).Trim("@"c) & "@"
        ' aStdTag and aStdTagZei are parallel lists; n is also the second index into sRefS. Slot 0
        ' gets the name, and slots 1 to 3 get the tag, note and source fragments.
        aStdTag.Add(sArr(0))
        aStdTagZei.Add(iAnz + 1)
        n = aStdTag.Count - 1
        sRefS(0, n) = sArr(1)

        ' NAME wie in der ged-Datei ("Vorname /Nachname/"); die Namen aus txtSupN gelten nicht als Fehler.
        If Not sArr(1) Like "*/*/*" AndAlso Not (boSupName AndAlso sSupName.IndexOf(";" & sArr(1) & ";") > -1) Then
            aStdTagErr.Add(CStr(iAnz + 1).PadLeft(6) & ": " & sArr(0) & "  " & sArr(1) & "  -> NAME fehlerhaft / invalid")
            iOth(4) += 1
        End If

        ' "@@" comes from an empty id cell.
        If sArr(0) = "@@" OrElse sArr(0).IndexOf(" ") > -1 Then
            sErr = "INDI Id ungültig / invalid"
        ElseIf sArr(2) = "" Then
            If (sArr(3) & sArr(4) & sArr(5)).Length > 0 Then sErr = "TAG fehlt / missing"
        ElseIf sArr(2) Like "*[!A-Z0-9_]*" OrElse Not sArr(2) Like "[A-Z_]*" Then
            sErr = "TAG " & sArr(2) & " ungültig / invalid"
        Else
            ' "\n" is the two literal characters in the table, since VB strings have no escapes.
            ' Text "Bauer\nLandwirt", date 1900 and place Berlin under OCCU give "¤1 OCCU Bauer¤2
            ' CONT Landwirt¤2 DATE 1900¤2 PLAC Berlin".
            sRefS(1, n) = "¤1 " & sArr(2) & IIf(sArr(3) = "", "", " " & sArr(3).Replace("\n", "¤2 CONT "))
            If sArr(4) <> "" Then sRefS(1, n) &= "¤2 DATE " & sArr(4)
            If sArr(5) <> "" Then sRefS(1, n) &= "¤2 PLAC " & sArr(5)
            iLev = 2
        End If
        ' A rejected row keeps its id and name in sRefS but gets no tag, note or source fragments.
        If sErr <> "" Then
            aStdTagErr.Add(CStr(iAnz + 1).PadLeft(6) & ": " & sArr(0) & "  -> " & sErr)
            iOth(0) += 1
            Exit Sub
        End If

        ' Under a tag, "a\nb" gives "¤2 NOTE a¤3 CONT b".
        If sArr(6) <> "" Then sRefS(2, n) = "¤" & iLev & " NOTE " & sArr(6).Replace("\n", "¤" & (iLev + 1) & " CONT ")
        ' With iLev 2, "Book A\n.p. 12\nBook B" gives "¤2 SOUR Book A¤3 NOTE p. 12¤2 SOUR Book B".
        For Each sSour As String In Split(sArr(7), "\n")
            If sSour.StartsWith(".") Then
                If boSour Then
                    sRefS(3, n) &= "¤" & (iLev + 1) & " NOTE " & sSour.Substring(1).Trim
                Else
                    ' Ohne SOUR Text davor bleibt die NOTE unverwendet ("1SOUR" fehlt für ".2NOTE", "2SOUR" für ".3NOTE").
                    aStdTagErr.Add(CStr(iAnz + 1).PadLeft(6) & ": " & sArr(0) & "  " & sSour & "  -> SOUR Text fehlt / missing")
                    iOth(2) += 1
                    ' IIf picks counter 11 for level-1 sources and counter 12 for level-2 sources,
                    ' alongside the total in iOth(2).
                    iOth(IIf(iLev = 1, 11, 12)) += 1
                End If
            Else
                ' An empty entry clears boSour, so a "." entry right after it is reported rather
                ' than attached to an earlier source.
                boSour = (sSour <> "")
                If boSour Then sRefS(3, n) &= "¤" & iLev & " SOUR " & sSour
            End If
        Next
    End Sub

    ' Vorbereitung Referenzliste "StammN"
    Private Sub PrepStNRef(ByVal sArr() As String,
                           ByVal iAnz As Integer)
        ' The row number iAnz is stored at index iAnz - 1 in the per-row arrays. Each id from the
        ' semicolon list is registered once in the parallel lookup arrays sRefStN, sRefStNId,
        ' iRefStN and boRefStN, with iAnzStN counting the used slots.
        Dim i, j As Integer
        Dim sArr2() As String

        ' Stripping outer semicolons keeps Split from producing empty first or last ids: ";I1;I2;"
        ' becomes "I1;I2".
        sArr(1) = sArr(1).Trim(";")
        sStammN(iAnz - 1) = sArr(0)
        iUseStammN(iAnz - 1) = 0

        sStammNId(iAnz - 1) = sArr(1)
        sArr2 = sArr(1).Split(";")
        ' All four arrays grow together by 500 slots when this row's ids would not fit.
        If iMaxAnzStN < iAnzStN + sArr2.Length Then
            iMaxAnzStN += 500
            ReDim Preserve sRefStN(iMaxAnzStN), sRefStNId(iMaxAnzStN), boRefStN(iMaxAnzStN), iRefStN(iMaxAnzStN)
        End If
        For i = 0 To sArr2.Length - 1
            ' This searches the whole array, including unused slots beyond iAnzStN.
            j = Array.IndexOf(sRefStNId, sArr2(i))
            If j < 0 Then
                sRefStN(iAnzStN) = sArr(0)           ' lfd. Nr. in StammN
                sRefStNId(iAnzStN) = sArr2(i)
                iRefStN(iAnzStN) = iAnz - 1          ' GedZei   für StammN
                boRefStN(iAnzStN) = False          ' noch nicht benötigt
                iAnzStN += 1
            Else
                ' On a duplicate, the first occurrence keeps the id; the message carries the line
                ' of that first occurrence from iRefStN.
                aErrStN.Add(" %1 " & iAnz.ToString & ": " & sArr2(i) & " %2 " & iRefStN(j))
            End If
        Next
    End Sub

    ' Vorbereitung Referenzliste "Objekt"
    Private Sub PrepObjeRef(ByVal sArr() As String,
                           ByVal iAnz As Integer)
        ' Each row adds an "¤1 OBJE¤2 FILE" block, plus a TITL line when possible, to sRefO at the
        ' id's slot. Repeated ids share one slot and collect several blocks.
        Dim i As Integer
        Dim j As Integer
        Dim sOTitl As String = ""
        Dim iLen As Integer = sArr.Length

        ' Unlike the standard tag ids, existing "@" characters are not trimmed before wrapping.
        sArr(0) = "@" & sArr(0) & "@"
        j = aObje.IndexOf(sArr(0))
        If iLen < 4 Then
            ReDim Preserve sArr(4)
            For i = iLen To 4
                If sArr(i) = Nothing Then sArr(i) = ""
            Next
        End If

        If j < 0 Then
            aObje.Add(sArr(0))
            aObjeZei.Add(iAnz + 1)
            j = aObje.Count - 1
        Else
            ' A repeated id appends this row number to the existing entry instead of adding a new
            ' one.
            aObjeZei.Item(j) &= ";" & iAnz
        End If

        ' sTxt here is the class field, not a local, so this overwrites the value Convert2New also
        ' uses.
        sTxt = sArr(1)
        If sTxt = "" Then
            ' A missing file name is always counted, but only listed when boErrObje is set.
            If boErrObje Then aErrObje.Add(CStr(iAnz + 1).ToString.PadLeft(6) & ": " & sArr(0) &
                                         "   -> FileName fehlt / missing")
            iOth(7) += 1
        Else
            ' Names starting with ".", "/" or "\" are rejected, so relative-to-current and rooted
            ' paths are never used.
            If sTxt.StartsWith(".") OrElse sTxt.StartsWith("/") OrElse sTxt.StartsWith("\") Then
                If boErrObje Then aErrObje.Add(CStr(iAnz + 1).ToString.PadLeft(6) & _
                                               ": " & sArr(0) & "  " & sArr(1) & "  -> FileName ungültig / invalid")
                iOth(7) += 1
            Else
                ' URLs are taken without any existence check.
                If sTxt.StartsWith("http") Then
                    sRefO(j) &= "¤1 OBJE¤2 FILE " & sTxt
                    If sArr(2) <> "" Then
                        ' Title "Hochzeit" and description "1920" give "¤2 TITL Hochzeit<br>1920";
                        ' either one alone becomes the whole title.
                        sOTitl = "¤2 TITL " & sArr(2)
                        If sArr(3) <> "" Then
                            sOTitl &= "<br>" & sArr(3)
                        End If
                    ElseIf sArr(3) <> "" Then
                        sOTitl = "¤2 TITL " & sArr(3)
                    End If
                    If sOTitl <> "" Then
                        sRefO(j) &= sOTitl
                    End If
                    If sArr(2) = "" OrElse sArr(3) = "" Then
                        If boIncompObje Then aIncompObje.Add(CStr(iAnz + 1).ToString.PadLeft(6) & ": " & sArr(0))
                        iOth(9) += 1
                    End If
                Else
                    ' "C:\x.jpg" and "d:/x.jpg" match the pattern; anything else, such as
                    ' "img\a.jpg", is prefixed with sMedPath. The combined path is what gets
                    ' checked and written into FILE.
                    If Not sTxt Like "[a-zA-Z]:[/\]*" Then
                        sTxt = sMedPath & sTxt
                    End If
                    If File.Exists(sTxt) Then
                        sRefO(j) &= "¤1 OBJE¤2 FILE " & sTxt
                        If sArr(2) <> "" Then
                            sOTitl = "¤2 TITL " & sArr(2)
                            If sArr(3) <> "" Then
                                sOTitl &= "<br>" & sArr(3)
                            End If
                        ElseIf sArr(3) <> "" Then
                            sOTitl = "¤2 TITL " & sArr(3)
                        End If
                        If sOTitl <> "" Then
                            sRefO(j) &= sOTitl
                        End If
                        If sArr(2) = "" OrElse sArr(3) = "" Then
                            If boIncompObje Then aIncompObje.Add(CStr(iAnz + 1).ToString.PadLeft(6) & ": " & sArr(0))
                            iOth(9) += 1
                        End If
                    Else
                        ' Missing files are counted and listed only when the checkbox is ticked,
                        ' regardless of boErrObje.
                        If (chkNotFndObje.Checked) Then
                            aErrObje.Add(CStr(iAnz + 1).ToString.PadLeft(6) & ": " & sArr(0) & "  " & sTxt & "  -> File nicht gefunden / not found")
                            iOth(7) += 1
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The steps run in order: checks on the input, CSV and log setup, the reference file, then one
    ''' pass over the GEDCOM lines. Every error exit closes the open writers and clears boGedOk.
    ''' </summary>
    Private Sub ReadGedData()
        Dim iPos As Integer
        Dim sTxt As String
        Dim sFGmb As String = lMb(11)

        ' The previous output is removed first, so a stale file never survives a failed run.
        If File.Exists(sGedFiNaN) Then File.Delete(sGedFiNaN)

        ' The run stops before any output is opened unless IsCharUtf8 accepts the input; the same
        ' flag then sets the encoding of every writer.
        boGedUtf8 = IsCharUtf8(sGedFiNaO)
        If Not boGedUtf8 Then
            WriteTss(lMb(23))
            Exit Sub
        End If

        ' The total line count serves only as the denominator in the progress text.
        iCntGedT = Base.GetLinesOfFile(sGedFiNaO)
        WriteTss("")

        ' -------------------------->
        ' GedData
        boGedOk = True
        ' Retry jumps back into the Try through GoTo; Cancel switches the CSV off for the rest of
        ' the run.
        If boCsv Then
LblCsv:
            Try
                If File.Exists(sFiCsv) Then File.Delete(sFiCsv)
                oFiCsv = Base.FileOpen4Write(sFiCsv, boGedUtf8)
                oFiCsv.WriteLine("INDI Id,NAME,BIRT.DATE")

            Catch ex As Exception
                Dim Result As DialogResult = MessageBox.Show(Base.InsDat(lMb(1), sFGmb, sFiCsv, "", "") &
                                         ex.Message & lMb(10) & lMb(9), lMb(2), MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                If Result = DialogResult.Cancel Then
                    boCsv = False
                Else : GoTo LblCsv
                End If
            End Try
        End If

        If File.Exists(sFiLog) Then File.Delete(sFiLog)
        oFiLog = Base.FileOpen4Write(sFiLog, boGedUtf8)
        oFiLog.WriteLine(lMb(28) & Now & " - " & sPgmName & "-Version: 3.0.0")
        oFiLog.WriteLine(lMb(29) & sGedFiNaO & lMb(30) &
                         File.GetLastWriteTime(sGedFiNaO))
        oFiLog.WriteLine(lMb(31) & sGedFiNaN & """")

        ' Referenzdatei lesen
        If ReadRefFile() Then
            oFiLog.WriteLine(vbCrLf & Now & Base.InsDat(lMb(32), "ged", "", "", ""))
            If boGedOk Then
                oFiR = Base.FileOpen4Read(sGedFiNaO, boGedUtf8)
                sTxt = oFiR.ReadLine()
                If sTxt Is Nothing Then
                    WriteOutLT(lMb(24))
                    oFiR.Close()
                    oFiLog.Close()
                    If boCsv Then oFiCsv.Close()
                    boGedOk = False
                    Exit Sub
                Else : sTxt = sTxt.TrimStart()
                End If

                iCntGedO = 1
                ' sFrst holds the level-0 line of the record being collected, sBuf holds all its
                ' lines joined by "¤", and cRtyp holds its type; the header starts as type "H".
                If sTxt.StartsWith("0 HEAD") Then
                    cRtyp = "H"c
                    sFrst = sTxt
                    sBuf = sFrst
                Else
                    WriteOutLT(lMb(25))
                    oFiR.Close()
                    oFiLog.Close()
                    If boCsv Then oFiCsv.Close()
                    boGedOk = False
                    Exit Sub
                End If

                oFiW = Base.FileOpen4Write(sGedFiNaN, boGedUtf8)
                iCntGedN = 0
                sTxt = oFiR.ReadLine()
                While sTxt IsNot Nothing
                    sTxt = sTxt.TrimStart()
                    iCntGedO += 1
                    ' The status text is refreshed every iStep (100) lines, and DoEvents keeps the
                    ' form responsive during long files.
                    If iCntGedO Mod iStep = 0 Then
                        WriteTss(lMb(33) & iCntGedO.ToString("#,##0") & " (=> " & iCntGedT.ToString("#,##0") & ")")
                        Application.DoEvents()
                    End If
                    If sTxt.Length <> 0 Then
                        ' gültige Zeile
                        If Not sTxt Like "# [@_A-Z]*" Then
                            If sTxt.Length > 10 Then sTxt = sTxt.Substring(0, 10) & ".."
                            WriteOutLT(Base.InsDat(lMs(1), iCntGedO.ToString("#,##0"),
                                                       CType(sTxt, String), "", ""))
                            oFiR.Close()
                            oFiW.Close()
                            oFiLog.Close()
                            If boCsv Then oFiCsv.Close()
                            boGedOk = False
                            Exit Sub
                        End If

                        If sTxt.IndexOf("¤") > -1 Then
                            WriteTss(lMb(3))
                            MessageBox.Show(lMb(22), lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            oFiR.Close()
                            oFiW.Close()
                            oFiLog.Close()
                            If boCsv Then oFiCsv.Close()
                            boGedOk = False
                            Exit Sub
                        End If

                        ' A level-0 line closes the buffered record, which is handled according to
                        ' cRtyp before the new line becomes sFrst.
                        If sTxt.StartsWith("0") Then
                            ' neue Position gefunden
                            iPos = sFrst.IndexOf("@ ")
                            If iPos < 2 Then
                                xRef = ""
                            Else : xRef = sFrst.Substring(2, iPos - 1)
                            End If
                            sFrst = sTxt
                            Select Case cRtyp
                                Case "I"c          ' Indi, Standard
                                    ' The CSV row uses the id without "@", for example "I12,…".
                                    If boCsv Then oFiCsv.WriteLine(xRef.Trim("@"c) & "," & _
                                                    GetName() & "," & GetBirtDate())
                                    If boStT Then PrepAusStandardTags()

                                    If boStN Then PrepAusStammN()
                                    If boStO Then PrepAusObje()
                                    GedAus()                        ' Aus-Datei evtl. erweitert
                                Case "F"c          ' Fam
                                    GedAus()
                                Case "H"c          ' Head
                                    sBuff = sBuf.Split("¤"c) : iBuff = sBuff.Length
                                    ' The version text goes in front of "  - " in the form title
                                    ' when that text is present, otherwise it is appended at the
                                    ' end.
                                    iPos = Me.Text.IndexOf("  - ")
                                    If iPos > -1 Then
                                        Base.HeaderAddInfoS(sBuff, iBuff, Base.InsDat(lMb(34), (Me.Text.Insert(iPos, " V 3.0.0")), "", "", ""),
                                        Base.InsDat(lMb(35), txtGedDatei.Text, "", "", "") & File.GetLastWriteTime(sGedFiNaO))
                                    Else
                                        Base.HeaderAddInfoS(sBuff, iBuff, Base.InsDat(lMb(34), Me.Text & "  - V 3.0.0", "", "", ""),
                                        Base.InsDat(lMb(35), txtGedDatei.Text, "", "", "") & File.GetLastWriteTime(sGedFiNaO))
                                    End If
                                    sBuf = Join(sBuff, "¤"c)
                                    GedAus()
                                Case "G"c          ' Grp
                                    GedAus()
                                ' The trailer record is not written here; the single "0 TRLR" is
                                ' added after the loop.
                                Case "T"c          ' Trlr
                                Case Else          ' alle sonstigen Typen
                                    GedAus()
                            End Select

                            ' FindRtyp runs only after sFrst holds the new level-0 line.
                            cRtyp = FindRtyp()
                        Else                     ' keine "0"-Zeile
                            ' Only level-2 DATE lines pass through ModDate before being buffered.
                            If sTxt.StartsWith("2 DATE") Then sTxt = ModDate(sTxt)
                            sBuf &= "¤" & sTxt
                        End If
                    End If
                    sTxt = oFiR.ReadLine()
                End While
                GedAus("0 TRLR")
                AusStat()

                cmdEditLog.Focus()
            Else
                Exit Sub
            End If
        Else
            ' When the reference file cannot be read, only the log message is written and no
            ' GEDCOM output is produced.
            oFiLog.WriteLine(lMs(4))
            oFiLog.Close()
        End If

        If boCsv Then oFiCsv.Close()
    End Sub

#End Region 'Methods

End Class
