' Holds the shared state and the designer controls of a Windows Forms window. The state covers
' program and settings paths, tag-search tables sized from one row-count field, file and result
' lists, a small line buffer and open reader and writer handles. When the form is built, the field
' initializers run first and then the constructor calls InitializeComponent to create the
' controls. Dispose releases the designer's component container and then hands off to the base
' form.
Imports System.IO
Imports OFB_Base

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmGedTagSearch
    Inherits System.Windows.Forms.Form

    ' ******************************************************************************************************
    ' * TestLic - Variabel zum Testen der Lizenzprüfung
    ' ******************************************************************************************************
    Const TestLic As Boolean = True
    Const xDat As String = "999999" '- GedPlus - Lizenz bis yymmdd
    '
#If DEBUG Then
    ''' <summary>
    ''' Both conditional branches assign the same value, so DEBUG and release builds report one
    ''' version string.
    ''' </summary>
    Const PgmVers As String = "2.3.2"
#Else
    Const PgmVers As String = "2.3.2"
#End If
    ''' <summary>
    ''' A new OFB_Base instance is created for each form during field initialization, before
    ''' InitializeComponent runs. ReadOnly fixes the reference only, not the object's internal
    ''' state.
    ''' </summary>
    Private ReadOnly Base As New OFB_Base.OFB_Base 'OFB-Base
    ''' <summary>
    ''' Application.ExecutablePath returns the full path of the running executable, including its
    ''' file name. It is read once, when the form is constructed.
    ''' </summary>
    Dim sAppDir As String = Application.ExecutablePath 'Pfad zum Programmverzeichnis
    ''' <summary>
    ''' Resolves to the current user's roaming application-data folder at the moment the form is
    ''' constructed.
    ''' </summary>
    Dim sUsrDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) 'Userverzeichnis - Anwendungsdaten
    Dim ProjectLngDir As String = "" 'Verzeichnis für Programmsprache
    Dim ProjectAppDir As String = "" 'Verzeichnis für Programmparameterdateien
    ''' <summary>
    ''' Starts at the root of drive C until other code assigns a different start folder.
    ''' </summary>
    Dim sBaseDir As String = "C:\" 'Default-Verzeichnis für Eingabedateien 
    Private ReadOnly sPgmName As String = "GedTagSearch" 'Programmname
    Dim sIniDir As String = "" 'Inidirectory
    Dim sIniFile As String
    Dim boIniUsrDir As Boolean
    '
    Dim sLngDir As String 'Verzeichnis für Programmsprache
    ''' <summary>
    ''' Holds a single language file name, at index 0 only.
    ''' </summary>
    Dim sGedLng() As String = {"ged-de.lng"}
    Dim sUgtsFile As String
    ''' <summary>
    ''' The leading backslash lets this name be appended directly to a directory path that has no
    ''' trailing separator. Appending it to a path that already ends in a backslash yields a doubled
    ''' separator.
    ''' </summary>
    Private ReadOnly sIniFiNa As String = "\GedTagSearch.ini"
    '
    Private Const iDaysSave As Int32 = 360 'Zeitspanne in Tagen, nach der eine Datei als aktuell gilt
    '
    Private sMaskOld As String
    Private sMaskNew As String
    Dim sTextTxtEdit As String
    Dim sLogTxtEdit As String
    Dim boUtf8 As Boolean
    Dim sFiLog As String 'Name Logdateien
    Dim boCheckGed As Boolean 'Logdatei erzeugen
    '
    Private sStartPath As String
    Private sSubPath() As String
    Private sFiNa() As String 'Array der unsortierten Dateinamen ohne Startpfad
    '
    Private iTagZei As Byte = 5
    ''' <summary>
    ''' iTagZei is 5 and VB array bounds are inclusive, so this table holds 6 x 4 x 2 = 48 strings,
    ''' and each per-row array below gets six slots (indices 0 to 5). Field initializers run top to
    ''' bottom, so iTagZei must stay declared above these arrays. Changing it at run time does not
    ''' resize any of them.
    ''' </summary>
    Private sTagSrchN(iTagZei, 3, 1) As String 'Suchmuster Std/Xmp
    Private bo1TagJo(iTagZei) As Boolean
    Private s1TagSkip(iTagZei) As String
    '
    Private sTagJo(iTagZei) As String
    Private sAnzJoSum(iTagZei) As String
    Private sTagJoSum(iTagZei) As String
    Private sTagKomb(iTagZei) As String
    Private iTagFnd(iTagZei) As Integer
    Private iTagFndT(iTagZei) As Integer
    '
    Private sTagType(iTagZei) As String 'Art des Tags
    Private sTagTypeOut(iTagZei) As String 'Art des Tags im Logfile
    '
    Private ReadOnly sRecCode As String = "IFSL"
    '
    Private boInd, boFam, boSou, boLoc, boFund As Boolean
    Private iBfnd As Integer
    '
    Private iSubPath, iFiNa As Integer 'Anzahl Pfade und Dateinamen
    Private sTxt As String
    ''' <summary>
    ''' These ArrayLists are created with the form, so they start empty rather than Nothing. Their
    ''' Count and Clear can be used before any search has filled them.
    ''' </summary>
    Private aFnd As New ArrayList
    Private a2SrchFile As New ArrayList 'Dateisuchfilter
    Private a2SrchDir As New ArrayList
    Private aFileSel As New ArrayList 'Array der selektierten Dateien (keine Check)
    Private aFileNoFnd As New ArrayList 'Array ohne gefundene Einträge
    Private iFileSel As Integer 'Anzahl selektierte Dateien
    '
    ' GedTagSearch
    Private sGsp() As String = {"_a", "_mer", "_num", "_red", "_sm", "_sor", "_ss", "_syn", "_tmp", "_u", "_val"}
    ''' <summary>
    ''' The three suffix lists hold 11, 11 and 8 entries. sSpec and sOthr both contain _mgf and
    ''' _rep.
    ''' </summary>
    Private sSpec() As String = {"_jf", "_dif", "_mgf", "_n2g", "_n2p", "_n2pz", "_pe2a", "_rep", "_r2g", "_shw", "_2t1"}
    Private sOthr() As String = {"_dir", "_c2g", "_mof", "_mgf", "_mnt", "_rep", "_lire", "_lino"}
    '
    Private sExclFile As String
    ''' <summary>
    ''' Begins with a backslash for the same reason as sIniFiNa, so it is joined to a folder path
    ''' without adding a separator.
    ''' </summary>
    Private ReadOnly sExclFiNa As String = "\ExclFileGts.txt"
    Private aExclFiles As New ArrayList
    Private boExclFiles As Boolean
    ''' <summary>
    ''' Four slots, indices 0 to 3.
    ''' </summary>
    Private sAus(3) As String 'Array zur Aufnahme der Auswahlbedingungen
    Private sBirt As String 'Tagnummer zur Aufnahme des geburtsdatums bei Ausgabe auf Liste
    '
    '
    Private boTagOut As Boolean 'TagOut-Datei erzeugen
    Private boTagJoOut As Boolean 'TagOut-Datei erzeugen
    '
    Private iBuff As Integer = 0
    Private iMaxBuf As Integer = 30
    ''' <summary>
    ''' Sized from iMaxBuf at construction: with iMaxBuf = 30 the buffer has 31 slots (indices 0 to
    ''' 30), and iBuff starts at 0. Assigning a new value to iMaxBuf later leaves this array at 31
    ''' slots.
    ''' </summary>
    Private sBuff(iMaxBuf) As String
    Private cRtyp As Char 'Menge unter Buffer eingelesen
    Private sFrst As String 'Buffer-Satz als "Erster Record"
    Private xRef As String 'Record-Xref aktueller Satz
    Private sGedFile As String
    Private sHead As String 'Head mit Pointert Datei
    Private iCntGed As Integer 'Datensatznummer
    Private iCntGedMax As Integer 'Datensatznummer
    Private bStdFocus As Byte 'Focus
    ''' <summary>
    ''' The reader, writer and log writer are fields, so an opened file stays reachable from every
    ''' method of the form. Each is Nothing until assigned.
    ''' </summary>
    Private oFiR As StreamReader
    Private oFiW As StreamWriter
    Private oFiLog As StreamWriter 'Logdatei
    ''' <summary>
    ''' 61 slots, indices 0 to 60.
    ''' </summary>
    Private lMs(60) As String 'lMeldung()

    ''' <summary>
    ''' VB runs the field initializers above before this body, so the paths, tables and lists
    ''' already exist when InitializeComponent creates and wires the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when releasing the component container throws.
        Try
            ' components stays Nothing when the designer created no container-managed components.
            ' It is released only on an explicit Dispose call (disposing True), never from
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning another control to a
    ''' field moves those handlers to the new instance. Every control field is Nothing until
    ''' InitializeComponent has run.
    ''' </summary>
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents cmdNeu As System.Windows.Forms.Button
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabBase As System.Windows.Forms.TabPage
    Friend WithEvents grpTags As System.Windows.Forms.GroupBox
    Friend WithEvents lblExplain1 As System.Windows.Forms.Label
    Friend WithEvents grpFolder As System.Windows.Forms.GroupBox
    Friend WithEvents txtStartFold As System.Windows.Forms.TextBox
    Friend WithEvents cmdStartFold As System.Windows.Forms.Button
    Friend WithEvents cmdEditLog As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssLabelB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents lblCopyR As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents fileLade As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdStartFold As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtFiNa As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents grpOption As System.Windows.Forms.GroupBox
    Friend WithEvents chkHeadChar As System.Windows.Forms.CheckBox
    Friend WithEvents tabList As System.Windows.Forms.TabPage
    Friend WithEvents cmdSrch As System.Windows.Forms.Button
    Friend WithEvents lstResult As System.Windows.Forms.ListBox
    Friend WithEvents lblStartFold As System.Windows.Forms.Label
    Friend WithEvents lblFina As System.Windows.Forms.Label
    Friend WithEvents pnlOpt1 As System.Windows.Forms.Panel
    Friend WithEvents rdbZeilNr As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAnz As System.Windows.Forms.RadioButton
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents chkSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents lblTags As System.Windows.Forms.Label
    ''' <summary>
    ''' The tag text boxes follow a txtTagRC pattern: row R runs from 1 to 6 and column C from 1 to
    ''' 4. Each row also has two combo boxes, cmbRecR1 and cmbRecR2, and a cmdLoeTagR button. Six
    ''' rows is the same count as the six slots of the per-row arrays above.
    ''' </summary>
    Friend WithEvents txtTag41 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag42 As System.Windows.Forms.TextBox
    Friend WithEvents cmdLoeTag As System.Windows.Forms.Button
    Friend WithEvents lblTag As System.Windows.Forms.Label
    Friend WithEvents lblTagT1 As System.Windows.Forms.Label
    Friend WithEvents txtTag12 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag11 As System.Windows.Forms.TextBox
    Friend WithEvents lblTagT2 As System.Windows.Forms.Label
    Friend WithEvents txtTag21 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag22 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag31 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag32 As System.Windows.Forms.TextBox
    Friend WithEvents lblSubFold1 As System.Windows.Forms.Label
    Friend WithEvents lblSubFold As System.Windows.Forms.Label
    Friend WithEvents txtSubFold As System.Windows.Forms.TextBox
    Friend WithEvents prbMain As System.Windows.Forms.ProgressBar
    Friend WithEvents chkHeadSour As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsso As System.Windows.Forms.CheckBox
    Friend WithEvents txtTag43 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag13 As System.Windows.Forms.TextBox
    Friend WithEvents lblTagT3 As System.Windows.Forms.Label
    Friend WithEvents txtTag23 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag33 As System.Windows.Forms.TextBox
    Friend WithEvents chkLinesInFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkGspFiles As System.Windows.Forms.CheckBox
    Friend WithEvents rdbNoOut As System.Windows.Forms.RadioButton
    Friend WithEvents chkSpecials As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents chkTagOut As System.Windows.Forms.CheckBox
    Friend WithEvents nudFunde As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFunde As System.Windows.Forms.Label
    Friend WithEvents chkOutJo1Tag As System.Windows.Forms.CheckBox
    Friend WithEvents tabDatei As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A CheckedListBox keeps a checked state for each item separately from its selection.
    ''' </summary>
    Friend WithEvents clbFile As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblCheck As System.Windows.Forms.Label
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents cmdHilfe As System.Windows.Forms.Button
    Friend WithEvents tabXmp As System.Windows.Forms.TabPage
    Friend WithEvents lblTagXmp26 As System.Windows.Forms.Label
    Friend WithEvents lblTagXmp24 As System.Windows.Forms.Label
    Friend WithEvents lblTagXmp23 As System.Windows.Forms.Label
    Friend WithEvents lblTagXmp22 As System.Windows.Forms.Label
    Friend WithEvents lblTagXmp21 As System.Windows.Forms.Label
    Friend WithEvents lblTagXmp1 As System.Windows.Forms.Label
    Friend WithEvents chkOther As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuppText As System.Windows.Forms.CheckBox
    Friend WithEvents lblTagXmp27 As System.Windows.Forms.Label
    Friend WithEvents lblTagXmp25 As System.Windows.Forms.Label
    Friend WithEvents grpGtsDatei As System.Windows.Forms.GroupBox
    Friend WithEvents txtGtsDatei As System.Windows.Forms.TextBox
    Friend WithEvents cmdGtsSpeicher As System.Windows.Forms.Button
    Friend WithEvents cmdGtsLade As System.Windows.Forms.Button
    ''' <summary>
    ''' The save dialog is declared next to the load and save buttons of the grpGtsDatei group.
    ''' </summary>
    Friend WithEvents fileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdSortColUp As System.Windows.Forms.Button
    Friend WithEvents cmbRec12 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec11 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec42 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec41 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec32 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec31 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec22 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec21 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdLoeTag4 As System.Windows.Forms.Button
    Friend WithEvents cmdLoeTag3 As System.Windows.Forms.Button
    Friend WithEvents cmdLoeTag2 As System.Windows.Forms.Button
    Friend WithEvents cmdLoeTag1 As System.Windows.Forms.Button
    Friend WithEvents lblTagXmp28 As System.Windows.Forms.Label
    ''' <summary>
    ''' Rows 5 and 6 repeat the two-combo-box pattern of rows 1 to 4.
    ''' </summary>
    Friend WithEvents cmbRec62 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec61 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec52 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRec51 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdLoeTag6 As System.Windows.Forms.Button
    Friend WithEvents cmdLoeTag5 As System.Windows.Forms.Button
    Friend WithEvents txtTag61 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag63 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag62 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag51 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag53 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag52 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtTag64 and txtTag54 complete the fourth column for rows 6 and 5; txtTag44, txtTag14,
    ''' txtTag24 and txtTag34 below fill it for rows 1 to 4.
    ''' </summary>
    Friend WithEvents txtTag64 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag54 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag44 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag14 As System.Windows.Forms.TextBox
    Friend WithEvents lblTagT4 As System.Windows.Forms.Label
    Friend WithEvents txtTag24 As System.Windows.Forms.TextBox
    Friend WithEvents txtTag34 As System.Windows.Forms.TextBox
    Friend WithEvents lblTagXmp29 As System.Windows.Forms.Label
    Friend WithEvents chkBirt As System.Windows.Forms.CheckBox
End Class
