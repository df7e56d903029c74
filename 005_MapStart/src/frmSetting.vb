Public Class frmSetting
    Private Sub FrmSetting_Load(sender As Object, e As EventArgs) Handles Me.Load
        tssLabel.Text = ""
    End Sub

    Private Sub CmdSaveSetting_Click(sender As Object, e As EventArgs) Handles cmdSaveSetting.Click
        WriteSettings()
    End Sub

    Public Sub WriteSettings()
        Try
            ' Opens MapSetting.ini in the folder held by FrmMapStart.sMapIniDir with append set to
            ' False, so each save replaces the whole file, written in the system's default ANSI
            ' code page.
            Dim conSettings As New IO.StreamWriter(FrmMapStart.sMapIniDir & "\MapSetting.ini", False, System.Text.Encoding.Default)
            Dim sSetData As String = PrepSettings()
            conSettings.WriteLine(sSetData)
            conSettings.Close()
            ' Storing the saved string as the new baseline makes Check4Save treat the form as
            ' unchanged until a field is edited again; if writing fails, this line is skipped and
            ' the old baseline stays.
            FrmMapStart.sBaseSetOld = sSetData
            tssLabel.Text = FrmMapStart.Base.InsDat(FrmMapStart.lMs(23), "MapSetting.ini", "", "", "")
        Catch ex As Exception
            MessageBox.Show(FrmMapStart.Base.InsDat(FrmMapStart.lMb(6), "cmdSaveSetting_Click", "New Streamwriter", "", "") & ex.Message & FrmMapStart.lMb(8), FrmMapStart.lMb(2), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub CmdSchliessen_Click(sender As Object, e As EventArgs) Handles cmdSchliessen.Click
        ' Runs before Close so unsaved edits can still be written.
        Check4Save()
        Close()
    End Sub

    Private Sub Check4Save()
        Dim sCurSet As String = PrepSettings()
        ' Equal strings mean nothing changed since loading or the last save, so the form closes
        ' without asking. Answering No closes without writing.
        If sCurSet = FrmMapStart.sBaseSetOld Then Return
        Dim TmpCk As DialogResult = MessageBox.Show(FrmMapStart.Base.InsDat(FrmMapStart.lMb(46), FrmMapStart.lMb(48), "", "", ""), FrmMapStart.lMb(45) & " ini-" & FrmMapStart.lMb(44), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If TmpCk = Windows.Forms.DialogResult.Yes Then WriteSettings()
    End Sub

    Public Function PrepSettings() As String
        ' Joins five fields with semicolons in a fixed order, e.g.
        ' "ed.exe;C:\Data\;log.exe;3;Anna". The numeric box value becomes text, and only the user
        ' name is trimmed. Check4Save compares this exact string, so changing the order or
        ' separator makes every close report a change.
        Dim sSetData As String = txtGedTextEdit.Text & ";" &
               txtBaseFolder.Text & ";" &
               txtLogTextEdit.Text & ";" &
               nudDefFiles.Value & ";" &
               txtUname.Text.Trim
        Return sSetData
    End Function

    Private Sub CmdGedTextEditNeu_Click(sender As Object, e As EventArgs) Handles cmdGedTextEditNeu.Click
        txtGedTextEdit.Text = ""
    End Sub

    Private Sub CmdLogTextEditNeu_Click(sender As Object, e As EventArgs) Handles cmdLogTextEditNeu.Click
        txtLogTextEdit.Text = ""
    End Sub

    Private Sub CmdTextEdit_Click(sender As Object, e As EventArgs) Handles cmdGedTextEdit.Click
        ' Text is a property passed ByRef, so VB copies the edited value back into the text box
        ' when the call returns.
        GetTextEditor(txtGedTextEdit.Text)
    End Sub

    Private Sub CmdLogTextEdit_Click(sender As Object, e As EventArgs) Handles cmdLogTextEdit.Click
        GetTextEditor(txtLogTextEdit.Text)
    End Sub

    Private Sub GetTextEditor(ByRef fina As String)
        If fina.Length > 0 Then
            fileLade.FileName = fina
        Else
            ' With no path set yet, the dialog starts at the root of C:.
            fileLade.InitialDirectory = "C:\"
            fileLade.FileName = ""
        End If
        fileLade.Filter = "Text-Editor (*.exe)|*.exe"
        Dim liFil As DialogResult = fileLade.ShowDialog()
        If liFil = Windows.Forms.DialogResult.OK Then
            ' Only OK replaces the path; Cancel leaves it as it was.
            fina = fileLade.FileName
        End If
    End Sub

    Private Sub CmdBaseFolderNeu_Click(sender As Object, e As EventArgs) Handles cmdBaseFolderNeu.Click
        txtBaseFolder.Text = "C:\"
    End Sub

    'Basisverzeichnis auswählen
    Private Sub CmdBaseFolder_Click(sender As Object, e As EventArgs) Handles cmdBaseFolder.Click
        WriteTss("")
        If txtBaseFolder.Text.Length > 0 Then fbdBaseFolder.SelectedPath = FrmMapStart.Base.BuildPath(txtBaseFolder.Text)
        Dim lastFol As DialogResult = fbdBaseFolder.ShowDialog()
        If lastFol = Windows.Forms.DialogResult.OK Then
            ' The folder dialog returns a path without a trailing backslash, so one is appended
            ' here.
            txtBaseFolder.Text = fbdBaseFolder.SelectedPath & "\"
            lblBaseFolder.ForeColor = System.Drawing.SystemColors.Highlight
        Else
            WriteTss(FrmMapStart.lMb(3))
        End If
    End Sub

    Public Sub WriteTss(ByVal sTxt As String)
        ' An empty string clears the status text and restores the normal colour. A leading "!"
        ' marks an error: "!Fehler" is shown as " Fehler" in red.
        If sTxt.Length = 0 Then
            tssLabel.Text = ""
            tssLabel.ForeColor = System.Drawing.SystemColors.ControlText
        ElseIf sTxt.StartsWith("!") Then
            tssLabel.ForeColor = System.Drawing.Color.Red
            tssLabel.Text = " " & sTxt.Remove(0, 1)
        Else
            tssLabel.ForeColor = System.Drawing.SystemColors.ControlText
            tssLabel.Text = " " & sTxt
        End If
    End Sub
End Class
