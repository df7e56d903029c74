' Sets up the GEDCOM viewer form when it loads: reads the command line, picks the user and
' language directories from whichever companion executable sits in the program folder, checks the
' licence, then restores the saved settings into the controls. Command-line parsing must come
' before the directory choice, because a quoted folder argument can replace the program folder.
' The licence path calls Lizenz_m_Fehlt, which in turn uses GetLizenz_m. TransIniData spreads one
' stored settings line over the controls, using StringToColor for the colour lists. When a GEDCOM
' file is passed on the command line, boAuto is set, and the Shown handler starts processing once
' the form is visible.
Imports System.IO
Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

    Private Sub FrmGedShow_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim sLicense As String = ""
        Dim sArgs() As String
        Dim sGedFile As String = ""
        Dim sSub As String = ""
        Dim iRet As Integer

        Base.GetProjectDirs(ProjectAppDir, ProjectLngDir)
        ' Trailing separators are removed so that later joins such as sAppDir & "\OFB.exe" produce
        ' exactly one backslash.
        sAppDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)

        sArgs = Base.GetCommandLineArgs()
        For i = 0 To sArgs.Length - 1
            ' Only quoted arguments are recognised, because the test needs the closing quote. For
            ' example, `"C:\a\b.ged"` ends in `.ged"` and becomes C:\a\b.ged after the trimming.
            If sArgs(i).ToLower.EndsWith(".ged" & ChrW(34)) Then
                sGedFile = sArgs(i).Trim(" ").Trim(ChrW(34))
            ElseIf sArgs(i).EndsWith("\" & ChrW(34)) Then
                sAppDir = sArgs(i).Trim(" ").Trim(ChrW(34)).Trim("\")
            Else
                sSub += sArgs(i)
            End If
        Next

        ' The first companion executable found decides the user subfolder and the group letter
        ' given to DefineDirs_Lng. The fallback uses "m".
        If File.Exists(sAppDir & "\OFB.exe") _
            Then
            sUsrDir += "\OFB"
            Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "g")
        ElseIf File.Exists(sAppDir & "\Gsp-Start.exe") _
            Then
            sUsrDir += "\GedcomSerPro"
            Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "g")
        Else
            sUsrDir += "\GedMapPro"
            Base.DefineDirs_Lng(sAppDir, sUsrDir, ProjectAppDir, ProjectLngDir, sIniDir, sLngDir, boIniUsrDir, sGedLng, "m")
        End If
        ' This must follow DefineDirs_Lng, because sIniDir is only set there.
        sIniFile = sIniDir & sIniFiNa
        ' German texts are chosen when the first language file name contains "-de.".
        GetLngData(sGedLng(0).IndexOf("-de.") > -1)

        ' Only return value 0 counts as licensed here. Every other result goes to Lizenz_m_Fehlt,
        ' and the program ends with End when that function returns True.
        iRet = Base.GetLizenz(sLicense, xDat, True, {sIniDir, sAppDir})
        Select Case iRet
            Case 0
                Me.Text = Me.Text & "  -  " & IIf(sLicense = "", lMs(55), sLicense)
            Case 1
                If Lizenz_m_Fehlt() Then
                    End
                End If
            Case Else
                If Lizenz_m_Fehlt() Then
                    End
                End If
        End Select

        Base.GetBaseSetting(sIniDir, sAppDir, sGedTxtEdit, sLogTxtEdit, sBaseDir, 0)

        lblVersion.Text = "Version: " & Application.ProductVersion.Substring(0, Application.ProductVersion.Length - 2)
        lblRec.Text = ""
        InitFormData()
        cmdGedLade.Focus()
        AddColorToCmb()
        cmdFile.Enabled = False
        cmbColor.SelectedIndex = 0
        ' This runs after InitFormData, so the stored values overwrite the defaults. An empty
        ' settings line brings the defaults back.
        TransIniData(Base.Get1LineIniFile(sIniFile, sAppDir & sIniFiNa, False))
        ' A file named on the command line takes priority over the stored one. Exit Sub skips the
        ' button setup below, and the Shown handler then calls AutoStart.
        If File.Exists(sGedFile) Then
            txtGedDatei.Text = sGedFile
            boAuto = True
            txtGedDatei.BackColor = SystemColors.Control
            Exit Sub
        End If
        ' Start is only offered for an existing file with the .ged extension.
        If File.Exists(txtGedDatei.Text) AndAlso txtGedDatei.Text.ToLower.EndsWith(".ged") _
        Then
            cmdStart.Enabled = True
        Else
            cmdStart.Enabled = False
        End If

        If cmdStart.Enabled Then
            WriteTss("")
            cmdStart.Focus()
        Else
            WriteTss(lMs(2))
            cmdGedLade.Focus()
        End If

        ' The record-type buttons are always disabled at load; this method never enables them.
        cmdIndi.Enabled = False
        cmdFam.Enabled = False
        cmdNote.Enabled = False
        cmdSour.Enabled = False
        cmdLoc.Enabled = False
        cmdObje.Enabled = False
        cmdRepo.Enabled = False

    End Sub

    Public Sub FrmGedShow_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If boAuto Then
            AutoStart()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the program should end. Result 1 makes cmdInfo visible and continues only
    ''' if Base.VerifyRegCount accepts the given values. Any other non-zero result always ends the
    ''' program.
    ''' </summary>
    Private Function Lizenz_m_Fehlt()
        Dim sMa() As String = {""}
        Dim sLicense As String = ""
        Lizenz_m_Fehlt = False

        Dim iRet As Integer
        iRet = GetLizenz_m(sLicense, xDat, True, {sIniDir, sAppDir})
        Select Case iRet
            Case 0
                Me.Text = Me.Text & "  -  " & IIf(sLicense = "", lMs(55), sLicense)
            Case 1
                cmdInfo.Visible = True
                MessageBox.Show(lMs(64), lMs(24), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim iVerNr() As Integer = {-5, 9, 3}
                If Base.VerifyRegCount("codeg", "st", iVerNr, 10, 20) _
                Then
                    Me.Text = Me.Text & lMs(60)
                Else
                    MessageBox.Show(lMs(58), lMs(59) & sPgmName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Lizenz_m_Fehlt = True
                End If
            Case Else
                MessageBox.Show(Base.InsDat(lMs(65), Me.Text, "", "", ""), lMs(24), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Lizenz_m_Fehlt = True
        End Select

    End Function

    ''' <summary>
    ''' Starts at 0. The result becomes 1 only when xDat equals the class field and the licence
    ''' check returns an empty text. The date test that follows can change this to 2, or back to 0.
    ''' </summary>
    Private Function GetLizenz_m(ByRef sLic As String, ByVal xDat As String, ByVal boTestLic As Boolean, ByVal sDir() As String) As Integer
        GetLizenz_m = 0
        Dim sMa() As String
        Dim aAllg() As String = {""}
        sMa = aAllg

        sLic = ""
        Base.GetLizenzGruppe("m", sMa)
        If xDat = frmGedShow.xDat Then
            If boTestLic Then
                sLic = Base.ChkLizenzDataN(sDir(0), sDir(1), "m", sMa)
                If sLic.Length = 0 Then
                    GetLizenz_m = 1
                End If
            End If
        End If
        ' The current year*100+month is compared with xDat as text. Because both are six digits,
        ' text order matches number order, so 2 means xDat is not later than the current month.
        If xDat <= (Month(Now) + 100 * Year(Now)).ToString Then
            GetLizenz_m = 2
        ElseIf xDat < frmGedShow.xDat Then
            GetLizenz_m = 0
        End If
    End Function

    Private Sub TransIniData(ByVal sTxt As String)
        ' Ten extra separators make sure indices 1 to 10 exist even when the stored line is short.
        ' Index 0 is not read.
        Dim sPro() As String = (sTxt & "¤¤¤¤¤¤¤¤¤¤").Split("¤")

        If sTxt.Length = 0 Then
            InitFormData()
            Exit Sub
        End If
        txtGedDatei.Text = sPro(1)

        ' Each character is one checkbox flag. Padding with "1" makes missing flags checked, so
        ' "10" becomes "10111".
        sTxt = sPro(2).PadRight(5, "1")         'chkNameAdd
        chkNameAdd.Checked = ("1" = sTxt(0))
        chkTimeAdd.Checked = ("1" = sTxt(1))
        chkTrim.Checked = ("1" = sTxt(2))
        chkColor.Checked = ("1" = sTxt(3))
        chkTimeDate.Checked = ("1" = sTxt(4))
        chkTimeDate.Enabled = chkTimeAdd.Checked AndAlso chkTimeAdd.Enabled

        ' Empty fields get defaults: font size 9, list width 500, range width 400. These text
        ' values are converted implicitly when they are assigned.
        If sPro(3) = "" Then sPro(3) = 9        'Font
        If sPro(4) = "" Then sPro(4) = 500      'Breite Liste
        If sPro(5) = "" Then sPro(5) = 400      'Breite Textrange
        iFontSize = sPro(3)
        lstRec.Font = New Font("Courier New", iFontSize)
        lblFontVal.Text = iFontSize
        iWidthRec = sPro(4)
        iWidthUse = sPro(5)
        nupRec.Value = iWidthRec
        nupUse.Value = iWidthUse

        CheckGedFileExists()

        Dim sColor() As String
        Dim i As Integer
        sColor = sPro(6).Split(";")
        ' Saved colours are used only when their count matches the default array. Otherwise the
        ' defaults stay.
        If sColor.Length = cColFO.Length Then
            For i = 0 To sColor.Length - 1
                cColF(i) = StringToColor(sColor(i))
            Next
            FillColor("F")
        End If

        sColor = sPro(7).Split(";")
        If sColor.Length = cColBO.Length Then
            For i = 0 To sColor.Length - 1
                cColB(i) = StringToColor(sColor(i))
            Next
            FillColor("B")
        End If

        sColor = sPro(8).Split(";")
        ' Here a list of three is also accepted, and only the first three entries are overwritten.
        If sColor.Length = cColFiO.Length OrElse sColor.Length = 3 Then
            For i = 0 To sColor.Length - 1
                cColFi(i) = StringToColor(sColor(i))
            Next
            FillColor("f")
        End If

        sColor = sPro(9).Split(";")
        If sColor.Length = cColBiO.Length OrElse sColor.Length = 3 Then
            For i = 0 To sColor.Length - 1
                cColBi(i) = StringToColor(sColor(i))
            Next
            FillColor("b")
        End If

        ' Appending ";;;" guarantees at least four parts, so indices 0 to 3 always exist.
        sPro(10) &= ";;;"           'ColorTExtBox initialisieren
        sColor = sPro(10).Split(";")
        txtColTB1.Text = sColor(0)
        txtColTB2.Text = sColor(1)
        txtColTB3.Text = sColor(2)
        txtColTB4.Text = sColor(3)

    End Sub

    Private Function StringToColor(ByVal sTxt As String) As System.Drawing.Color
        Dim cCol As System.Drawing.Color
        ' Color.FromName returns a colour with ARGB value 0 for names it does not know, so there
        ' is no error on bad input.
        cCol = System.Drawing.Color.FromName(sTxt)

        StringToColor = cCol

    End Function

End Class
