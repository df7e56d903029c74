' Fills the form's colour swatches, resets and saves settings, and lists one record type at a time
' (INDI, FAM, NOTE/SNOTE, SOUR, OBJE, _LOC, REPO) in lstRec, with a sort order that changes on
' each click. The list buttons set cListed, and CmdSort reads it later to re-sort the same type.
' Every list fill adds a matching ID to aIdLstRec, so row n of lstRec and entry n of aIdLstRec
' describe the same record; CmdGo relies on that to scroll to an ID. The sort tables (sIndiSS,
' sFamSS and the others) keep each record's original index in column 0, which is used to read the
' sorted rows back into the list and to restore the standard order.
Imports System.IO
Imports System.Text

Partial Public Class frmGedShow
  Inherits Form

  ''' <summary>
  ''' Copies one colour set onto its labels and shows each colour's name next to it. The cTyp test
  ''' is case-sensitive: "B" uses cColB slots 1 to 6, "F" uses cColF slots 1 to 12, "b" and "f" use
  ''' cColBi and cColFi slots 0 to 3 on the four text boxes, and any other character changes
  ''' nothing.
  ''' </summary>
  Private Sub FillColor(cTyp As Char)

    If cTyp = "B" Then
      lblBg1.BackColor = cColB(1)
      lblBgCol1.Text = GetColor(cColB(1).ToString)
      lblBg2.BackColor = cColB(2)
      lblBgCol2.Text = GetColor(cColB(2).ToString)
      lblBg3.BackColor = cColB(3)
      lblBgCol3.Text = GetColor(cColB(3).ToString)
      lblBg4.BackColor = cColB(4)
      lblBgCol4.Text = GetColor(cColB(4).ToString)
      lblBg5.BackColor = cColB(5)
      lblBgCol5.Text = GetColor(cColB(5).ToString)
      lblBg6.BackColor = cColB(6)
      lblBgCol6.Text = GetColor(cColB(6).ToString)

    ElseIf cTyp = "F" Then
      lblFg1.ForeColor = cColF(1)
      lblFgCol1.Text = GetColor(cColF(1).ToString)
      lblFg2.ForeColor = cColF(2)
      lblFgCol2.Text = GetColor(cColF(2).ToString)
      lblFg3.ForeColor = cColF(3)
      lblFgCol3.Text = GetColor(cColF(3).ToString)
      lblFg4.ForeColor = cColF(4)
      lblFgCol4.Text = GetColor(cColF(4).ToString)
      lblFg5.ForeColor = cColF(5)
      lblFgCol5.Text = GetColor(cColF(5).ToString)
      lblFg6.ForeColor = cColF(6)
      lblFgCol6.Text = GetColor(cColF(6).ToString)
      lblFg7.ForeColor = cColF(7)
      lblFgCol7.Text = GetColor(cColF(7).ToString)
      lblFg8.ForeColor = cColF(8)
      lblFgCol8.Text = GetColor(cColF(8).ToString)
      lblFg9.ForeColor = cColF(9)
      lblFgCol9.Text = GetColor(cColF(9).ToString)
      lblFg10.ForeColor = cColF(10)
      lblFgCol10.Text = GetColor(cColF(10).ToString)
      lblFg11.ForeColor = cColF(11)
      lblFgCol11.Text = GetColor(cColF(11).ToString)
      lblFg12.ForeColor = cColF(12)
      lblFgCol12.Text = GetColor(cColF(12).ToString)

    ElseIf cTyp = "b" Then
      txtColTB1.BackColor = cColBi(0)
      lblColB1.Text = GetColor(cColBi(0).ToString)
      txtColTB2.BackColor = cColBi(1)
      lblColB2.Text = GetColor(cColBi(1).ToString)
      txtColTB3.BackColor = cColBi(2)
      lblColB3.Text = GetColor(cColBi(2).ToString)
      txtColTB4.BackColor = cColBi(3)
      lblColB4.Text = GetColor(cColBi(3).ToString)

    ElseIf cTyp = "f" Then
      txtColTB1.ForeColor = cColFi(0)
      lblColT1.Text = GetColor(cColFi(0).ToString)
      txtColTB2.ForeColor = cColFi(1)
      lblColT2.Text = GetColor(cColFi(1).ToString)
      txtColTB3.ForeColor = cColFi(2)
      lblColT3.Text = GetColor(cColFi(2).ToString)
      txtColTB4.ForeColor = cColFi(3)
      lblColT4.Text = GetColor(cColFi(3).ToString)
    End If

  End Sub

  ''' <summary>
  ''' Puts the form back into its start state after reading the ini data, including the record list,
  ''' the enabled panels, sizes and colours.
  ''' </summary>
  Private Sub InitFormData()

    TransIniData("¤¤1")
    ' Sets cmdStart and the pink marking of the file box, so it must run after the ini data has
    ' filled txtGedDatei.
    CheckGedFileExists()

    lblRec.Text = ""
    lstRec.Items.Clear()
    cmdGo.Enabled = False
    WriteTss("")

    pnlMain3.Enabled = False
    pnlButton.Enabled = pnlMain3.Enabled
    iFontSize = CInt(lstRec.Font.Size)
    iWidthRec = 500
    iWidthUse = 400
    ' Clone gives the working arrays their own copy of the default Color values, so later changes
    ' to cColB and cColF leave cColBO and cColFO untouched for the next reset.
    cColB = CType(cColBO.Clone, Color())
    cColF = CType(cColFO.Clone, Color())
    FillColor("B"c)
    FillColor("F"c)

    cColBi = CType(cColBiO.Clone, Color())
    cColFi = CType(cColFiO.Clone, Color())
    FillColor("b"c)
    FillColor("f"c)

  End Sub

  ''' <summary>
  ''' Writes all settings as a single ¤-separated line that overwrites the ini file. If the file
  ''' cannot be opened, a message is shown and nothing is written.
  ''' </summary>
  Private Sub WriteIniFile()

    Dim strCol As String = ""
    Dim swIniFile As StreamWriter
    Try
      swIniFile = New StreamWriter(sIniFile, False, Encoding.UTF8)
    Catch ex As Exception
      MessageBox.Show(InsDat(lMs(6), "WriteIniFile", "New Streamwriter", "", "") & vbCrLf & ex.Message & vbCrLf & lMs(7), lMs(8), MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End Try

    Dim ii As Integer

    ' Color.ToString gives "Color [Red]" or "Color [A=255, R=10, G=20, B=30]", so removing "Color
    ' [" and "]" leaves "Red" or "A=255, R=10, G=20, B=30". Entries in a group are joined with ";"
    ' and the four groups with "¤", for example "Red;Blue¤...".
    For ii = 0 To cColF.Length - 1
      strCol &= cColF(ii).ToString.Replace("Color [", "").Replace("]", "") & ";"
    Next
    strCol = strCol.Trim(";"c) & "¤"
    For ii = 0 To cColB.Length - 1
      strCol &= cColB(ii).ToString.Replace("Color [", "").Replace("]", "") & ";"
    Next
    strCol = strCol.Trim(";"c) & "¤"

    For ii = 0 To cColFi.Length - 1
      strCol &= cColFi(ii).ToString.Replace("Color [", "").Replace("]", "") & ";"
    Next
    strCol = strCol.Trim(";"c) & "¤"
    For ii = 0 To cColBi.Length - 1
      strCol &= cColBi(ii).ToString.Replace("Color [", "").Replace("]", "") & ";"
    Next
    strCol = strCol.Trim(";"c)

    ' Field order: prefix and format tag, GED file path, five 1/0 flags (name add, time add, trim,
    ' colour, time date), font size, record width, use width, the four colour groups, then the
    ' four text box texts joined by ";".
    swIniFile.WriteLine(lMs(5) & "2.0.1¤" & txtGedDatei.Text & "¤" &
                        CStr(IIf(chkNameAdd.Checked, "1", "0")) & CStr(IIf(chkTimeAdd.Checked, "1", "0")) &
                        CStr(IIf(chkTrim.Checked, "1", "0")) & CStr(IIf(chkColor.Checked, "1", "0")) &
                        CStr(IIf(chkTimeDate.Checked, "1", "0")) & "¤" & CStr(iFontSize) & "¤" &
                        CStr(iWidthRec) & "¤" & CStr(iWidthUse) & "¤" &
                        strCol & "¤" &
                       txtColTB1.Text & ";" & txtColTB2.Text & ";" &
                       txtColTB3.Text & ";" & txtColTB4.Text)
    swIniFile.Close()

  End Sub

  ''' <summary>
  ''' Saves the settings before closing. End then stops the whole application, not just this form.
  ''' </summary>
  Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

    WriteIniFile()
    Me.Close()
    End

  End Sub

  ''' <summary>
  ''' The file dialog starts in the folder of the current file, or at C:\ when none is set. cmdFile
  ''' stays disabled until WriteOutLst fills a list again.
  ''' </summary>
  Private Sub CmdGedLade_Click(sender As Object, e As EventArgs) Handles cmdGedLade.Click

    cmdFile.Enabled = False
    If txtGedDatei.Text.Length > 0 Then
      fileLade.FileName = txtGedDatei.Text
      fileLade.InitialDirectory = Path.GetDirectoryName(txtGedDatei.Text)
    Else
      fileLade.InitialDirectory = "C:\"
      fileLade.FileName = ""
    End If
    fileLade.Filter = lMs(0)

    ' Choosing a file clears the pink error colour and starts AutoStart. Cancelling shows a
    ' message and blocks cmdStart.
    If fileLade.ShowDialog() = Windows.Forms.DialogResult.OK Then
      txtGedDatei.Text = fileLade.FileName
      txtGedDatei.BackColor = SystemColors.Control
      WriteTss("")
      AutoStart()
    Else
      WriteTss(lMs(9))
      cmdStart.Enabled = False
    End If

  End Sub

  Private Sub CmdEditGed_Click(sender As Object, e As EventArgs) Handles cmdEditGed.Click
    EditFile(txtGedDatei.Text, sGedTxtEdit, lMs(8), lMs(6) & vbCrLf)
  End Sub

  ''' <summary>
  ''' An empty path and a missing file each give their own message. Either one marks the box pink
  ''' and disables cmdStart, while an existing file clears the status text and enables cmdStart.
  ''' </summary>
  Private Sub CheckGedFileExists()

    Dim strMeld As String = ""
    If txtGedDatei.Text.Length = 0 Then
      strMeld = lMs(10)
    ElseIf Not IO.File.Exists(txtGedDatei.Text) Then
      strMeld = lMs(11)
    End If
    WriteTss(strMeld)
    txtGedDatei.BackColor = IIf(strMeld.Length > 0, Color.Pink, SystemColors.Control)
    cmdStart.Enabled = strMeld.Length = 0

  End Sub

  ''' <summary>
  ''' Clears the form data and disables the record-type buttons, so no list can be opened until the
  ''' data is loaded again.
  ''' </summary>
  Private Sub CmdNeu_Click(sender As Object, e As EventArgs) Handles cmdNeu.Click

    InitFormData()
    cmdIndi.Enabled = False
    cmdFam.Enabled = False
    cmdNote.Enabled = False
    cmdSour.Enabled = False
    cmdLoc.Enabled = False
    cmdObje.Enabled = False
    cmdRepo.Enabled = False
    WriteTss(lMs(2))

  End Sub

  ''' <summary>
  ''' A help file in the ini folder is preferred over the one in the application folder. If neither
  ''' exists, the status bar names the path it looked for in the ini folder.
  ''' </summary>
  Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles cmdHilfe.Click

    Dim sHelpFil As String = lMs(53)
    Dim sHelpFilA As String = sAppDir & "\" & sHelpFil
    Dim sHelpFilI As String = sIniDir & "\" & sHelpFil
    If File.Exists(sHelpFilI) Then
      Process.Start(sHelpFilI)
    ElseIf File.Exists(sHelpFilA) Then
      Process.Start(sHelpFilA)
    Else
      WriteTss("!" & sHelpFilI & lMs(54))
    End If

  End Sub

  Private Sub CmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click

    MessageBox.Show(sIniFile, lMs(bGo), MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  ''' <summary>
  ''' chkTimeDate is set here as well, because disabling chkTimeAdd does not change its Checked
  ''' value and so does not raise its CheckedChanged event.
  ''' </summary>
  Private Sub ChkNameAdd_CheckedChanged(sender As Object, e As EventArgs) Handles chkNameAdd.CheckedChanged

    chkTimeAdd.Enabled = chkNameAdd.Checked
    chkTimeDate.Enabled = chkTimeAdd.Checked AndAlso chkTimeAdd.Enabled

  End Sub

  Private Sub ChkTimeAdd_CheckedChanged(sender As Object, e As EventArgs) Handles chkTimeAdd.CheckedChanged

    chkTimeDate.Enabled = chkTimeAdd.Checked AndAlso chkTimeAdd.Enabled

  End Sub

  ''' <summary>
  ''' cListed is stored before the list is filled, so that a later click on cmdSort re-sorts the
  ''' same record type. The other record buttons follow the same pattern.
  ''' </summary>
  Private Sub CmdIndi_Click(sender As Object, e As EventArgs) Handles cmdIndi.Click

    cListed = "I"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  Private Sub CmdFam_Click(sender As Object, e As EventArgs) Handles cmdFam.Click

    cListed = "F"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  Private Sub CmdNote_Click(sender As Object, e As EventArgs) Handles cmdNote.Click

    cListed = "N"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  Private Sub CmdSour_Click(sender As Object, e As EventArgs) Handles cmdSour.Click

    cListed = "S"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  Private Sub CmdObje_Click(sender As Object, e As EventArgs) Handles cmdObje.Click

    cListed = "O"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  Private Sub CmdLoc_Click(sender As Object, e As EventArgs) Handles cmdLoc.Click

    cListed = "L"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  Private Sub cmdRepo_Click(sender As Object, e As EventArgs) Handles cmdRepo.Click

    cListed = "R"c
    SetListButtons()
    WriteOutLst(cListed)
    SetButtons()

  End Sub

  ''' <summary>
  ''' Opens a new, non-modal window on each click. It shows the HEAD record one line per ¤-separated
  ''' part, in a fixed-width font so the columns line up.
  ''' </summary>
  Private Sub cmdHead_Click(sender As Object, e As EventArgs) Handles cmdHead.Click

    If sHead = "" Then
      Exit Sub
    End If

    Dim fsRecHd As New frmShowRec
    fsRecHd.lstShow.Font = New Font("Courier New", iFontSize)
    fsRecHd.Text = "HEAD" & lMs(29)
    fsRecHd.Width = iWidthRec
    fsRecHd.lstShow.ItemHeight = lstRec.ItemHeight
    fsRecHd.lstShow.BeginUpdate()
    fsRecHd.lstShow.Items.Clear()
    fsRecHd.lstShow.Items.AddRange(sHead.Split("¤"c))
    fsRecHd.lstShow.EndUpdate()
    fsRecHd.Show()

  End Sub

  ''' <summary>
  ''' Fills lstRec with every record of the chosen type in file order. The panels stay disabled
  ''' while it fills.
  ''' </summary>
  Private Sub WriteOutLst(cTyp As Char)

    Dim ii As Integer
    ' The position of cTyp in "IFNSOLR" picks the tag name. For example, "S" is at position 3,
    ' which gives "SOUR".
    Dim sText As String = lMs(41) & {"INDI", "FAM", "NOTE/SNOTE", "SOUR", "OBJE", "_LOC", "REPO"}("IFNSOLR".IndexOf(cTyp)) & " - "
    pnlMain3.Enabled = False
    pnlButton.Enabled = pnlMain3.Enabled
    WriteTss(lMs(41) & {"INDI", "FAM", "NOTE/SNOTE", "SOUR", "OBJE", "_LOC", "REPO"}("IFNSOLR".IndexOf(cTyp)))
    Application.DoEvents()

    prbMain.Value = 0
    lstRec.BeginUpdate()
    lstRec.Items.Clear()
    aIdLstRec.Clear()
    cmdGo.Enabled = False

    Select Case cTyp
      Case "I"c
        ' The progress bar is shown only for more than 500 records. Status text, progress and
        ' DoEvents run on every 50th record so the window keeps repainting without slowing the
        ' loop much.
        prbMain.Visible = iRecI > 500
        prbMain.Maximum = iRecI
        For ii = 0 To iRecI - 1
          If ii Mod 50 = 0 Then
            WriteTss(sText & ii.ToString("#,##0") & " (=> " & iRecI.ToString("#,##0") & ")")
            prbMain.Value = Math.Min(ii, prbMain.Maximum)
            Application.DoEvents()
          End If
          lstRec.Items.Add(sDatI(0, ii).PadRight(iLenIndi0) & sDatI(2, ii).ToString)
          ' Keeps the ID up to and including its last "@", so "@I12@ text" becomes "@I12@". A
          ' value with no "@" gives an empty string, because LastIndexOf returns -1 and Remove(0)
          ' drops everything.
          aIdLstRec.Add(sDatI(0, ii).Remove(1 + sDatI(0, ii).LastIndexOf("@")))
        Next

        WriteTss("?INDI" & lMs(33) & "Standard")
      Case "F"c
        prbMain.Visible = iRecF > 500
        prbMain.Maximum = iRecF
        For ii = 0 To iRecF - 1
          If ii Mod 50 = 0 Then
            WriteTss(sText & ii.ToString("#,##0") & " (=> " & iRecF.ToString("#,##0") & ")")
            prbMain.Value = Math.Min(ii, prbMain.Maximum)
            Application.DoEvents()
          End If
          lstRec.Items.Add(AddName2Fam(ii))
          aIdLstRec.Add(sDatF(0, ii).Remove(1 + sDatF(0, ii).LastIndexOf("@")))
        Next

        WriteTss("?FAM" & lMs(33) & "Standard")
      Case "N"c
        WriteOutLst_NSOLR(0, sDatN, iRecN, iLenNote0)

      Case "S"c
        WriteOutLst_NSOLR(1, sDatS, iRecS, iLenSour0)

      Case "O"c
        WriteOutLst_NSOLR(2, sDatO, iRecO, iLenObje0)

      Case "L"c
        WriteOutLst_NSOLR(3, sDatL, iRecL, iLenLoc0)

      Case "R"c
        WriteOutLst_NSOLR(4, sDatR, iRecR, iLenRepo0)

      Case "J"c

      Case "K"c

      Case "M"c

      Case "P"c

      Case "Q"c

    End Select

    lstRec.EndUpdate()
    prbMain.Visible = False
    ' cmdGo is enabled only when the list holds more than bGo entries. cmdFile, which was disabled
    ' when a file was chosen, is enabled again here.
    pnlMain3.Enabled = lstRec.Items.Count > 0
    cmdGo.Enabled = lstRec.Items.Count > bGo
    pnlButton.Enabled = pnlMain3.Enabled
    cmdFile.Enabled = True

  End Sub

  ''' <summary>
  ''' Does the same fill as WriteOutLst for the five simpler types. bTyp 0 to 4 selects the tag
  ''' name, and iLen is the width the ID is padded to, so the text column lines up.
  ''' </summary>
  Private Sub WriteOutLst_NSOLR(bTyp As Byte, sDatX(,) As String, iAnz As Integer, iLen As Integer)

    Dim ii As Integer
    Dim sNSOLRJKMP() As String = {"NOTE/SNOTE", "SOUR", "OBJE", "_LOC", "REPO"}

    prbMain.Visible = iAnz > 500
    prbMain.Maximum = iAnz

    For ii = 0 To iAnz - 1
      If ii Mod 50 = 0 Then
        prbMain.Value = Math.Min(ii, prbMain.Maximum)
        Application.DoEvents()
      End If
      lstRec.Items.Add(sDatX(0, ii).ToString.PadRight(iLen) & sDatX(2, ii).ToString)
      aIdLstRec.Add(sDatX(0, ii).Remove(1 + sDatX(0, ii).LastIndexOf("@")))
    Next

    WriteTss("?" & sNSOLRJKMP(bTyp) & lMs(33) & "Standard")

  End Sub

  ''' <summary>
  ''' The list is cleared first and then refilled by the sort routine for whichever type cListed
  ''' last showed.
  ''' </summary>
  Private Sub CmdSort_Click(sender As Object, e As EventArgs) Handles cmdSort.Click

    WriteTss(lMs(42))
    lstRec.Items.Clear()
    cmdGo.Enabled = False
    Select Case cListed
      Case "I"c
        SortPerson(True)
      Case "F"c
        SortFamily(True)
      Case "N"c
        Sort_NSOLR(0, sNoteSS, sDatN, iRecN, iLenNote0, True)
      Case "S"c
        Sort_NSOLR(1, sSourSS, sDatS, iRecS, iLenSour0, True)
      Case "O"c
        Sort_NSOLR(2, sObjeSS, sDatO, iRecO, iLenObje0, True)
      Case "L"c
        Sort_NSOLR(3, sLocSS, sDatL, iRecL, iLenLoc0, True)
      Case "R"c
        Sort_NSOLR(4, sRepoSS, sDatR, iRecR, iLenRepo0, True)
      Case "J"c
      Case "K"c
      Case "M"c
      Case "P"c
      Case "Q"c
    End Select
    cmdGo.Enabled = lstRec.Items.Count > bGo

  End Sub


  ''' <summary>
  ''' bSorted(0) alternates between two orders. State 0 sorts sIndiSS by columns 2 and 1 and moves
  ''' to 1. State 1 sorts by column 0, the original index, which restores file order, and moves back
  ''' to 0.
  ''' </summary>
  Private Sub SortPerson(Optional boOut As Boolean = True)

    Dim ii As Integer
    Dim iIdx As Integer
    Dim iIdxM As Integer = iRecI - 1
    Dim sWrTs As String = ""

    Select Case bSorted(0)
      Case 0
        SortString_2Z(sIndiSS, 0, iIdxM, 2, 1, True)
        sWrTs = "?INDI" & lMs(33) & lMs(34)
        bSorted(0) = 1
      Case 1
        SortString_1Z(sIndiSS, 0, iIdxM, 0, True)
        sWrTs = "?INDI" & lMs(33) & "Standard"
        bSorted(0) = 0
    End Select
    Application.DoEvents()

    If boOut Then
      pnlMain3.Enabled = False
      pnlButton.Enabled = pnlMain3.Enabled
      WriteTss(lMs(41))
      prbMain.Value = 0
      prbMain.Visible = iIdxM > 500
      prbMain.Maximum = iIdxM + 1
      lstRec.BeginUpdate()
      lstRec.Items.Clear()
      aIdLstRec.Clear()

      ' Each sorted row's column 0 is turned back into an index into sDatI. A bad entry adds "???"
      ' to both lists, so lstRec and aIdLstRec stay aligned.
      For ii = 0 To iIdxM
        If ii Mod 50 = 0 Then
          prbMain.Value = Math.Min(ii, prbMain.Maximum)
          Application.DoEvents()
        End If
        Try
          iIdx = CInt(sIndiSS(0, ii))
          lstRec.Items.Add(sDatI(0, iIdx).ToString.PadRight(iLenIndi0) & sDatI(2, iIdx).ToString)
          aIdLstRec.Add(sDatI(0, iIdx).Remove(1 + sDatI(0, iIdx).LastIndexOf("@")))
        Catch ex As Exception
          lstRec.Items.Add("???")
          aIdLstRec.Add("???")
        End Try
      Next

      lstRec.EndUpdate()
      prbMain.Visible = False
      pnlMain3.Enabled = lstRec.Items.Count > 0
      pnlButton.Enabled = pnlMain3.Enabled
    End If

    WriteTss(sWrTs)

  End Sub


  ''' <summary>
  ''' Cycles through three orders: husband keys (columns 2 and 1), then wife keys (columns 4 and 3),
  ''' then the original order by column 0.
  ''' </summary>
  Private Sub SortFamily(Optional boOut As Boolean = True)

    Dim ii As Integer
    Dim iIdx As Integer
    Dim iIdxM As Integer = iRecF - 1
    Dim sWrTs As String = ""

    ' Builds the family keys lazily on the first sort. Because a VB string compare with Nothing is
    ' also true for "", an empty first cell triggers a rebuild as well.
    If sFamSS(0, 0) = Nothing Then
      PrepFamSort()
    End If

    Select Case bSorted(1)
      Case 0
        SortString_2Z(sFamSS, 0, iIdxM, 2, 1, True)
        bSorted(1) = 1
        sWrTs = "?FAM" & lMs(33) & "HUSB"
      Case 1
        SortString_2Z(sFamSS, 0, iIdxM, 4, 3, True)
        bSorted(1) = 2
        sWrTs = "?FAM" & lMs(33) & "WIFE"
      Case 2
        SortString_1Z(sFamSS, 0, iIdxM, 0, True)
        bSorted(1) = 0
        sWrTs = "?FAM" & lMs(33) & "Standard"
    End Select
    Application.DoEvents()

    If boOut Then
      pnlMain3.Enabled = False
      pnlButton.Enabled = pnlMain3.Enabled
      WriteTss(lMs(41))
      prbMain.Value = 0
      prbMain.Visible = iIdxM > 500
      prbMain.Maximum = iIdxM + 1
      lstRec.BeginUpdate()
      lstRec.Items.Clear()
      aIdLstRec.Clear()

      For ii = 0 To iIdxM
        If ii Mod 50 = 0 Then
          prbMain.Value = Math.Min(ii, prbMain.Maximum)
          Application.DoEvents()
        End If
        Try
          iIdx = CInt(sFamSS(0, ii))
          lstRec.Items.Add(AddName2Fam(iIdx))
          aIdLstRec.Add(sDatF(0, iIdx).Remove(1 + sDatF(0, iIdx).LastIndexOf("@")))
        Catch ex As Exception
          lstRec.Items.Add("???")
          aIdLstRec.Add("???")
        End Try
      Next

      lstRec.EndUpdate()
      prbMain.Visible = False
      pnlMain3.Enabled = lstRec.Items.Count > 0
      pnlButton.Enabled = pnlMain3.Enabled
    End If

    WriteTss(sWrTs)

  End Sub

  ''' <summary>
  ''' Builds sFamSS from the person sort table: column 0 is the family index, columns 1 and 2 are
  ''' the husband's person keys, and columns 3 and 4 are the wife's.
  ''' </summary>
  Private Sub PrepFamSort()

    Dim ii As Integer
    Dim iIdx As Integer
    Dim iIdxM As Integer = iRecF - 1
    ' Indexes are zero-padded to the digit count of the highest index so they sort correctly as
    ' strings. For example, with 120 families iLen is 3, which gives "007" < "042" < "119".
    Dim iLen As Integer = iIdxM.ToString.Length
    WriteTss(lMs(18) & "FAM" & lMs(42))
    Application.DoEvents()

    prbMain.Value = 0
    prbMain.Visible = iIdxM > 500
    prbMain.Maximum = iIdxM + 1

    Dim sIdx As String
    ' sIndiSS may already be sorted: iRowI gives the row of each person's original index.
    Dim iRowI(iRecI - 1) As Integer
    For ii = 0 To iRecI - 1
      ' This builds the inverse of the current order: if row 0 holds person "5", then iRowI(5) =
      ' 0. Every column 0 entry must be an index from 0 to iRecI-1.
      iRowI(CInt(sIndiSS(0, ii))) = ii
    Next
    For ii = 0 To iIdxM
      If ii Mod 50 = 0 Then
        prbMain.Value = Math.Min(ii, prbMain.Maximum)
        Application.DoEvents()
      End If
      sFamSS(0, ii) = ii.ToString.PadLeft(iLen, "0"c)
      sFamSS(1, ii) = ""
      sFamSS(2, ii) = ""
      sFamSS(3, ii) = ""
      sFamSS(4, ii) = ""

      sIdx = sDatF(2, ii)
      If sIdx.Length > 0 Then
        ' A partner reference that FindIndexOf cannot resolve leaves both key columns empty for
        ' that partner.
        iIdx = FindIndexOf("I"c, sIdx)
        If iIdx > -1 Then
          sFamSS(1, ii) = sIndiSS(1, iRowI(iIdx))
          sFamSS(2, ii) = sIndiSS(2, iRowI(iIdx))
        End If
      End If
      sIdx = sDatF(3, ii)
      If sIdx.Length > 0 Then
        iIdx = FindIndexOf("I"c, sIdx)
        If iIdx > -1 Then
          sFamSS(3, ii) = sIndiSS(1, iRowI(iIdx))
          sFamSS(4, ii) = sIndiSS(2, iRowI(iIdx))
        End If
      End If
      ' Fehlenden Husb / Wife ausgleichen
      If sDatF(2, ii) = "" Then
        ' A family with only one partner gets that partner's keys in both halves, so it sorts next
        ' to that person under both HUSB and WIFE.
        sFamSS(1, ii) = sFamSS(3, ii)
        sFamSS(2, ii) = sFamSS(4, ii)
      ElseIf sDatF(3, ii) = "" Then
        sFamSS(3, ii) = sFamSS(1, ii)
        sFamSS(4, ii) = sFamSS(2, ii)
      End If
    Next

    prbMain.Visible = False

  End Sub

  ''' <summary>
  ''' Alternates the sort of one of the five simpler types. Its state is kept in bSorted(2 + bTyp),
  ''' slots 2 to 6. State 0 sorts by column 1, and the status names that field (Text, FILE or NAME
  ''' by type). State 1 restores the original order by column 0.
  ''' </summary>
  Private Sub Sort_NSOLR(bTyp As Byte, ByRef sDatSS(,) As String, sDatX(,) As String, iAnz As Integer, iLen As Integer, Optional boOut As Boolean = True)

    Dim ii As Integer
    Dim iIdx As Integer
    Dim iIdxM As Integer = iAnz - 1
    Dim sNSOLRJKMP() As String = {"NOTE/SNOTE", "SOUR", "OBJE", "_LOC", "REPO"}
    Dim sDatTyp() As String = {"Text", "Text", "FILE", "NAME", "NAME"}
    Dim sWrTs As String = ""

    Select Case bSorted(2 + bTyp)
      Case 0
        SortString_1Z(sDatSS, 0, iIdxM, 1, True)
        sWrTs = "?" & sNSOLRJKMP(bTyp) & lMs(33) & sDatTyp(bTyp)
        bSorted(2 + bTyp) = 1
      Case 1
        SortString_1Z(sDatSS, 0, iIdxM, 0, True)
        sWrTs = "?" & sNSOLRJKMP(bTyp) & lMs(33) & "Standard"
        bSorted(2 + bTyp) = 0
    End Select
    Application.DoEvents()

    If boOut Then
      pnlMain3.Enabled = False
      pnlButton.Enabled = pnlMain3.Enabled
      WriteTss(lMs(41))
      prbMain.Value = 0
      prbMain.Visible = iIdxM > 500
      prbMain.Maximum = iIdxM + 1
      lstRec.BeginUpdate()
      lstRec.Items.Clear()
      aIdLstRec.Clear()

      For ii = 0 To iIdxM
        If ii Mod 50 = 0 Then
          prbMain.Value = Math.Min(ii, prbMain.Maximum)
          Application.DoEvents()
        End If
        ' As with persons, a row that cannot be mapped back adds "???" to both lists so their
        ' positions stay paired.
        Try
          iIdx = CInt(sDatSS(0, ii))
          lstRec.Items.Add(sDatX(0, iIdx).ToString.PadRight(iLen) & sDatX(2, iIdx).ToString)
          aIdLstRec.Add(sDatX(0, iIdx).Remove(1 + sDatX(0, iIdx).LastIndexOf("@")))
        Catch ex As Exception
          lstRec.Items.Add("???")
          aIdLstRec.Add("???")
        End Try
      Next

      lstRec.EndUpdate()
      prbMain.Visible = False
      pnlMain3.Enabled = lstRec.Items.Count > 0
      pnlButton.Enabled = pnlMain3.Enabled
    End If

    WriteTss(sWrTs)

  End Sub

  ''' <summary>
  ''' Opens the ID dialog as a modal window, placed 30 pixels right of and 10 pixels below this
  ''' form's corner.
  ''' </summary>
  Private Sub CmdGo_Click(sender As Object, e As EventArgs) Handles cmdGo.Click

    WriteTss("")
    frmGoToId.StartPosition = FormStartPosition.Manual
    frmGoToId.DesktopLocation = New Point(Me.Left + 30, Me.Top + 10)
    frmGoToId.ShowDialog()

    If frmGoToId.txtId.Text.Length > 0 Then
      ' The input is normalised to one pair of "@": "I12", "@I12@" and "@@I12" all become "@I12@",
      ' which matches the form stored in aIdLstRec.
      Dim ID As String = "@" & frmGoToId.txtId.Text.Trim("@"c) & "@"
      Dim iInd As Integer = aIdLstRec.IndexOf(ID)
      ' An ID that is not found gives -1, so Math.Max scrolls the list to the top instead of
      ' raising an error.
      lstRec.TopIndex = Math.Max(0, iInd)
    Else
      WriteTss(lMs(22))
    End If

  End Sub

End Class
