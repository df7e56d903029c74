Option Strict On
Option Explicit On

Imports System.Net
Imports System.IO

''' <summary>
''' Checks a server for newer program files and user guides, downloads the selected ones and flags
''' the setup for installation. It reads and writes shared settings on FrmMapStart. The Check button
''' must run first, because it sets the flags that enable Download, and Install is enabled only
''' after the setup file has been downloaded.
''' </summary>
Public Class FrmUpdate

    Private Const sDownFileP As String = "\VC_Map_PC.txt"
    Private Const sDownFileI As String = "\VC_Map_Inet.txt"
    Private Const sDownFileU As String = "\VC_MapUG_Inet.txt"

    Private sDownDirI As String = ""
    Private sDownDirP As String = ""
    Private sDownDirU As String = ""
    ''' <summary>
    ''' boCheck becomes True only after CompareVersions has finished, boNewVers only when the
    ''' version list has entries, and boUguide whenever any guide checkbox is ticked.
    ''' </summary>
    Private boCheck, boNewVers, boUguide As Boolean
    ''' <summary>
    ''' Expected identifiers, matched by position against the first field of each entry in the guide
    ''' list downloaded from the server.
    ''' </summary>
    Private ReadOnly sUguide() As String = {"Map", "PMap", "MPlac", "GShow", "AItag", "F3G", "GovC"}
    ''' <summary>
    ''' iUguide caps how many guide entries are examined; iUguideMin is added to the loop index to
    ''' get the row, so with 0 row and checkbox index are the same.
    ''' </summary>
    Private Const iUguide As Byte = 7
    Private Const iUguideMin As Byte = 0
    ''' <summary>
    ''' Seven guide names, used both as checkbox captions and as the file names for download and
    ''' local storage.
    ''' </summary>
    Private sUguideNam(6) As String

    Private Sub FrmUpdate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Index As Byte
        Dim sFi, sFr As String

        prbMain.Visible = False

        ' Reads message entries 51 through 57 into slots 0 through 6.
        For Index = 0 To 6
            sUguideNam(Index) = FrmMapStart.lMs(51 + Index)
        Next

        lstVers.Items.Clear()
        tssLabel.Text = FrmMapStart.lMs(34)

        cmdDownload.Enabled = False
        cmdInstall.Enabled = False

        pnlVers.Visible = False
        pnlUguide.Visible = False
        lblNoNew.Visible = False

        boCheck = False

        boNewVers = False
        boUguide = False
        sFi = " ("
        sFr = ")"
        ' Only the first four captions get a value from FrmMapStart.arrMap in parentheses, for
        ' example "Name (value)".
        chkUg1.Text = sUguideNam(0) & sFi & FrmMapStart.arrMap(0) & sFr
        chkUg2.Text = sUguideNam(1) & sFi & FrmMapStart.arrMap(1) & sFr
        chkUg3.Text = sUguideNam(2) & sFi & FrmMapStart.arrMap(2) & sFr
        chkUg4.Text = sUguideNam(3) & sFi & FrmMapStart.arrMap(3) & sFr
        chkUg5.Text = sUguideNam(4)
        chkUg6.Text = sUguideNam(5)
        chkUg7.Text = sUguideNam(6)

    End Sub

    Private Sub CmdCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCheck.Click
        Dim Download As New WebClient
        Dim sMsg As String

        ' Funktioniert mit .Net 4.5: Fehler "Could not create SSL/TLS secure channel."
        Net.ServicePointManager.Expect100Continue = True
        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12


        If CheckInetConn() Then
            ' Takes the user's ticks first; CompareVersions may later overwrite them with its own
            ' findings.
            boUguide = chkUg1.Checked Or chkUg2.Checked Or chkUg3.Checked Or chkUg4.Checked Or chkUg5.Checked Or chkUg6.Checked Or chkUg7.Checked

            boCheck = False
            boNewVers = False

            pnlVers.Visible = False
            pnlUguide.Visible = False
            lblNoNew.Visible = False

            WriteTss("")
            cmdDownload.Enabled = False
            cmdInstall.Enabled = False

            WriteTss(FrmMapStart.lMs(26) & FrmMapStart.lMs(27))
            ' Lets the status text repaint before the blocking downloads start.
            Application.DoEvents()

            sDownDirI = FrmMapStart.sDownFolder & sDownFileI
            sDownDirU = FrmMapStart.sDownFolder & sDownFileU

            Try
                ' Both lists must download before anything is compared; if either fails, the catch
                ' below skips CompareVersions, the date update and the ini write.
                Download.DownloadFile(FrmMapStart.lFd(2) & sDownFileU, sDownDirU)
                Download.DownloadFile(FrmMapStart.lFd(2) & sDownFileI, sDownDirI)

                CompareVersions()

                FrmMapStart.sLastUpdate = FrmMapStart.Base.Date2YYYYMMDD(Today())
                ' The next check date is today plus iAddUpdate days, so a value of 7 schedules it
                ' one week ahead.
                FrmMapStart.sCheckUpdate = FrmMapStart.Base.Date2YYYYMMDD(DateAdd(DateInterval.Day, CDbl(FrmMapStart.iAddUpdate), Today))

                FrmMapStart.PutIniFile()

            Catch ex As Exception
                sMsg = ex.Message
                ' A message longer than 72 characters is shown in full in a dialog first, then cut
                ' to 72 characters plus "..." so it fits the status strip.
                If sMsg.Length > 72 Then
                    MessageBox.Show(sMsg, "Msg", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    sMsg = sMsg.Remove(72) & "..."
                End If
                WriteTss("! VC: " & sMsg)
                cmdDownload.Enabled = False
            End Try

            ' The downloaded lists are deleted whether or not the comparison succeeded, because
            ' CompareVersions has already read them.
            If File.Exists(sDownDirU) Then
                File.Delete(sDownDirU)
            End If
            If File.Exists(sDownDirI) Then
                File.Delete(sDownDirI)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows progress in the status strip, reports False on any exception, and shows a failure
    ''' message only when the probe returns False.
    ''' </summary>
    Private Function CheckInetConn() As Boolean
        Dim boOK As Boolean = False
        Try
            WriteTss(FrmMapStart.lMs(8))
            Application.DoEvents()
            boOK = IsConnectionAvailable()

            Application.DoEvents()
            If Not boOK Then
                WriteTss(FrmMapStart.lMs(9))
            Else
                WriteTss("")
            End If

        Catch ex As Exception

        End Try
        CheckInetConn = boOK
    End Function

    ''' <summary>
    ''' Any response to a request against a fixed public address counts as connected; an exception,
    ''' which includes an HTTP error status, gives False.
    ''' </summary>
    Public Function IsConnectionAvailable() As Boolean
        Dim objUrl As New System.Uri("http://www.google.com")
        Dim objWebReq As System.Net.WebRequest
        objWebReq = System.Net.WebRequest.Create(objUrl)
        Dim objResp As System.Net.WebResponse
        Dim boOK As Boolean
        Try
            objResp = objWebReq.GetResponse
            objResp.Close() : objWebReq = Nothing : boOK = True
        Catch ex As Exception
            objWebReq = Nothing : boOK = False
        End Try
        IsConnectionAvailable = boOK
    End Function

    Private Sub CmdDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDownload.Click
        Dim Download As New WebClient
        Dim iCount As Integer = 0
        Dim sMsg As String

        If boUguide Then
            If chkUg1.Checked Then iCount += 1
            If chkUg2.Checked Then iCount += 1
            If chkUg3.Checked Then iCount += 1
            If chkUg4.Checked Then iCount += 1
            If chkUg5.Checked Then iCount += 1
            If chkUg6.Checked Then iCount += 1
            If chkUg7.Checked Then iCount += 1
        End If
        If boNewVers Then iCount += 1
        ' One extra slot plus two immediate steps: with two guides and a new setup, Maximum is 4,
        ' the bar starts at 2, and each guide step adds 1 until it reaches 4.
        If iCount > 0 Then
            iCount += 1
            prbMain.Minimum = 0
            prbMain.Maximum = iCount
            prbMain.Visible = True
            prbMain.Step = 1
            prbMain.PerformStep()
            Application.DoEvents()
            prbMain.PerformStep()
        End If


        WriteTss("")
        ' Reset here and set only by the Install button, so an earlier success does not carry
        ' over.
        FrmMapStart.boInstallOk = False
        Try
            If boUguide Then
                ' Guide failures are caught inside GetHandbuch, so the setup download below still
                ' runs.
                GetHandbuch()
                WriteTss(FrmMapStart.lMs(32))
            End If

            If boNewVers Then
                ' Drops the first character of sDownExe for display; the full value is appended to
                ' the server address for the download.
                WriteTss(FrmMapStart.lMs(36) & FrmMapStart.sDownExe.Remove(0, 1))
                Application.DoEvents()
                Download.DownloadFile(FrmMapStart.lFd(2) & FrmMapStart.sDownExe, FrmMapStart.sSetUpStart)
                WriteTss(FrmMapStart.lMs(31))
                ' Install becomes available only after the setup file has been saved to
                ' sSetUpStart.
                cmdInstall.Enabled = True
                cmdInstall.Focus()
            End If

        Catch ex As Exception
            prbMain.Visible = False
            sMsg = ex.Message
            If sMsg.Length > 70 Then sMsg = sMsg.Remove(70) & "..."
            WriteTss("! Down: " & sMsg)
        End Try
        prbMain.Visible = False

    End Sub

    Private Sub CmdInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdInstall.Click

        ' The form only records the choice and closes.
        FrmMapStart.boInstallOk = True
        Me.Close()

    End Sub

    Private Sub CmdEnde_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEnde.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Download is enabled only after a finished check that found a new version or a ticked guide.
    ''' </summary>
    Private Sub CheckDownload()

        Dim boDown As Boolean

        If boCheck Then
            boDown = boNewVers Or boUguide

        Else
            boDown = False
        End If

        If boDown Then
            cmdDownload.Enabled = True
            cmdDownload.Focus()
            WriteTss(FrmMapStart.lMs(30))
        Else
            cmdDownload.Enabled = False
            WriteTss("")
        End If

    End Sub

    ''' <summary>
    ''' This also fires when code changes a checkbox, as GetHandbuch and CompareVersions do, so the
    ''' Download button follows every change.
    ''' </summary>
    Private Sub ChkUguide_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUg1.CheckedChanged, chkUg2.CheckedChanged, chkUg3.CheckedChanged, chkUg4.CheckedChanged, chkUg5.CheckedChanged, chkUg6.CheckedChanged, chkUg7.CheckedChanged

        boUguide = chkUg1.Checked Or chkUg2.Checked Or chkUg3.Checked Or chkUg4.Checked Or chkUg5.Checked Or chkUg6.Checked Or chkUg7.Checked

        CheckDownload()

    End Sub


    Private Sub GetHandbuch()
        Dim sEFiln As String
        Dim Download As New WebClient
        ' Snapshot taken before the loop because successful downloads untick the boxes, which
        ' raises CheckedChanged and changes boUguide.
        Dim boGo() As Boolean = {chkUg1.Checked, chkUg2.Checked, chkUg3.Checked, chkUg4.Checked, chkUg5.Checked, chkUg6.Checked, chkUg7.Checked}
        Dim Index As Integer
        Dim sMsg As String


        For Index = 0 To 6
            If boGo(Index) Then
                WriteTss(FrmMapStart.lMs(36) & sUguideNam(Index))
                Application.DoEvents()
                ' Saved under sMapIniDir with the guide name as the file name, replacing any older
                ' copy.
                sEFiln = FrmMapStart.sMapIniDir & "\" & sUguideNam(Index)
                Try
                    sMsg = FrmMapStart.lFd(2) & "/" & sUguideNam(Index)
                    Download.DownloadFile(FrmMapStart.lFd(2) & "/" & sUguideNam(Index), sEFiln)
                    ' Only a success unticks the box; a failed guide stays ticked so a later
                    ' Download retries it.
                    Select Case Index
                        Case 0
                            chkUg1.Checked = False
                        Case 1
                            chkUg2.Checked = False
                        Case 2
                            chkUg3.Checked = False
                        Case 3
                            chkUg4.Checked = False
                        Case 4
                            chkUg5.Checked = False
                        Case 5
                            chkUg6.Checked = False
                        Case 6
                            chkUg7.Checked = False
                    End Select
                Catch ex As Exception
                    sMsg = ex.Message
                    If sMsg.Length > 72 Then
                        sMsg = sMsg.Remove(72) & "..."
                    End If
                    WriteTss("! UG: " & sMsg)
                    Application.DoEvents()
                    ' The pause keeps the red error readable before the next status message
                    ' replaces it.
                    Threading.Thread.Sleep(2000)
                End Try
                ' Steps once per ticked guide, whether it succeeded or failed, so the bar still
                ' reaches its maximum.
                prbMain.PerformStep()
                Application.DoEvents()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists each server entry that is missing locally or has a greater version string, then ticks
    ''' each guide whose local file is absent, unmatched or older than the listed date.
    ''' </summary>
    Private Sub CompareVersions()

        Dim sArrI(0, 0), sArrP(0, 0) As String
        Dim sVers As String
        ' Without a local list this stays a single empty entry, so most server names are not found
        ' and are listed as new.
        Dim sDown(0) As String
        Dim iCountI, iCountP As Integer
        Dim iCount, iRow As Integer
        ' Column widths: names are padded to 25 characters and local versions to 10, so a new
        ' entry reads as name, then "--", then the server version.
        Dim iStart As Byte = 25
        Dim iShift As Byte = 10
        Dim sFiln, sLmDate As String
        Dim tdFile As Date
        Dim boUg(6) As Boolean

        ' Each guide needs a download by default; only a matching, up-to-date local file clears
        ' its flag.
        For iCount = 0 To 6
            boUg(iCount) = True
        Next

        If System.IO.File.Exists(sDownDirI) Then

            sVers = FrmMapStart.Base.Get1LineIniFile(sDownDirI, "", False)
            GetVersion(sVers, sArrI)
            iCountI = sArrI.GetLength(1)

            sDownDirP = FrmMapStart.sAppDir & sDownFileP
            If System.IO.File.Exists(sDownDirP) Then
                sVers = FrmMapStart.Base.Get1LineIniFile(sDownDirP, "", False)
                GetVersion(sVers, sArrP)

                iCountP = sArrP.GetLength(1)
                ReDim sDown(iCountP - 1)
                For iRow = 0 To iCountP - 1
                    sDown(iRow) = sArrP(0, iRow)
                Next
            Else
                sDown(0) = ""
            End If

            If iCountI > 0 Then
                lstVers.Items.Clear()
                For iCount = 0 To iCountI - 1
                    iRow = Array.IndexOf(sDown, sArrI(0, iCount))
                    If iRow > -1 Then
                        ' This is a string comparison, so versions are ordered character by
                        ' character, not numerically.
                        If sArrI(1, iCount) > sArrP(1, iRow) Then
                            lstVers.Items.Add(sArrI(0, iCount).PadRight(iStart, " "c) & sArrP(1, iRow).PadRight(iShift, " "c) & sArrI(1, iCount))
                        End If
                    Else
                        lstVers.Items.Add(sArrI(0, iCount).PadRight(iStart, " "c) & "--".PadRight(iShift, " "c) & sArrI(1, iCount))
                    End If
                Next
                If lstVers.Items.Count = 0 Then
                    lblNoNew.Visible = True
                Else
                    pnlVers.Visible = True
                    boNewVers = True
                End If
            End If

            If System.IO.File.Exists(sDownDirU) Then
                sVers = FrmMapStart.Base.Get1LineIniFile(sDownDirU, "", False)
                GetVersion(sVers, sArrI)
                iCountI = sArrI.GetLength(1)
                If iCountI > 0 Then
                    ' Checks at most seven entries; a shorter list leaves the remaining guides
                    ' ticked.
                    For iCount = 0 To Math.Min(iUguide, iCountI) - 1
                        iRow = iCount + iUguideMin
                        sFiln = FrmMapStart.sMapIniDir & "\" & sUguideNam(iCount)
                        If File.Exists(sFiln) Then
                            tdFile = FileDateTime(sFiln)
                            ' Month and day are padded to two digits, for example 3 becomes "03",
                            ' so the eight-character strings compare in calendar order against the
                            ' listed value.
                            sLmDate = CStr(tdFile.Year) & tdFile.Month.ToString.PadLeft(2, "0"c) & tdFile.Day.ToString.PadLeft(2, "0"c)
                            If sArrI(0, iRow) = sUguide(iRow) Then
                                If sLmDate >= sArrI(1, iRow) Then
                                    boUg(iCount) = False
                                End If
                            End If
                        End If
                    Next
                End If

                ' These assignments raise CheckedChanged, but boCheck is still False, so Download
                ' stays disabled until the CheckDownload call below.
                chkUg1.Checked = boUg(0)
                chkUg2.Checked = boUg(1)
                chkUg3.Checked = boUg(2)
                chkUg4.Checked = boUg(3)
                chkUg5.Checked = boUg(4)
                chkUg6.Checked = boUg(5)
                chkUg7.Checked = boUg(6)

                boUguide = chkUg1.Checked Or chkUg2.Checked Or chkUg3.Checked Or chkUg4.Checked Or chkUg5.Checked Or chkUg6.Checked Or chkUg7.Checked

            End If

            ' Set only here, after both lists have been processed.
            boCheck = True
            pnlUguide.Visible = True

            CheckDownload()

        Else
            ' The server version list was not found after the download step.
            WriteTss(FrmMapStart.lMs(35))
        End If

    End Sub

    ''' <summary>
    ''' Parses "name;version#name;version" into row 0 for names and row 1 for versions, one column
    ''' per entry; the parameter is ByRef because ReDim replaces the array.
    ''' </summary>
    Private Sub GetVersion(ByVal sVers As String, ByRef sArr(,) As String)
        Dim sA() As String
        Dim sB() As String
        Dim iCount, iCol As Integer

        sA = sVers.Split(CChar("#"))
        iCol = sA.Length
        ' Split always returns at least one element, so this holds; an entry without ";" raises an
        ' exception, which reaches the catch in CmdCheck_Click.
        If iCol > 0 Then
            ReDim sArr(1, iCol - 1)
            For iCount = 0 To iCol - 1
                sB = sA(iCount).Split(CChar(";"))
                sArr(0, iCount) = sB(0)
                sArr(1, iCount) = sB(1)
            Next
        End If
    End Sub


    ''' <summary>
    ''' An empty text clears the strip and resets the colour; other text gets a leading space.
    ''' </summary>
    Public Sub WriteTss(ByVal sTxt As String)
        Dim sTxt2 As String

        If sTxt.Length = 0 Then
            tssLabel.Text = ""
            tssLabel.ForeColor = SystemColors.ControlText
        Else
            ' A leading "!" turns the text red and is removed, so "! VC: x" shows as two spaces
            ' followed by "VC: x".
            If sTxt.StartsWith("!") Then
                tssLabel.ForeColor = Color.Red
                sTxt2 = sTxt.Remove(0, 1)
                tssLabel.Text = " " & sTxt2
            Else
                tssLabel.ForeColor = SystemColors.ControlText
                tssLabel.Text = " " & sTxt
            End If
        End If

    End Sub

End Class
