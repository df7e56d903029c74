Imports System.IO

' Test data and helpers for 006_ModPlac: a small UTF-8 GEDCOM, the 7-column reference table, the settings files,
' the main form's default instance opened with its Load run (file dialog, stand-in tools, child runs: tests/Common/Programs.vb).
Public Class ModPlacHelp

    ''' <summary>Header of the reference table: [FormDataP] 2= of map-de.lng.</summary>
    Public Shared ReadOnly RefHead As String = String.Join(vbTab, {"PLAC_alt", "PLAC_neu", "_GOV", "LATI", "LONG", "Auslassen", "Spezielles"})

    Public Shared ReadOnly GedLines As String() = {
        "0 HEAD", "1 SOUR TEST", "1 CHAR UTF-8",
        "0 @I1@ INDI", "1 NAME Hans /Muster/", "1 BIRT", "2 DATE ABT 1800 TO ABT 1810", "2 PLAC Berlin",
        "3 _GOV OLDGOV", "3 MAP", "4 LATI N1.0", "4 LONG E1.0", "2 SOUR @S1@", "1 DEAT", "2 PLAC Hamburg",
        "0 @I2@ INDI", "1 NAME Anna /Beispiel/", "1 BAPM", "2 PLAC Muenchen", "1 DEAT", "2 PLAC Unbekannt", "1 BIRT",
        "0 @F1@ FAM", "1 MARR", "2 PLAC Köln", "1 HUSB @I1@", "1 WIFE @I2@",
        "0 TRLR"}

    Public Shared ReadOnly RefLines As String() = {
        RefHead,
        "Berlin" & vbTab & "Berlin, Brandenburg, Deutschland" & vbTab & "BERLINJO62PM" & vbTab & "N52.5" & vbTab & "E13.4" & vbTab & vbTab,
        "Hamburg" & vbTab & vbTab & vbTab & vbTab & vbTab & "nicht eindeutig" & vbTab,
        "Muenchen" & vbTab & "München, Bayern" & vbTab & vbTab & vbTab & vbTab & vbTab & "Tippfehler",
        "",
        "Potsdam" & vbTab & "Potsdam, Brandenburg" & vbTab & "POTSDAJO62" & vbTab & "N52.4" & vbTab & "E13.1" & vbTab & vbTab}

    ''' <summary>A data folder with tree.ged and plac.txt, and a config folder (XDG_CONFIG_HOME) whose GedMapPro\ModPlac.ini
    ''' names them with the given flags (Nothing: no ini).</summary>
    Public Shared Function MakeCase(ByRef sDir As String, ByRef sCfg As String, Optional sFlags As String = "11111¤11¤unbekannt") As String
        sDir = NewDir()
        sCfg = NewDir()
        Directory.CreateDirectory(Path.Combine(sCfg, "GedMapPro"))
        Dim sGed As String = WriteLines(Path.Combine(sDir, "tree.ged"), GedLines)
        WriteLines(Path.Combine(sDir, "plac.txt"), RefLines)
        If sFlags IsNot Nothing Then
            WriteLines(Path.Combine(sCfg, "GedMapPro", "ModPlac.ini"), {"// ini¤" & sGed & "¤" & Path.Combine(sDir, "plac.txt") & "¤" & sFlags})
        End If
        Return sGed
    End Function

    ''' <summary>Opens the main form as the program does: its default instance, shown, so that its Load runs
    ''' (settings from XDG_CONFIG_HOME = sCfg, which the form reads when it is created).</summary>
    Public Shared Function OpenForm(sCfg As String) As ModPlac.FrmModPlac
        Dim sOld As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sCfg)
        Dim f As ModPlac.FrmModPlac = ModPlac.My.MyProject.Forms.FrmModPlac
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sOld)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

End Class

''' <summary>Entry of the child process of the Close test (End there ends only the child).</summary>
Public NotInheritable Class ModPlacChild
    Public Shared Sub CloseRun()
        Dim f As ModPlac.FrmModPlac = ModPlac.My.MyProject.Forms.FrmModPlac
        f.Show()
        Application.DoEvents()
        f.chkCsv.Checked = True
        f.chkPlacSkip.Checked = False
        f.txtSupP.Text = "irgendwo;Unbekannt"
        f.cmdClose.PerformClick()
    End Sub
End Class
