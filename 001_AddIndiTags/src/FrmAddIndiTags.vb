' Holds the window's controls and the form-wide state its code shares: paths and file names,
' flags, counters, open streams, lookup arrays and result lists. When the form is constructed, the
' field initializers run in declaration order before the constructor creates the controls through
' InitializeComponent. Dispose frees the component container and then always passes disposal on to
' the base form.
Option Explicit On
Imports System.IO
Imports OFB_Base
Imports OFB_Base.OFB_Base

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAddIndiTags
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are declared WithEvents, so handlers that name them in Handles clauses are attached
    ''' automatically. Assigning a different control to one of these fields moves those handlers
    ''' with it.
    ''' </summary>
    Friend WithEvents lblSupStN As System.Windows.Forms.Label
    Friend WithEvents txtSupStN As System.Windows.Forms.TextBox
    Friend WithEvents chkSupStN As System.Windows.Forms.CheckBox
    Friend WithEvents tabRef2 As System.Windows.Forms.TabPage
    Friend WithEvents txtMedienVerz As System.Windows.Forms.TextBox
    Friend WithEvents lblMedienVerz As System.Windows.Forms.Label
    Friend WithEvents cmdMedienVerz As System.Windows.Forms.Button
    Friend WithEvents cmdLoeMedVerz As System.Windows.Forms.Button
    Friend WithEvents grpObje As System.Windows.Forms.GroupBox
    Friend WithEvents txtRefObje As System.Windows.Forms.TextBox
    Friend WithEvents chkNoRefO As System.Windows.Forms.CheckBox
    Friend WithEvents chkErrRefObje As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLadeObje As System.Windows.Forms.Button
    Friend WithEvents cmdEditObje As System.Windows.Forms.Button
    Friend WithEvents chkIncompObje As System.Windows.Forms.CheckBox
    Friend WithEvents fbdMedienVerz As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkRefObje As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotFndObje As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoObje As System.Windows.Forms.CheckBox

    Private Const TestLic As Boolean = True
    Private Const xDat As String = "999999"
    Private Const PgmVers As String = "3.0.0"

    Private ReadOnly Base As New OFB_Base.OFB_Base

    ''' <summary>
    ''' Holds the executable's full path including its file name, not just its folder.
    ''' </summary>
    Dim sAppDir As String = Application.ExecutablePath
    ''' <summary>
    ''' This is the current user's roaming application data folder.
    ''' </summary>
    Dim sUsrDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Dim ProjectLngDir As String = ""
    Dim ProjectAppDir As String = ""
    Dim sBaseDir As String = "C:\"
    Private ReadOnly sPgmName As String = "AddIndiTags"

    Dim sLicInfo As String = ""
    Dim sIniDir As String = ""
    Dim sIniFile As String
    Dim boIniUsrDir As Boolean
    Dim sLngDir As String
    Dim sGedLng As String() = {"ged-de.lng"}
    Dim sGedTxtEdit As String
    Dim sLogTxtEdit As String
    Dim boQuiet As Boolean

    Dim sGedFiNaO As String
    Dim sGedFiNaN As String
    Dim sFiLog As String
    Dim sFiLogE As String
    Dim sFiCsv As String
    ''' <summary>
    ''' Evaluates to a backslash, the program name and ".ini", giving "\AddIndiTags.ini". Instance
    ''' fields are initialized in textual order, so this only works because sPgmName is declared
    ''' above it; moved earlier, it would become "\.ini".
    ''' </summary>
    ReadOnly sIniFiNa As String = "\" & sPgmName & ".ini"
    Dim boGedUtf8 As Boolean
    Dim sRefFiNaS As String
    Dim sRefFiNaStammN As String
    Dim sRefFiNaObje As String
    Dim iCntGedO As Integer
    Dim iCntGedN As Integer
    Dim iCntGedT As Integer

    Dim sWinMergePath As String
    Dim sDiffMergePath As String
    ''' <summary>
    ''' Starts as a one-element array, since VB gives upper bounds rather than lengths.
    ''' </summary>
    Dim sBuff As String() = New String(0) {}
    Dim sBuf As String
    Dim iBuff As Integer
    Dim sFrst As String
    Dim xRef As String
    Dim cRtyp As Char
    Dim boGedOk As Boolean
    Dim sTxt As String

    Dim boSupName As Boolean
    Dim boSupStName As Boolean
    Dim sSupName As String
    Dim sSupStName As String

    ''' <summary>
    ''' The bounds mean four rows (0 to 3) by one column.
    ''' </summary>
    Dim sRefS(3, 0) As String
    Dim aStdTag As New ArrayList
    Dim aStdTagZei As New ArrayList
    Dim aNameDif As New ArrayList
    Dim aStdTagErr As New ArrayList
    Dim aNoStdTag As New ArrayList
    Dim boErrS As Boolean
    Dim boNoRefS As Boolean
    Dim boRefUseS() As Boolean

    Dim boNoStdTag As Boolean
    Dim boStT As Boolean

    Dim sRefStNId As String()
    Dim sRefStN As String()
    Dim iRefStN As Int32()
    Dim boRefStN As Boolean()
    Dim iAnzStN As Integer
    Dim iMaxAnzStN As Integer
    Dim boStN As Boolean
    Dim boErrStN As Boolean
    Dim boUnuseStN As Boolean
    Dim boNotFndIndiStN As Boolean
    Dim boListAdd As Boolean

    Dim aErrStN As New ArrayList
    Dim aUnUsedStN As New ArrayList
    Dim aNotFndIndiStN As New ArrayList
    Dim aListAdd As New ArrayList

    Dim sStammN() As String
    Dim sStammNId() As String
    Dim iUseStammN() As Integer

    Dim aErrObje As New ArrayList
    Dim aIncompObje As New ArrayList
    Dim aNoObje As New ArrayList
    Dim aObje As New ArrayList
    Dim aObjeZei As New ArrayList
    Dim boErrObje As Boolean
    Dim boIncompObje As Boolean
    Dim boNoRefO As Boolean
    Dim boRefUseO() As Boolean
    Dim boNoObje As Boolean
    Dim boStO As Boolean
    Dim sMedPath As String
    Dim sRefO(0) As String
    Dim boCsv As Boolean
    Dim bOut As Byte

    ''' <summary>
    ''' iModO takes iModOAnz as its upper bound, so with 5 it gets six slots, indexes 0 to 5; iOth
    ''' likewise gets 13 slots from 12. Each count must stay declared before its array, or the array
    ''' would be sized from a count of zero.
    ''' </summary>
    Dim iModOAnz As Integer = 5
    Dim iModO(iModOAnz) As Integer
    Dim iOthAnz As Integer = 12
    Dim iOth(iOthAnz) As Integer

    Dim oFiR As StreamReader
    Dim oFiW As StreamWriter
    Dim oFiCsv As StreamWriter
    Dim oFiLog As StreamWriter
    ''' <summary>
    ''' These are upper bounds again, giving 11, 12 and 41 strings.
    ''' </summary>
    Dim lMs(10) As String
    Dim lMl(11) As String
    Dim lMb(40) As String

    ''' <summary>
    ''' All field initializers have already run when InitializeComponent is called, so every state
    ''' field holds its starting value before any control exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally keeps base disposal running even if freeing the component container throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True), never
            ' during finalization. It is skipped when it is Nothing because no components were
            ' added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
