' Declares the state of the GedShow main form: folder and file paths, language file names,
' counters, record ID lists, many string tables and color palettes, plus the constructor and the
' Dispose override. Most tables are two-dimensional string arrays whose last dimension starts with
' upper bound 0. Base, sTagTB and lMs are Shared, so every form instance uses the same copy.
Imports System.ComponentModel

Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Private sAppDir As String = Application.ExecutablePath
    Private sUsrDir As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
    Private ProjectLngDir As String = ""
    Private ProjectAppDir As String = ""
    Private sBaseDir As String = "C:\"
    Private ReadOnly sPgmName As String = "GedShow"
    Private sIniDir As String = ""
    Private sGedLng() As String = {"ged-de.lng"}
    Private ReadOnly sMapLng() As String = {"map-de.lng"}
    Private ReadOnly sDat0 As String = "0000.00.00"
    ''' <summary>
    ''' The leading backslash lets this be appended to a directory path that has no trailing
    ''' separator.
    ''' </summary>
    Private ReadOnly sIniFiNa As String = "\GedShow.ini"
    Private iCnt(8) As Integer
    ''' <summary>
    ''' VB array sizes are upper bounds, so sAllRecId(1, 0) has two rows and one column, and
    ''' sDatF(3, 0) has four rows.
    ''' </summary>
    Private sAllRecId(1, 0) As String
    Private aRecId As New ArrayList()
    Private aRecTyp As New ArrayList()
    Private bSorted(6) As Byte
    Private sDatI(2, 0) As String
    Private sDatF(3, 0) As String
    Private sDatN(2, 0) As String
    Private sDatS(2, 0) As String
    Private sDatO(2, 0) As String
    Private sDatL(2, 0) As String
    Private sDatR(2, 0) As String
    Private sIndiId(0) As String
    Private sFamId(0) As String
    Private sNoteId(0) As String
    Private sSourId(0) As String
    Private sLocId(0) As String
    Private sObjeId(0) As String
    Private sRepoId(0) As String
    Private aIdLstRec As New ArrayList()
    Private sIndiSS(2, 0) As String
    Private sFamSS(4, 0) As String
    Private sSourSS(2, 0) As String
    Private sNoteSS(2, 0) As String
    Private sLocSS(1, 0) As String
    Private sObjeSS(1, 0) As String
    Private sRepoSS(1, 0) As String
    ''' <summary>
    ''' A Byte, so iTrim can only hold 0 to 255.
    ''' </summary>
    Private iTrim As Byte = 100
    Private aBuff As New ArrayList()
    ''' <summary>
    ''' cColFO holds 13 colors and cColBO holds 7, so any index past those ends throws an
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private ReadOnly cColFO() As System.Drawing.Color = {System.Drawing.Color.Black, System.Drawing.Color.Brown, System.Drawing.Color.Blue, System.Drawing.Color.Black, System.Drawing.Color.DarkViolet, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.DeepSkyBlue, System.Drawing.Color.Magenta, System.Drawing.Color.DarkOrange, System.Drawing.Color.Olive, System.Drawing.Color.LimeGreen, System.Drawing.Color.Gray}
    Private ReadOnly cColBO() As System.Drawing.Color = {System.Drawing.Color.White, System.Drawing.Color.SeaShell, System.Drawing.Color.Honeydew, System.Drawing.Color.LavenderBlush, System.Drawing.Color.LightYellow, System.Drawing.Color.Azure, System.Drawing.Color.Beige}
    Private ReadOnly cColFiO() As System.Drawing.Color = {System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black}
    Private ReadOnly cColBiO() As System.Drawing.Color = {System.Drawing.Color.White, System.Drawing.Color.White, System.Drawing.Color.White, System.Drawing.Color.White}
    Private boAuto As Boolean = False

    Public Shared Base As New OFB_Base.OFB_Base
    Public Shared sTagTB(3, 3) As String
    ''' <summary>
    ''' lMs(65) has 66 slots, indexes 0 to 65.
    ''' </summary>
    Public Shared lMs(65) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
