' Applies tooltip texts from a language file to this form's controls, one "key=text" line at a
' time. The key picks the control by its name, and the text after it becomes that control's
' tooltip. An empty line or an empty key changes nothing. A key with no matching control is
' reported only when boDevEnv is set.
Imports OFB_Base

Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one line from the language file; the caller passes each line in turn, so lines can
    ''' come in any order, and a later line for the same key replaces the earlier tooltip.
    ''' </summary>
    Private Sub LngToolTipBuild(s As String)

        Dim s1 As String = ""
        Dim s2 As String = ""

        ' An empty line returns here, before any split or lookup.
        If s.Length <= 0 Then
            Exit Sub
        End If

        ' s1 is used as the control key and s2 as the tooltip text. An empty s1 matches the first,
        ' empty branch, so nothing is set.
        Base.SplitNameText(s1, s2, s, "="c)

        ' hier .. für ohne Joker .*,  // für ohne host                           ----> InsDat(Inhalt , : Feld-Bez , . Joker , ersetzen , Index vorne oder hinten , ggf 0 bis Index ) 
        If s1 = "" Then
        ElseIf s1 = "cmdGedLade" Then
            ToolTip1.SetToolTip(Me.cmdGedLade, s2)
        ElseIf s1 = "cmdEditGed" Then
            ToolTip1.SetToolTip(Me.cmdEditGed, s2)
        ElseIf s1 = "cmdEditTsv" Then
            ToolTip1.SetToolTip(Me.cmdEditTsv, s2)
        ElseIf s1 = "cmdNeu" Then
            ToolTip1.SetToolTip(Me.cmdNeu, s2)
        ElseIf s1 = "cmbMmsdDatei" Then
            ToolTip1.SetToolTip(Me.cmbMmsdDatei, s2)
        ElseIf s1 = "cmdMmsdSpeicher" Then
            ToolTip1.SetToolTip(Me.cmdMmsdSpeicher, s2)
        ElseIf s1 = "cmdMmsdLade" Then
            ToolTip1.SetToolTip(Me.cmdMmsdLade, s2)
        ElseIf s1 = "cmdStart" Then
            ToolTip1.SetToolTip(Me.cmdStart, s2)
        ElseIf s1 = "cmdEditLog" Then
            ToolTip1.SetToolTip(Me.cmdEditLog, s2)
        ElseIf s1 = "cmdClose" Then
            ToolTip1.SetToolTip(Me.cmdClose, s2)
        ElseIf s1 = "cmdInfo" Then
            ToolTip1.SetToolTip(Me.cmdInfo, s2)
        ElseIf s1 = "cmdLoeTag" Then
            ToolTip1.SetToolTip(Me.cmdLoeTag, s2)

        ElseIf s1 = "txtPlac" Then
            ToolTip1.SetToolTip(Me.txtPlac, s2)
        ElseIf s1 = "txtGov" Then
            ToolTip1.SetToolTip(Me.txtGov, s2)
        ElseIf s1 = "txtDate" Then
            ToolTip1.SetToolTip(Me.txtDate, s2)
        ElseIf s1 = "txtLinkOfb" Then
            ToolTip1.SetToolTip(Me.txtLinkOfb, s2)
        ElseIf s1 = "txtLinkUrl" Then
            ' This is the only tooltip whose text goes through Base.InsDat before it is assigned;
            ' it is called with "//xxx/" and three empty arguments.
            ToolTip1.SetToolTip(Me.txtLinkUrl, Base.InsDat(s2, "//xxx/", "", "", ""))
        ElseIf s1 = "txtOfbVerz" Then
            ToolTip1.SetToolTip(Me.txtOfbVerz, s2)

        ElseIf s1 = "nudListPers" Then
            ToolTip1.SetToolTip(Me.nudListPers, s2)

        ElseIf s1 = "chkLinkName" Then
            ToolTip1.SetToolTip(Me.chkLinkName, s2)
        ElseIf s1 = "chkLinkOrt" Then
            ToolTip1.SetToolTip(Me.chkLinkOrt, s2)
        ElseIf s1 = "chkLogMap" Then
            ToolTip1.SetToolTip(Me.chkLogMap, s2)
        ElseIf s1 = "chkLogOfb" Then
            ToolTip1.SetToolTip(Me.chkLogOfb, s2)

        ElseIf s1 = "grpShowLng" Then
            ToolTip1.SetToolTip(Me.grpShowLng, s2)
        ElseIf s1 = "cmdLinkTest" Then
            ToolTip1.SetToolTip(Me.cmdLinkTest, s2)
        ElseIf s1 = "chkBapm" Then
            ToolTip1.SetToolTip(Me.chkBapm, s2)
        ElseIf s1 = "chkAddResi" Then
            ToolTip1.SetToolTip(Me.chkAddResi, s2)
        ElseIf s1 = "chkSupP" Then
            ToolTip1.SetToolTip(Me.chkSupP, s2)
        ElseIf s1 = "chkNr2PlacOsm" Then
            ToolTip1.SetToolTip(Me.chkNr2PlacOsm, s2)

        Else
            ' Only keys with no matching branch get here. Outside the development environment they
            ' are dropped without any message, so a mistyped key just leaves that control without
            ' a tooltip.
            If boDevEnv Then
                MessageBox.Show("ToolTip-Wert / Value " & """" & s1 & """" & " nicht gefunden / not found", "Fehler in Sprachdatei / Error in Language File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

End Class
