Imports System.IO
Imports System.Reflection
Imports AddIndiTags

' Helpers of the 001_AddIndiTags tests: start the default instance of FrmAddIndiTags on a fresh settings folder,
' write the small GEDCOM and TSV files (clicks and the file dialog: tests/Common/Dialogs.vb, Programs.vb).
Namespace Ait001

Public Module AitHelp

    Public Const sHdr As String = "1INDI" & vbTab & "NAME" & vbTab & "TAG" & vbTab & "Tag.Text" & vbTab & "Tag.DATE" & vbTab & "Tag.PLAC" & vbTab & "Tag.NOTE" & vbTab & "Tag.SOUR"

    ''' <summary>A small UTF-8 GEDCOM: two persons, one family.</summary>
    Public Function Ged(d As String) As String
        Dim s As String = d & "/fam.ged"
        File.WriteAllText(s, String.Join(vbLf, "0 HEAD", "1 SOUR X", "1 CHAR UTF-8", "0 @I1@ INDI", "1 NAME Hans /Meier/", "2 GIVN Hans",
                                         "1 BIRT", "2 DATE ABT 1850 TO ABT 1860", "0 @I2@ INDI", "1 NAME Anna /Müller/",
                                         "0 @F1@ FAM", "1 HUSB @I1@", "1 WIFE @I2@", "0 TRLR") & vbLf)
        Return s
    End Function

    ''' <summary>Writes a file whose lines are given (tab-separated tables), returns its path.</summary>
    Public Function Tsv(sFile As String, ParamArray sLines() As String) As String
        Return WriteLines(sFile, sLines)
    End Function

    ''' <summary>The settings line as WriteIniFile writes it (fields 1..11 after the header).</summary>
    Public Function IniLine(ParamArray sF() As String) As String
        Return "// ini-Datei von AddIndiTags, Version 3.0.0¤" & String.Join("¤", sF)
    End Function

    ''' <summary>The settings folder the program uses (XDG_CONFIG_HOME\GedcomSerPro).</summary>
    Public Function CfgDir(d As String) As String
        Return d & "/cfg/GedcomSerPro"
    End Function

    ''' <summary>Starts the default instance with d/cfg as ApplicationData, optionally with AddIndiTags.ini and MapSetting.ini there; Load runs.</summary>
    Public Function Start(d As String, Optional sIni As String = Nothing, Optional sSetting As String = Nothing) As FrmAddIndiTags
        Directory.CreateDirectory(CfgDir(d))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", d & "/cfg")
        If sIni IsNot Nothing Then File.WriteAllText(CfgDir(d) & "/AddIndiTags.ini", sIni & vbCrLf)
        If sSetting IsNot Nothing Then File.WriteAllText(CfgDir(d) & "/MapSetting.ini", sSetting & vbCrLf)
        Dim f As FrmAddIndiTags = AddIndiTags.My.MyProject.Forms.FrmAddIndiTags
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A private field of the form (e.g. the program folder sAppDir, the tool paths).</summary>
    Public Sub SetFld(f As FrmAddIndiTags, sName As String, v As Object)
        GetType(FrmAddIndiTags).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, v)
    End Sub

    ''' <summary>An executable stand-in that appends its arguments (with boSelf its own path first), one per line, to sRec.</summary>
    Public Function Recorder(sFile As String, sRec As String, Optional boSelf As Boolean = False) As String
        File.WriteAllText(sFile, "#!/bin/sh" & vbLf & "for a in " & If(boSelf, """$0"" ", "") & """$@""; do echo ""$a"" >> '" & sRec & "'; done" & vbLf)
        Process.Start("chmod", "+x '" & sFile & "'").WaitForExit()
        Return sFile
    End Function

    ''' <summary>Waits until a stand-in has written sRec (it runs as its own process) and returns its lines.</summary>
    Public Function Recorded(sRec As String) As String()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(sRec) OrElse sw.ElapsedMilliseconds > 10000
            Threading.Thread.Sleep(50)
        Loop
        Threading.Thread.Sleep(200)
        Dim s() As String = File.ReadAllLines(sRec)
        File.Delete(sRec)
        Return s
    End Function

    ''' <summary>The lines of a record "0 @id@ ..." of a written GEDCOM, up to the next level-0 line.</summary>
    Public Function Rec(sFile As String, sId As String) As String
        Dim l As New List(Of String)
        Dim bo As Boolean = False
        For Each s As String In File.ReadAllLines(sFile)
            If s.StartsWith("0 ") Then bo = s.StartsWith("0 " & sId)
            If bo Then l.Add(s)
        Next
        Return String.Join("|", l)
    End Function

End Module

End Namespace
