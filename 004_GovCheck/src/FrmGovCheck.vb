Imports GovCheck.net.genealogy.gov
Imports System.IO
Imports System.IO.File
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmGovCheck
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even when disposing the component container
        ' throws.
        Try
            ' components stays Nothing when the designer created no components, so it is only
            ' disposed when it exists and only during an explicit Dispose, not from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#Region "Variable"
    ''' <summary>
    ''' As a Const this is fixed at compile time, and every branch on it is decided in the build.
    ''' </summary>
    Private Const TestLic As Boolean = True                                     ' für Lizenz Prüfung auf "FALSE" und Info Lizenz-Prog "TRUE" 
    Private Const xDat As String = "999999"                 ' Ersatz in Tsv-Datei wenn VerweisID leer 
    Private Const PgmVers As String = "2.0.0"
    ''' <summary>
    ''' Field initializers run before the constructor body, so the proxy and the base object exist
    ''' before InitializeComponent is called.
    ''' </summary>
    Private ReadOnly service As ComplexServicePortTypeService = New ComplexServicePortTypeService()
    Private ReadOnly Base As New OFB_Base.OFB_Base
    ''' <summary>
    ''' Application.ExecutablePath is the full path of the executable including its file name, not
    ''' just the folder.
    ''' </summary>
    Private sAppDir As String = Application.ExecutablePath  ' Program directory
    ''' <summary>
    ''' ApplicationData is the roaming per-user folder, so settings kept there differ for each
    ''' Windows user.
    ''' </summary>
    Private sUsrDir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Private ProjectLngDir As String = ""                    ' Language directory 
    Private ProjectAppDir As String = ""                    ' Forms Images directory 
    Private sBaseDir As String = "C:\"                      'OFB base directory 
    Private sPgmName As String = "GovCheck"                 ' Program & Ini name 
    Private sIniDir As String = ""                          ' Name Database-, OFB_Logging-, Config-Directory+File 
    Private sIniFile As String                              ' Config File 
    Private boIniUsrDir As Boolean                          ' config.ini im User (True) oder Prg. Verzeichnis (False)  
    Private sLngDir As String                               ' Language directory 
    Private sLicInfo As String = ""                         ' für Lizenz Info 
    Private sGedLng() As String = {"ged-de.lng"}
    ''' <summary>
    ''' Field initializers run in declaration order, so sPgmName has to be declared above this line;
    ''' the result is "\GovCheck.ini", and later changes to sPgmName do not alter it.
    ''' </summary>
    Private ReadOnly sIniFiNa As String = "\" & sPgmName & ".ini"                   ' Name ini Datei 
    Private sGedTxtEdit As String                           ' Lng-File für GovCheck
    Private sLogTxtEdit As String                           ' Lng-File für gemeinsames Log
    Private boUtf8 As Boolean                               ' Log & Export-Datei im UTF8-Format schreiben 
    Private sFiLog As String                                ' Log-Datei Aktuell  
    Private sFiLog1 As String                               ' Log-Datei Zuletzt 
    ''' <summary>
    ''' As a Byte this holds only 0 to 255.
    ''' </summary>
    Private bTyp As Byte                                    '0= xprüfung mit Behördeninfo
    Private sTsvFileO As String                             ' TSV-Datei alt    
    Private sTsvFileN As String                             ' TSV-Datei neu 
    Private sTsvFileN1 As String                            ' TSV-Datei neu für Anzeige 
    Private sHead As String
    Private iCntTsv As Integer                              ' Counter Anzahl Zeilen in der TSV-Datei  
    Private iCntTsvMax As Integer                           ' Max. Anzahl Zeilen in der TSV-Datei  
    Private boErr As Boolean                                ' Kein gültiger ARS-Key 
    Private iErr As Integer                                 ' Anzahl Fehlermeldungen > 0 
    ''' <summary>
    ''' A Byte holds at most 255 columns; with overflow checks on, assigning a larger count throws
    ''' OverflowException.
    ''' </summary>
    Private iDatTsv As Byte                                 ' Anzahl Datenspalten in der TSV-Datei 
    Private iDatTsvN As Byte                                ' Anzahl Datenspalten in der neuen TSV-Datei 
    ''' <summary>
    ''' New String(0, 0) {} is a 1 x 1 array with upper bounds 0, not an empty one, so it has one
    ''' blank cell before the first resize.
    ''' </summary>
    Private sDatTsv(,) As String = New String(0, 0) {}      ' Passende vorhandene TSV-Datensätze 
    Private iAnzTsv As Integer                              ' Anzahl Datensätze in TsvDat 
    Private iAktTsv As Integer                              ' Aktuelle Zeile in TsvDat = Offset 
    Private sTitTsvN As String                              ' Inhalt Datei-Titelzeile in der TSV-Datei m. "|" getrennt  
    Private ReadOnly aType As New ArrayList                        ' Array Liste mit gültigen "type-Eintragungen für Oth. Orte aus GOV" 
    ''' <summary>
    ''' Bounds (0, 1) give one row with two columns, index 0 and index 1.
    ''' </summary>
    Private sType(,) As String = New String(0, 1) {}        ' Array type von GOV  
    Private iAbgleich() As Integer                          ' Matching-Prüfung 
    Private sGovDat() As String                             ' Daten aus GOV 
    Private ReadOnly aGovId As New ArrayList()                     ' Array Liste GOV-ID der aktuellen Name/Ort/Position 
    Private ReadOnly aGovIdN As New ArrayList()                    ' Array Liste GOV-ID der aktuellen Name/Ort/Position 
    Private ReadOnly aGovName As New ArrayList()                   ' Array Liste der Namen für die GOV-ID#s 
    Private ReadOnly aGovMsg As New ArrayList()                    ' Array Liste der Nachrichten für die GOV-ID#s 
    ''' <summary>
    ''' ReDim Preserve can only grow the last dimension, so the field index 0 to 4 comes first and
    ''' each new entry is added on the second index.
    ''' </summary>
    Private sLstAus(4, 0) As String         '0=Info (true false #) 1=Ort  2=Lati  3=Long  4=GOV-Id zur Prüfung von Latitude Longitude und GOV-Id 
    ''' <summary>
    ''' Same layout as sLstAus, with the entry on the last index so Preserve can grow it; Decimal
    ''' keeps the decimal digits of the coordinates exact for calculation and sorting.
    ''' </summary>
    Private dLstAus(1, 0) As Decimal        '0=Lati  1=Long   für Berechnung und Sortierung, bei kommaDE nach kommaEN zur Berechnung 
    Private iAus As Integer                                 ' TSV-Zeilenzähler 
    Private iAnzTsvN As Integer                             ' Anzahl Zeilen in der Anzeigeliste 
    Private sHeadN As String                                ' Titelzeile Anzeigeliste 
    Private ReadOnly aOutN As New ArrayList()                      ' Anzeige-Array Liste 
    Private boManu As Boolean                               ' Ort manuell geändert 
    ''' <summary>
    ''' Shared means one value for all instances of the form, and Public lets other classes read and
    ''' set it.
    ''' </summary>
    Public Shared boSave2Log As Boolean
    Private boNoFound As Boolean                            ' GOV-ID found 
    Private ReadOnly aNoFound As New ArrayList()                   ' GOV-ID nicht gefunden 
    Private sOut(,) As String = New String(0, 0) {}         ' Ausgabe Array 
    Private iOut As Integer                                 ' Zeilen-Zähler Ausgabe    
    ''' <summary>
    ''' Spaces around the bars keep the separated position parts readable in the output.
    ''' </summary>
    Private ReadOnly sTz As String = " || "                 ' Ausgabetrennung für Position 
    ''' <summary>
    ''' A single Char used as a separator.
    ''' </summary>
    Private ReadOnly sSm As Char = "▶"c                     ' Trennzeichen 
    Private boKomma As Boolean                              ' Komma im Berechnungswert umgesetzt 
    Private oFiR As StreamReader                            ' Datei-Reader 
    Private oFiW As StreamWriter                            ' Datei-Writer 
    Private oFiLog As StreamWriter                          ' Logging 
    ''' <summary>
    ''' Bound 40 gives 41 entries, index 0 to 40.
    ''' </summary>
    Private lMs(40) As String                               ' Key-Label aus Txt-File 
    ''' <summary>
    ''' Bound 40 gives 41 entries, matching lMs.
    ''' </summary>
    Private lMb(40) As String                               ' Tip-Label aus Txt-File 
    ''' <summary>
    ''' Bound 11 gives 12 entries, index 0 to 11.
    ''' </summary>
    Private lMl(11) As String                               ' String-Label aus Txt-File 
    ''' <summary>
    ''' Three entries, index 0 to 2, in the order other, old and new.
    ''' </summary>
    Private lFd(2) As String                                ' Other Field-Name, Alt für Rename, Neu 
#End Region

    ''' <summary>
    ''' InitializeComponent has to run before any control field is used, because until then they are
    ''' all Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
