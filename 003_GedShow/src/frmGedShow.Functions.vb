' Helpers for the form that turn the lines of the current GEDCOM record in aBuff into display text
' and look records up by their IDs. Element 0 of aBuff is the record's level-0 line, and the scans
' start at element 1. GetSourText relies on GetConcCont, which moves the caller's line index past
' the CONC/CONT sub-lines it joins. GetIFNSOLR_Id gathers every referenced ID into sIdRef1, and
' ReduceMulti_sIdRef1_To1 then sorts that list and removes duplicates. FindIndexOf needs the
' sorted ID arrays built by PrepRecIdData, and GetRec0 calls it to fetch the text of a stored
' record.
Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

#Region "Veriables:"

#End Region 'übergreifende VARIABLEN

#Region "Allgemeine Funktionen:"

    ''' <summary>
    ''' Builds a display suffix from the record's first NAME line, plus the dates of its first BIRT
    ''' and DEAT lines when boTimeAdd is set, and returns the bare name through sName.
    ''' </summary>
    Private Function GetNameTime(ByRef sName As String) As String
        ' Liefert Text der Namen und Daten
        Dim i As Integer = 1
        GetNameTime = ""
        sName = ""
        Dim iZll As Byte = 0
        Dim sNameTimeDeat() As String = {"", ""} ' [0]=birth; [1]=deat;
        Dim boOK1 As Boolean = True
        Dim boOK2 As Boolean = True
        Dim boOK3 As Boolean = True

        If boTimeAdd Then
            GetNameTime = "  ["
            ' iZll counts the tags taken so far, and each boOK flag admits only the first line of
            ' its tag. The scan therefore stops once the first NAME, BIRT and DEAT have all been
            ' found.
            Do Until i > aBuff.Count - 1 OrElse iZll >= 3
                If aBuff.Item(i).ToString.StartsWith("1 NAME ") Then
                    If boOK1 Then
                        ' sName stays "" when the record has no NAME line.
                        sName = aBuff.Item(i).ToString.Substring(7)
                        GetNameTime = GetNameTime & sName & " "
                        iZll += 1
                        boOK1 = False
                    End If
                ElseIf aBuff.Item(i).ToString.StartsWith("1 BIRT") Then
                    If boOK2 Then
                        sNameTimeDeat(0) = GetTimeDate(i)
                        iZll += 1
                        boOK2 = False
                    End If
                ElseIf aBuff.Item(i).ToString.StartsWith("1 DEAT") Then
                    If boOK3 Then
                        sNameTimeDeat(1) = GetTimeDate(i)
                        iZll += 1
                        boOK3 = False
                    End If
                End If
                i += 1
            Loop
            ' For example, "1 NAME John /Doe/" with both dates present gives "  [John /Doe/
            ' (b-d)]". A record without a NAME line still returns "  [(-)]", because the brackets
            ' are always added in this branch.
            GetNameTime = GetNameTime & "(" & sNameTimeDeat(0) & "-" & sNameTimeDeat(1) & ")]"
        Else
            ' Without dates, the result is "  [" & name & "]" for the first NAME line, or "" when
            ' the record has none.
            Do Until i > aBuff.Count - 1 OrElse iZll >= 1
                If aBuff.Item(i).ToString.StartsWith("1 NAME ") Then
                    sName = aBuff.Item(i).ToString.Substring(7)
                    GetNameTime = "  [" & sName & "]"
                    iZll += 1
                End If
                i += 1
            Loop
        End If
    End Function '(ByRef sName As String) As String

    ''' <summary>
    ''' Returns the note text from the NOTE or SNOTE head line and its following "1 CONC"/"1 CONT"
    ''' lines, and returns through sId0 the head up to the end of the tag.
    ''' </summary>
    Private Function GetNoteText(ByRef sId0 As String) As String
        'Extract Note-Ptr from 0-Ln and ALL Notes trom 1-Line
        'Omit NOTE-Sub-Lines
        Dim iBs As Integer = Math.Max(aBuff.Item(0).ToString.IndexOf("@ NOTE"), _
                                          aBuff.Item(0).ToString.IndexOf("@ SNOTE"))
        Dim i As Integer = 1
        Dim sDat As String = ""
        Dim iC0 As Integer = 6

        sId0 = ""
        ' A value above 3 means "@ NOTE" or "@ SNOTE" sits after an ID on the level-0 line.
        ' Otherwise sId0 stays "" and the function returns an empty text.
        If iBs > 3 Then 'ok

            If aBuff.Item(0).ToString.IndexOf("@ SNOTE") > -1 Then
                iC0 = 7
            End If
            ' iC0 is the length of "@ NOTE" or "@ SNOTE". For "0 @N12@ NOTE Hello", iBs is 6, so
            ' sId0 becomes "0 @N12@ NOTE" and sDat becomes "Hello".
            sId0 = aBuff.Item(0).ToString.Substring(0, iBs + iC0)
            sDat = aBuff.Item(0).ToString.Substring(iBs + iC0).Trim ' 0-Line --> go on with 1-Lines

            If aBuff.Count > 1 Then
                ' The join stops at the first line that does not start with "1 CON". A CONC piece
                ' is glued on directly, and a CONT piece is preceded by a space.
                Do Until i >= aBuff.Count OrElse Not aBuff.Item(i).ToString.StartsWith("1 CON")
                    sDat &= If(aBuff.Item(i).ToString.StartsWith("1 CONC"), "", " ") & Base.GetMerkmal(aBuff.Item(i))
                    i += 1
                Loop
            End If
        End If
        GetNoteText = Base.RemMultBlank(sDat.Trim)
    End Function '(ByRef sID0 As String) As String

    ''' <summary>
    ''' Joins the ABBR, AUTH and TITL values of a SOUR record, each with its level-2 continuation
    ''' lines, and returns them in that order separated by blanks.
    ''' </summary>
    Private Function GetSourText() As String
        ' --> devides SOUR-Text in 3 Parts

        Dim i As Integer = 1
        Dim iZll As Integer = 0
        Dim sTag As String = ""
        Dim sMerk As String = ""
        Dim sSpace As String = " "
        Dim sSourTitl As String = ""
        Dim sSourAbbr As String = ""
        Dim sSourAuth As String = ""

        ' iZll counts matches, not distinct tags. Three matches end the scan even if one of the
        ' tags repeats.
        Do Until i >= aBuff.Count OrElse iZll >= 3 '
            Base.SplitTagMerkmal(sTag, sMerk, aBuff.Item(i), True)
            Select Case sTag
                Case "1 TITL"
                    ' GetConcCont takes i ByRef and leaves it on the last sub-line it used, so the
                    ' i += 1 below moves on to the next unread line.
                    sSourTitl &= sMerk & GetConcCont("2"c, i, sSpace)
                    iZll += 1
                Case "1 ABBR"
                    sSourAbbr &= sMerk & GetConcCont("2"c, i, sSpace)
                    iZll += 1
                Case "1 AUTH"
                    sSourAuth &= sMerk & GetConcCont("2"c, i, sSpace)
                    iZll += 1
            End Select
            i += 1
        Loop
        GetSourText = Base.RemMultBlank(sSourAbbr & " " & sSourAuth & " " & sSourTitl).Trim
    End Function '() as string


    ''' <summary>
    ''' Appends the CONT/CONC values on the lines after iB whose first character is at least cLvl,
    ''' and leaves iB on the last line it consumed.
    ''' </summary>
    Private Function GetConcCont(ByVal cLvl As Char, ByRef iB As Integer, ByVal sep As String) As String
        ' Considers CONC/CONT in records with given level
        ' Sub-Lines must be at the END of aBuff  !!!!
        Dim sTag As String = ""
        Dim sMerk As String = ""
        GetConcCont = ""
        ' The level check compares single characters, so '2' admits lines at levels 2 to 9. Deeper
        ' lines with other tags are skipped, but iB still advances past them.
        Do Until iB >= aBuff.Count - 1 OrElse Not cLvl <= aBuff.Item(iB + 1).ToString.Chars(0)
            iB += 1
            Base.SplitTagMerkmal(sTag, sMerk, aBuff.Item(iB), True)
            Select Case sTag
                ' For example, "2 CONC bar" followed by "2 CONT baz" with sep " " yields "bar
                ' baz". An empty CONT value adds no separator.
                Case cLvl & " CONT"
                    GetConcCont &= If(sMerk.Length = 0, "", sep) & sMerk
                Case cLvl & " CONC"
                    GetConcCont &= sMerk
            End Select
        Loop
    End Function

    ''' <summary>
    ''' Collects the IDs that sDat points to after any of the listed pointer tags, and keeps only
    ''' those found in aRecId. Each returned ID is prefixed with its aRecTyp entry, and the IDs are
    ''' joined with "¤".
    ''' </summary>
    Private Function GetIFNSOLR_Id(ByVal sDat As String) As String
        Dim sIFNSOLR() As String = {"NOTE @", "SOUR @", "OBJE @", "REPO @", "_LOC @", _
                               "ASSO @", "_ASSO @", "HUSB @", "WIFE @", "CHIL @", "FAMC @", "FAMS @"}
        ' Each jump equals the length of its tag, so the substring starts right after the opening
        ' "@". "ASSO @" also matches inside "_ASSO @", and "NOTE @" inside "SNOTE @", so such an
        ' ID is found twice.
        Dim iJump() As Byte = {6, 6, 6, 6, 6, 6, 7, 6, 6, 6, 6, 6}
        ' zu jedem !Element! 6 o. 7 dazu, wenns denn "_ASSO" --> ASSOCIONS,SHARED_NOTE-GEDCOM 5.5 heißt; 
        GetIFNSOLR_Id = ""
        For i As Integer = 0 To sIFNSOLR.Length - 1
            Dim sBuff As String = sDat
            Dim iBs As Integer = sBuff.IndexOf(sIFNSOLR(i))
            Do Until iBs = -1
                ' For "1 FAMS @F3@", the tag is found at index 2 and sBuff becomes "F3@". The
                ' closing "@" is at index 2, so sId is "@F3@".
                sBuff = sBuff.Substring(iBs + iJump(i))
                Dim iBs1 As Integer = sBuff.IndexOf("@")
                If iBs1 > -1 Then
                    Dim sId As String = "@" & sBuff.Substring(0, iBs1 + 1)
                    ' ArrayList.BinarySearch gives a correct answer only while aRecId is sorted.
                    ' aRecTyp must be in the same order as aRecId.
                    Dim iToBeRef1 As Integer = aRecId.BinarySearch(sId)
                    If iToBeRef1 > -1 Then
                        sId = aRecTyp.Item(iToBeRef1) & sId
                        If GetIFNSOLR_Id.IndexOf(sId) < 0 Then
                            GetIFNSOLR_Id &= "¤" & sId
                        End If
                        ' Every hit is stored, duplicates included; sIdRef1 grows when it is full.
                        ' Only the returned "¤" list is deduplicated.
                        If iAnzIdRef1 > sIdRef1.GetUpperBound(0) Then ReDim Preserve sIdRef1(2 * iAnzIdRef1)
                        sIdRef1(iAnzIdRef1) = sId
                        iAnzIdRef1 += 1
                    End If
                End If
                iBs = sBuff.IndexOf(sIFNSOLR(i))
            Loop
        Next i
        GetIFNSOLR_Id = GetIFNSOLR_Id.TrimStart("¤"c)
    End Function

    ''' <summary>
    ''' Cuts sIdRef1 down to its iAnzIdRef1 collected entries, sorts them, keeps one copy of each
    ''' non-empty value and sets iAnzIdRef1 to the new count.
    ''' </summary>
    Private Sub ReduceMulti_sIdRef1_To1()
        Dim iA As New ArrayList
        Dim sBuff, sBuff0 As String
        Dim i, j As Integer

        ' Without any collected ID the table stays empty.
        j = iAnzIdRef1 - 1
        WriteTss(lMs(61)) 'Sorting Ref-Id's
        ' DoEvents lets the status bar repaint before the sort starts.
        Application.DoEvents()
        ' When nothing was collected, j is -1, so this leaves an empty array before the early
        ' exit.
        ReDim Preserve sIdRef1(j)
        If j < 0 Then Exit Sub
        iA.Clear()
        iA.AddRange(sIdRef1)
        iA.Sort()
        sBuff0 = iA.Item(0).ToString
        sIdRef1(0) = iA.Item(0).ToString
        iAnzIdRef1 = 1
        ' The sorted list {"F@F1@","I@I2@","I@I2@"} becomes {"F@F1@","I@I2@"}, with iAnzIdRef1 set
        ' to 2. A value is written only when it differs from the last one kept.
        For i = 1 To j
            sBuff = iA.Item(i).ToString
            If sBuff.Length > 0 AndAlso sBuff0 <> sBuff Then
                sIdRef1(iAnzIdRef1) = sBuff
                sBuff0 = sBuff
                iAnzIdRef1 += 1
            End If
        Next i
        ReDim Preserve sIdRef1(iAnzIdRef1 - 1)
    End Sub

    ''' <summary>
    ''' The loop runs until s is non-empty, so a "1 FILE " line with a blank value does not stop the
    ''' search. The function returns "" when no FILE line has a value.
    ''' </summary>
    Private Function GetObjeFile() As String
        ' Returns the path of the first 1 FILE line
        Dim i As Integer = 1
        Dim s As String = ""
        Do Until i > aBuff.Count - 1 OrElse s <> ""
            If aBuff.Item(i).ToString.StartsWith("1 FILE ") Then
                s = aBuff.Item(i).ToString.Substring(7).Trim
            End If
            i += 1
        Loop
        Return s
    End Function

    ''' <summary>
    ''' Returns the stored text of the record named by sId, where the first character of sId selects
    ''' the record type and the rest is the ID.
    ''' </summary>
    Private Function GetRec0(ByVal sId As String) As String
        ' sId must be at least one character long, or Chars(0) throws.
        Dim iTyp As Char = sId.Chars(0)
        Dim iArrId As Integer
        GetRec0 = ""
        sId = sId.Substring(1)

        Select Case iTyp
            Case "I"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = sDatI(0, iArrId).ToString & sDatI(2, iArrId).ToString
            Case "F"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = AddName2Fam(iArrId)
            Case "N"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = sDatN(0, iArrId).ToString & sDatN(2, iArrId).ToString
            Case "S"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = sDatS(0, iArrId).ToString & sDatS(2, iArrId).ToString
            Case "L"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = sDatL(0, iArrId).ToString & sDatL(2, iArrId).ToString
            Case "O"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = sDatO(0, iArrId).ToString & sDatO(2, iArrId).ToString
            Case "R"c
                iArrId = FindIndexOf(iTyp, sId)
                If iArrId > -1 Then GetRec0 = sDatR(0, iArrId).ToString & sDatR(2, iArrId).ToString
            ' These type letters have no table here, so they return "", as does an ID that
            ' FindIndexOf cannot find.
            Case "J"c
            Case "K"c
            Case "M"c
            Case "P"c
            Case "Q"c
        End Select
    End Function

    ''' <summary>
    ''' Split always returns at least one part, so the initial "/" is never the result. The surname
    ''' part is not trimmed.
    ''' </summary>
    Private Function GetVN_NN(ByVal sNam As String) As String
        ' Forename and surname, e.g. "Forename/_" or "Forename/Surname"
        Dim sNamePart As String() = sNam.Split("/"c)
        GetVN_NN = "/"
        Select Case sNamePart.Length
            Case 1
                GetVN_NN = sNamePart(0).Trim & "/_"
            Case Is >= 2
                ' "John /Doe/" splits into {"John ","Doe",""} and gives "John/Doe".
                GetVN_NN = sNamePart(0).Trim & "/" & sNamePart(1)
        End Select
    End Function

#End Region 'Allgemeine Funktionen

#Region "Main-Funktions:"

    ''' <summary>
    ''' Sorts sRecNr in place and fills iRecNr so that iRecNr(k) holds the original position of the
    ''' k-th sorted ID, which is its row in the data tables.
    ''' </summary>
    Public Sub PrepRecIdData(ByRef sRecNr() As String, ByRef iRecNr() As Integer)
        'Writes SORTED Record-Numbers to sRecNr
        'iRecNr() only locates number in sRecNr()
        Dim j As Integer = sRecNr.Length - 1
        Dim ia As New ArrayList
        Dim i As Integer

        ia.AddRange(sRecNr)
        ia.Sort()
        ReDim iRecNr(j)
        For i = 0 To j
            ' {"@I3@","@I1@","@I2@"} becomes {"@I1@","@I2@","@I3@"} with iRecNr = {1,2,0}. The IDs
            ' must be distinct, because BinarySearch finds only one of several equal entries, and
            ' the other slots would keep 0.
            iRecNr(ia.BinarySearch(sRecNr(i))) = i
        Next i
        For i = 0 To j
            sRecNr(i) = CStr(ia(i))
        Next i
    End Sub

    ''' <summary>
    ''' Binary-searches the sorted ID array of the given type and maps the hit back through the
    ''' matching index array to the record's row. It returns -1 for a missing ID or an unhandled
    ''' type.
    ''' </summary>
    Public Function FindIndexOf(ByVal typ As Char, ByVal value As String) As Integer
        FindIndexOf = -1
        Dim iArrPos As Integer

        Select Case typ
            Case "I"c
                iArrPos = Array.BinarySearch(sIndiId, value)
                If iArrPos > -1 Then FindIndexOf = iIndiId(iArrPos)
            Case "F"c
                iArrPos = Array.BinarySearch(sFamId, value)
                If iArrPos > -1 Then FindIndexOf = iFamId(iArrPos)
            Case "N"c
                iArrPos = Array.BinarySearch(sNoteId, value)
                If iArrPos > -1 Then FindIndexOf = iNoteId(iArrPos)
            Case "S"c
                iArrPos = Array.BinarySearch(sSourId, value)
                If iArrPos > -1 Then FindIndexOf = iSourId(iArrPos)
            Case "O"c
                iArrPos = Array.BinarySearch(sObjeId, value)
                If iArrPos > -1 Then FindIndexOf = iObjeId(iArrPos)
            Case "L"c
                iArrPos = Array.BinarySearch(sLocId, value)
                If iArrPos > -1 Then FindIndexOf = iLocId(iArrPos)
            Case "R"c
                iArrPos = Array.BinarySearch(sRepoId, value)
                If iArrPos > -1 Then FindIndexOf = iRepoId(iArrPos)
            Case "J"c
            Case "K"c
            Case "M"c
            Case "P"c
            Case "Q"c
        End Select
    End Function

    ''' <summary>
    ''' Clears and resets both status labels, then chooses the label and colour from the prefix: "!"
    ''' gives red and "?" gives highlight on tssLabel, while "|" gives red and "$" gives highlight
    ''' on tssLabelB. The prefix is dropped and replaced by one space.
    ''' </summary>
    Private Sub WriteTss(ByVal sTxt As String)
        ' change color, if message is red or highlighted;  starts with ! ? | or $
        tssLabel.Visible = True
        tssLabelB.Visible = False
        tssLabel.Text = ""
        tssLabel.ForeColor = SystemColors.ControlText
        tssLabelB.Text = ""
        tssLabelB.ForeColor = SystemColors.ControlText

        ' Empty text leaves tssLabel visible but blank.
        If sTxt.Length > 0 Then

            If sTxt.StartsWith("!") Then
                tssLabel.ForeColor = Color.Red
                tssLabel.Text = " " & sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("?") Then
                tssLabel.ForeColor = SystemColors.Highlight
                tssLabel.Text = " " & sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("|") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = Color.Red
                tssLabelB.Text = " " & sTxt.Remove(0, 1)
            ElseIf sTxt.StartsWith("$") Then
                tssLabel.Visible = False
                tssLabelB.Visible = True
                tssLabelB.ForeColor = SystemColors.Highlight
                tssLabelB.Text = " " & sTxt.Remove(0, 1)
            Else
                tssLabel.Text = " " & sTxt
            End If
        End If
    End Sub

#End Region 'Main-Funktions

End Class 'Form
