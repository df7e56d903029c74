Imports System.IO
Imports System.Globalization.CultureInfo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Const TestLic As Boolean = True
    Const xDat As String = "999999"

    'Begin of Commom Part

    Private sIniFile As String
    Private boIniUsrDir As Boolean

    Private sMmsdFileLoaded As String
    Private iAnzDefFiles As Integer

    Private boQuiet As Boolean
    Private boDevEnv As Boolean
    Private sLngDir As String

    'End of Commom Part


    Private sGedTxtEdit As String
    Private sLogTxtEdit As String


    Private boUtf8 As Boolean
    Private sFiLog As String

    Private cRtyp As Char
    Private sFrst As String
    Private xRef As String
    Private sGedFile As String
    Private sTsvFile As String
    Private sTxt As String
    Private iCntGed, iCntGedMax As Integer
    Private bPlacGrp As Byte
    Private bo_PlacMap As Boolean
    Private bo_PlacGov As Boolean
    Private iFnd As Integer
    Private iRecI, iRecF, iRecL, iRecP, iRecPD As Integer
    Private iErrD As Integer
    Private sSupP As String
    Private boSupP As Boolean
    Private boResiPlac As Boolean

    Private boGedErr As Boolean

    Const bsDaF As Integer = 1      ' Array Level 2 Anzahl Sub-Record Typen
    Const biDaI As Integer = 2      ' Felder für Arrays Level 3
    Const bboDaI As Integer = 2     ' Felder für Arrays Boolean Level 3

    Private boIndi, boPlac, boVorf, boOsm As Boolean
    Private boLinkName, boLinkOrt As Boolean

    Private boLng As Boolean

    Private boErr As Boolean

    Private bDbTyp As Byte          ' das gewählte DB
    Private sLink() As String
    Private sSelGrp As String
    Private iAnzSel As Integer          ' Anzahl an Sel. groups found

    Private sOrtOut As String           ' Die Ausgabezeile Ort
    Private sStbKenn As String
    Private sUrlTng As String           ' URL-Text Key
    Private iOut As Integer

    Private iPersList As Integer
    ''' <summary>
    ''' A Byte holds 0 to 255. With integer overflow checks on, counting past 255 throws
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Private iAnzFiles As Byte

    Private oFiR As StreamReader
    Private oFiW As StreamWriter
    Private oFiLog As StreamWriter

    ''' <summary>
    ''' The single As String applies to every name in the list, so all five are string arrays.
    ''' </summary>
    Private lFd() As String

    Private boSupAutor As Boolean       ' Flag for Buch-Kennzahlen

    Private sRefFiNaP As String

    '############ Definition of labels and variables for the created Maps-Files in Frontpage order
#Region "Maps-Deklaration to Eng/Ger"
    ''' <summary>
    ''' MskMax is a shared field, not a constant, so the two arrays below are sized once from its
    ''' starting value of 11. Assigning a new value later does not resize them.
    ''' </summary>
    Public Shared MskMax As Integer = 11
    ''' <summary>
    ''' An upper bound of 11 gives 12 slots, indexes 0 to 11. Being Shared, one copy serves every
    ''' instance of the form.
    ''' </summary>
    Public Shared MskOld(MskMax) As String
    Public Shared MskNew(MskMax) As String
#End Region


End Class
