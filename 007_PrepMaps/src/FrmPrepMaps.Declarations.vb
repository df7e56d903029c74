' Holds the form-wide state of the PrepMaps window: program and user folder paths, the INI file
' name, year bounds, many ArrayList and array buffers, and the TSV header templates, all shared
' across the partial class. It also holds the constructor, which builds the controls through
' InitializeComponent, and Dispose, which releases the designer's component container. Field
' initializers run before the constructor body, so every field is set when InitializeComponent
' runs.
Partial Public Class FrmPrepMaps
    Inherits System.Windows.Forms.Form

    ReadOnly Base As New OFB_Base.OFB_Base
    ''' <summary>
    ''' Starts as the executable's full path, with the file name included.
    ''' </summary>
    Dim sAppDir As String = Application.ExecutablePath
    Dim sUsrDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Dim ProjectLngDir As String = ""
    Dim ProjectAppDir As String = ""
    Dim sBaseDir As String = "C:\"
    ReadOnly sPgmName As String = "PrepMaps"
    Dim sIniDir As String = ""
    Dim boLoad As Boolean = True   ' Programmladevorgang, LstRecNo ist da noch nicht bestimmt
    Dim sLicInfo As String = ""
    Dim sMapLng() As String = {"map-de.lng"}

    ''' <summary>
    ''' As four-character strings, these two values bound any four-digit year under ordinal string
    ''' comparison.
    ''' </summary>
    ReadOnly sDat0 As String = "0000"       ' Kleinstes Datum
    ReadOnly sDat9 As String = "9999"       ' Grösstes Datum
    ReadOnly thisYear As String = Year(Now).ToString()

    ''' <summary>
    ''' Built from sPgmName, which is declared above. Field initializers run in declaration order,
    ''' so this yields "\PrepMaps.ini", and its leading backslash lets it be appended directly to a
    ''' folder path.
    ''' </summary>
    ReadOnly sIniFiNa As String = "\" & sPgmName & ".ini"   ' INI-Datei-name

    Dim aBuff As New ArrayList
    Dim aInR As New ArrayList
    Dim aFaR As New ArrayList
    Dim a_Plac As New ArrayList
    ''' <summary>
    ''' A bound of 0 in the last dimension gives one slot per row, and only that last dimension can
    ''' be enlarged with ReDim Preserve.
    ''' </summary>
    Dim s_PlacDat(1, 0) As String
    Dim aInRso As New ArrayList
    Dim iIndi(1, 0) As Integer             ' Für jedes normalisierte Feld, zugeordnetes Ix zum Feldl
    Dim aPlac As New ArrayList
    Dim aGov As New ArrayList
    Dim aMap As New ArrayList
    Dim boFnd(0) As Boolean
    Dim aErrP As New ArrayList
    Dim aFndP As New ArrayList
    Dim aErrL As New ArrayList
    Dim aErrM As New ArrayList
    Dim aErrN As New ArrayList
    Dim aErrO As New ArrayList
    Dim aOfbPlac As New ArrayList
    Dim aOfbPlac1 As New ArrayList
    Dim aResiP As New ArrayList
    Dim aResiMG As New ArrayList
    Dim sDaI(33, 0) As String
    Dim iDaI(2, 0) As Integer              ' Anzahl Daten im Datensatz
    Dim boDaI(2, 0) As Boolean
    Dim sDaF(1, 0) As String
    ReadOnly bAnzDb As Byte = 5
    ''' <summary>
    ''' Sized by bAnzDb, so with bAnzDb = 5 the array holds six entries, indices 0 to 5.
    ''' </summary>
    Dim boDbTested(bAnzDb) As Object
    Dim sSelDate(1) As String
    Dim boDE(1) As Boolean
    Dim boVN(1) As Boolean
    Dim boOG(1) As Boolean
    Dim iFndI(0) As Integer
    Dim aPlacOut As New ArrayList
    Dim aMapIndi As New ArrayList   'Verzeichnis der Kartensymbole mit den Eigenschaften
    Dim aGovOut As New ArrayList
    Dim sOut(0, 0) As String

    Dim iNode(3) As Integer
    ''' <summary>
    ''' Indices 0 to 3 hold the north, south, east and west labels.
    ''' </summary>
    ReadOnly sQtr() As String = {"°North", "°South", "°East", "°West"}

    Dim sTitelTsv() As String = {"", ""}
    ''' <summary>
    ''' Splitting on "¤" gives four sections of nine semicolon-separated fields: header keys, German
    ''' captions, the header keys again, then English captions. The variants below replace BIRT and
    ''' DEAT with PLAC and an empty field.
    ''' </summary>
    ReadOnly sTitTsvStd As String = "Gruppe;Location;Latitude;Longitude;LinktoGOV;Surname;Persons;BIRT;DEAT¤Erdviertel - Breiten- und Längengrad;Ort;Latitude;Longitude;Link zum Geschichtlichen Ortsverzeichnis (GOV);Nachname, Datum;Personen, gefunden an diesem Ort;Geburten an diesem Ort;Sterbefälle an diesem Ort¤Gruppe;Location;Latitude;Longitude;LinktoGOV;Surname;Persons;BIRT;DEAT¤Earth quarter - Latitude and Longitude;Location;Latitude;Longitude;Link to the Historic Gazetteer;Surname, date;Persons found in this location;Births at this Place;Deaths at this Place"
    ''' <summary>
    ''' Same four-section layout; the trailing semicolon keeps nine fields in each section after
    ''' PLAC.
    ''' </summary>
    ReadOnly sTitTsvT1 As String = "Gruppe;Location;Latitude;Longitude;LinktoGOV;Surname;Persons;PLAC;¤Erdviertel - Breiten- und Längengrad;Ort;Latitude;Longitude;Link zum Geschichtlichen Ortsverzeichnis (GOV);Nachname, Datum;Personen, gefunden an diesem Ort;Ort im Online-Stammbaum;¤Gruppe;Location;Latitude;Longitude;LinktoGOV;Surname;Persons;PLAC;¤Earth quarter - Latitude and Longitude;Location;Latitude;Longitude;Link to the Historic Gazetteer;Surname, date;Persons found in this location;Place in online family tree;"
    ReadOnly sTitTsvT2 As String = "Gruppe;Location;Latitude;Longitude;LinktoGOV;Surname;Persons;PLAC;¤Erdviertel - Breiten- und Längengrad;Ort;Latitude;Longitude;Link zum Geschichtlichen Ortsverzeichnis (GOV);Nachname, Datum;Personen, gefunden an diesem Ort;Ort im OFB Personenbericht;¤Gruppe;Location;Latitude;Longitude;LinktoGOV;Surname;Persons;PLAC;¤Earth quarter - Latitude and Longitude;Location;Latitude;Longitude;Link to the Historic Gazetteer;Surname, date;Persons found in this location;Place in OFB Person Report;"

    Dim sLnkGov(1) As String
    Dim sLnkNam(2) As String
    Dim lMs(15) As String
    Dim lMb(40) As String
    Dim lMl(10) As String
    Dim lOu(10) As String
    Dim aSupAutor As New ArrayList

    Dim sRefNr2Plac As String = "_LfdNr2PlacName.tsv"
    Dim boNr2Plac As Boolean = False
    ''' <summary>
    ''' The first dimension, 0 to 1, matches the two titles in sNr2PlacTit.
    ''' </summary>
    Dim sNr2Plac(1, 0) As String
    Dim aNr2Plac As New ArrayList
    Dim sNr2PlacTit() As String = {"LocKey", "LocFile"}

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
