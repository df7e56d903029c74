#Region " Imports "
Imports System.IO
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Timers.Timer
Imports System.Reflection
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGedShow
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkTimeDate As System.Windows.Forms.CheckBox
    Friend WithEvents cmdFile As System.Windows.Forms.Button
    Friend WithEvents tabColor As System.Windows.Forms.TabPage
    Friend WithEvents grpColBg As System.Windows.Forms.GroupBox
    Friend WithEvents grpTagCol As System.Windows.Forms.GroupBox
    Friend WithEvents chkTagColSW As System.Windows.Forms.CheckBox
    Friend WithEvents txtColTB3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelTagCol As System.Windows.Forms.Button
    Friend WithEvents txtColTB2 As System.Windows.Forms.TextBox
    Friend WithEvents txtColTB1 As System.Windows.Forms.TextBox
    Friend WithEvents lblTagCol As System.Windows.Forms.Label
    Friend WithEvents cmdColB1 As System.Windows.Forms.Button
    Friend WithEvents cmdColT1 As System.Windows.Forms.Button
    Friend WithEvents lblColB1 As System.Windows.Forms.Label
    Friend WithEvents lblColB2 As System.Windows.Forms.Label
    Friend WithEvents lblColT1 As System.Windows.Forms.Label
    Friend WithEvents lblColT2 As System.Windows.Forms.Label
    Friend WithEvents cmdColB3 As System.Windows.Forms.Button
    Friend WithEvents cmdColT3 As System.Windows.Forms.Button
    Friend WithEvents lblColB3 As System.Windows.Forms.Label
    Friend WithEvents cmdColB2 As System.Windows.Forms.Button
    Friend WithEvents lblColT3 As System.Windows.Forms.Label
    Friend WithEvents cmdColT2 As System.Windows.Forms.Button
    Friend WithEvents cmdHead As System.Windows.Forms.Button
    Friend WithEvents txtColTB4 As System.Windows.Forms.TextBox
    Friend WithEvents cmdColB4 As System.Windows.Forms.Button
    Friend WithEvents cmdColT4 As System.Windows.Forms.Button
    Friend WithEvents lblColB4 As System.Windows.Forms.Label
    Friend WithEvents lblColT4 As System.Windows.Forms.Label

#Region " Constants "
    ' ------------------------------------------------------------------------
    ' Diese Konstante gibt an, ob das Lizenzsystem eingebunden ist (True) oder
    ' nicht (False). Bei Freigabe in der CodeUser-Community oder bei Programmen,
    ' die keine Freischaltung benötigen, kann die Konstante auf False gesetzt werden.
    Private Const TestLic As Boolean = True
    ' Hier das Ende der bei der Freischaltung verwendeten Identifikationsnummer eingeben
    Private Const xDat As String = "999999"     'OFB-Allgemein für alle
    ' Konstante mit der Programmversion
    Private Const PgmVers As String = "2.0.1"
#End Region

#Region " Globale Variablen "
    Private sIniFile As String              ' Name der Inidatei
    Private boIniUsrDir As Boolean
    Private sLngDir As String
    Private sGedTxtEdit As String           ' Name eines (Editor)-Programms für die Anzeige von Gedcom-Dateien
    Private sLogTxtEdit As String           ' Name eines (Editor)-Programms für die Anzeige von Text-Dateien
    Private sGedVers As String              ' Gedcom-Version gem. Header
    ''' <summary>
    ''' A Boolean field starts as False until it is set.
    ''' </summary>
    Private boUtf8 As Boolean               ' Utf-8
#End Region

#Region " Globale Variablen GedCut "
    ''' <summary>
    ''' As a Const, this value is fixed at compile time and copied into every place that uses it.
    ''' Changing it means rebuilding.
    ''' </summary>
    Private Const bGo As Integer = 15       ' Anzahl der Zeichen je Zeile
    ''' <summary>
    ''' Integer fields start at 0, so a count that has not been set yet reads as an empty record
    ''' type.
    ''' </summary>
    Private iRecI As Integer
    Private iRecF As Integer
    Private iRecN As Integer
    Private iRecS As Integer
    Private iRecL As Integer
    Private iRecO As Integer
    Private iRecR As Integer
    Private iAnzAllRec As Integer
    Private sIdRef1() As String             ' alle Records die auf Standes-Amt oder Partner verweisen
    Private sIdRefx() As String             ' alle von sIdRef1 zeigen auf...
    ' a) alle Records die von denen auf Standesamt/Partner hinweisen
    ' b) alle Records die von denen auf  a)     hinweisen
    ' c) alle Records die ...
    Private iAnzIdRef1 As Integer
    ' Header bleibt gleich
    Private sHead As String
    Private boNamAdd As Boolean             ' muß die Namens-Dimension noch ausgegeben werden ?
    Private boTimeAdd As Boolean            ' soll die Statistik (Infos) ausgegeben werden ?
    Private boTimeDate As Boolean           ' soll Datum/Time angezeigt werden ?
    ''' <summary>
    ''' Public Shared means there is a single copy for the whole program. Every instance of this
    ''' form and any other class reading frmGedShow.cListed sees the same value. An unset Char is
    ''' Chr(0), not a space.
    ''' </summary>
    Public Shared cListed As Char           ' Art der Ausgabe der Personnen-Record ('L)istet, anders
    Public Shared cOutTyp As Char           ' Art der Ausgabe Gedcom-Record / 'K'urfassung, alle
    ' Konstanten, um die Namens-Record zu erkennen, durch das Einlesen werden sie auf 0 gesetzt,
    ' mit i/f beginnend werden sie für die Indi- bzw. Famil- Namen verwendet,
    ' bei den folgenden bleiben sie, z.B. bei s für Sour, eine Zahl, also keine Namens-Record!
    ' zu Beginn wird die Länge des Satzes im Gedcom-File korrigiert, denn
    ' ohne Namens-Record-Kenner ist er um 2 länger!
    Private iLenIndi0, iLenFam0, iLenSour0, iLenNote0, iLenLoc0, iLenObje0, iLenRepo0 As Integer
    Private sIdAct As String '        aktuelle Id eines Records / Record aus Id oder Liste, aber leider auch ií..
    ''' <summary>
    ''' These Integer arrays are Nothing until dimensioned. After ReDim, their elements start at 0.
    ''' </summary>
    Private iIndiId() As Integer            ' Bereich Indis
    Private iFamId() As Integer             ' Bereich Fams
    Private iNoteId() As Integer            ' Bereich Notes
    Private iSourId() As Integer            ' Bereich Sours
    Private iLocId() As Integer             ' Bereich Locs
    Private iObjeId() As Integer            ' Bereich Objes
    Private iRepoId() As Integer            ' Bereich Repos
    Private cRtyp As Char '       aktueller Record-Typ -> bestimmt die Auswahl
    Private sFrst As String '     der 'Erste' Person ------> PERSON- ID oder
    Private xRef As String '      die als Referenz (Gedcom-Vorlage)
    Private sGedFile As String '  Programmname + Version + ISO-Datum UTC + PersNr, um aus Original-Protokoll zu bestimmen
    Private iCntGed As Integer '  Gedcom-Zeilen zähler Gedcom-Zeilen
#End Region

#Region " Globale Variablen für Datumsfilterung "
    Private sMonG() As String '           Array mit den Gedcom-Monaten
    Private sDatVG() As String '          Array mit den Datumsvergleichsdaten
    ''' <summary>
    ''' These elements are Integer, not Byte, so the 0 to 255 limit of the Byte fields does not
    ''' apply here.
    ''' </summary>
    Private bMonG() As Integer '          Array mit den Monatszuordnungen
    Private bDatVG() As Integer '         Array mit den Typen der Datumsvergleichsdaten
    Private iDatV2And() As Integer ' '    Array with Start of next and check
    Private iDatV2To() As Integer ' '     Array with End of check
#End Region

#Region " globale Variablen für Suche und Index "
    ''' <summary>
    ''' These Shared color arrays are one set for the whole program and can be reached from other
    ''' classes. Replacing an array or changing an entry here changes it for every reader at once.
    ''' </summary>
    Public Shared cColF() As Color          ' Set Colors
    Public Shared cColB() As Color
    Public Shared cColFi() As Color
    Public Shared cColBi() As Color
    Private cColFtmp() As Color             ' Temporary Colors
    Private cColBtmp() As Color
    Private iFontSize As Integer            ' Font Size
    ''' <summary>
    ''' This is Shared like the color arrays, so switching it affects every place that reads
    ''' frmGedShow.boColor. It starts as False.
    ''' </summary>
    Public Shared boColor As Boolean        ' Colos on ?
    Private iWidthRec As Integer            ' Breite Record-ListBox lstRec
    Private iWidthUse As Integer            ' Port-Breite, bei der die Record-List rechts angehängt wird
    ' ---------------------------------------------------------------------
    Private oFiR As StreamReader            ' Lese-Handle
    ''' <summary>
    ''' As class fields these handles outlive any single method. The file stays open until Close or
    ''' Dispose is called, and text written through the StreamWriter is buffered, so it may not
    ''' reach the file before Flush or Close.
    ''' </summary>
    Private oFiW As StreamWriter            ' Output-Handle
    ' ---------------------------------------------------------------------
    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty, which is not the same as black.
    ''' </summary>
    Private mColor As Color
#End Region

End Class
