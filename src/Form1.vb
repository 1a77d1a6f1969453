' Declares the main window's controls, its Dispose logic, a block of program-wide settings and the
' entry point that starts the application. Main runs one Form1 on an STA thread, and the
' constructor builds the controls through InitializeComponent. Field initializers, including the
' helper-form instances, run after MyBase.New and before InitializeComponent. Shared fields act as
' global state that other classes read as Form1.name without an instance, while Dim fields belong
' to the single form object. INI access and font registration go through Win32 functions declared
' with Declare; Option Strict Off permits the fields below that have no As clause.
Option Strict Off
Imports System.Drawing.Text
Imports System.AppDomain
Imports System.Convert
Imports system.drawing.drawing2d

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Код, генерируемый конструктором форм Windows "
    ''' <summary>
    ''' Friend WithEvents fields let the designer code assign the controls and let Handles clauses
    ''' attach event handlers to them.
    ''' </summary>
    Friend WithEvents ChBPokazReg As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MashtRis As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChBGoroda As System.Windows.Forms.CheckBox
    Friend WithEvents CmBoxDatTUran As System.Windows.Forms.ComboBox
    Friend WithEvents chkEclipt As System.Windows.Forms.CheckBox
    Friend WithEvents RotateMenu As System.Windows.Forms.MenuItem
    Friend WithEvents btnHoroskop As System.Windows.Forms.Button
    Friend WithEvents btnIZ_Uranus As System.Windows.Forms.Button
    Friend WithEvents ChBKontrolN As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChBStolitcy As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEng As System.Windows.Forms.CheckBox
    Friend WithEvents ChBPokazStrany As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RotateRight As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnPeresech As System.Windows.Forms.Button
    Friend WithEvents FileMenu As System.Windows.Forms.MenuItem
    Friend WithEvents FileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProcessMenu As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessEmboss As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessSharpen As System.Windows.Forms.MenuItem
    Friend WithEvents Parametry As System.Windows.Forms.MenuItem
    Friend WithEvents RotateLeft As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPereezd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPoGorodam As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPereezdy As System.Windows.Forms.MenuItem
    Friend WithEvents BtnDraw As System.Windows.Forms.Button
    Friend WithEvents mnuAtlasPutejSolnZatm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZatmen As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCCG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuImageSave As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGL_CCG As System.Windows.Forms.MenuItem
    Friend WithEvents btnUvDT2 As System.Windows.Forms.Button
    Friend WithEvents ProcessSmooth As System.Windows.Forms.MenuItem
    Friend WithEvents btnUmDT2 As System.Windows.Forms.Button
    Friend WithEvents FlipV As System.Windows.Forms.MenuItem
    Friend WithEvents btnPoGorodam As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rdbToDat1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbToDat2 As System.Windows.Forms.RadioButton
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bthDataVr2 As System.Windows.Forms.Button
    Friend WithEvents MnuServis As System.Windows.Forms.MenuItem
    Friend WithEvents FlipH As System.Windows.Forms.MenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInstruct As System.Windows.Forms.MenuItem
    Friend WithEvents ViewNormal As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_StatusBar1 As System.Windows.Forms.Label
    Friend WithEvents ViewZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents ViewZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessDiffuse As System.Windows.Forms.MenuItem

    Public Sub New()
        MyBase.New()

        'Этот вызов обязателен для конструктора форм Windows.Forms.
        InitializeComponent()

    End Sub

    'Форма переопределяет метод Dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing = True), but the
        ' base class is told to clean up in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

#End Region

#Region "Объявление глобальных переменных"
    ''' <summary>
    ''' With no As clause this is an Object holding a String. It must be declared before
    ''' glNazvVersProgRus, because field initializers run in declaration order and the next line
    ''' concatenates it.
    ''' </summary>
    Dim glNumVersion = "v2.5"
    Dim glNazvVersProgRus = "АстроГеография " + glNumVersion

    Public Shared glPath_Uranus As String
    ''' <summary>
    ''' The constant's type is inferred as String from its literal.
    ''' </summary>
    Private Const NFKodPr = "kod_geo.cai"

    ''' <summary>
    ''' Built once, when the class is first used, from the folder of the running executable, so the
    ''' INI file is expected next to the program.
    ''' </summary>
    Public Shared sAstroGeoINIFile As String = Application.StartupPath & "\AstroGeo.ini"
    Public Shared glGT_Naselen As Integer = 1000000

    Public Shared glRus0_Eng1 As Short
    Public Shared gl_Reg As Short = 0
    Public Shared gl_RGN As Integer = 0
    Public Shared glTranz2Ks As Short = 5
    Public Shared glPrivTolshLK As Short = 1
    Public Shared glPeriodIzm2K As Short = 2
    Public Shared glVelichIzm2K As Short = 1
    Public Shared glIn1AKGL2Per As Short = 1
    Public Shared glProgrBystrPL As Boolean = True
    ''' <summary>
    ''' Declared As Object but holding a Boolean, so comparisons on it are late-bound under Option
    ''' Strict Off.
    ''' </summary>
    Public Shared glClickBtnHoros As Object = False
    Public Shared glSmeshenVkl As Object = False
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 55 elements, indexed 0 to 54.
    ''' </summary>
    Public Shared glPL2K(54) As Short
    Public Shared glTrebPereshet As Boolean = False
    Public Shared glStrProgr As String = "прог."
    Public Shared glStrDirek As String = "дир. "
    ''' <summary>
    ''' Twelve sign labels, each padded or abbreviated to exactly six characters so they line up in
    ''' fixed-width text.
    ''' </summary>
    Public Shared glNazvZnakovZodiakaRus() As String = {"Овен  ", "Телец ", "Близн.", "Рак   ", "Лев   ", "Дева  ", "Весы  ", "Скорп.", "Стрел.", "Козер.", "Водол.", "Рыбы  "}
    Public Shared glVelSmesh2Karty As Double = 0
    Public Shared glBWsimvPlanet As Short = 0
    Public Shared glEkvatorDirek As Short = 0
    Public Shared KoorShDol(2, 1) As Short
    Public Shared NaselG(1) As Long
    Public Shared NazvG(1, 1) As String
    Public Shared MaxKolCard As Short = 50
    ''' <summary>
    ''' With bound 50 each Card array has 51 slots, 0 to 50, so MaxKolCard equals the highest valid
    ''' index rather than the element count.
    ''' </summary>
    Public Shared CardName(50) As String
    Public Shared CardDatTGMT(50) As String
    Public Shared CardLatLon(50) As String

    ''' <summary>
    ''' In a multiple declaration the trailing As Double applies to all four names.
    ''' </summary>
    Public Shared glSunMC1Karty, glSunMC2Karty, glOLDSunMC2Karty, glRaznJD2i1Karty As Double
    Public Shared glShir_lat, glDolg_lon As Double
    Public Shared glShir2lat, glDolg2lon As Double
    Public Shared glShDolg2Str As String

    Dim glKoefXY As Double
    Dim glBegMX, glBegMY As Integer
    Dim bmap As System.Drawing.Bitmap

    ''' <summary>
    ''' These helper forms are created once per Form1 and reused, so their state persists between
    ''' openings for the life of the main form.
    ''' </summary>
    Dim NastrParam As New NastrParam
    Dim SwEphCalc As New SwEphCalc
    Dim FormAbout As New FormAbout
    Dim ShirPeres As New ShirPeres
    Dim PoGorodam As New PoGorodam
    Dim AtlSolnZatm As New AtlSolnZatm

    Public Shared glKolNP As Integer

    Dim glKolSO As Integer 'количество сферических объектов
    ''' <summary>
    ''' A 4-by-2 array, first index 0 to 3 and second index 0 to 1.
    ''' </summary>
    Dim gKoSO(3, 1) As Short 'массив координат сферич. объектов
    Dim gNazSO(1, 1) As String 'массив названий  сферических объектов

    Dim glSwEphHand As IntPtr

    ''' <summary>
    ''' ANSI INI reader: the caller must pass lpReturnedString already filled to at least nSize
    ''' characters, and the return value is the number of characters copied, which is used to cut
    ''' off the rest of the buffer.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Writes or replaces one key in a section of the INI file and returns nonzero on success.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Registers a font file for the current session and returns the number of fonts added, or zero
    ''' on failure.
    ''' </summary>
    Public Declare Function AddFontResource Lib "gdi32" Alias "AddFontResourceA" (ByVal FontName As String) As Integer

    Dim Gl_tempbmp As System.Drawing.Bitmap
    Public Shared glChk1Kar As Boolean
    Public Shared glChk2Kar As Boolean
#End Region
#Region "Описание точки входа в приложение Sub Main"
    ''' <summary>
    ''' STAThread is required for Windows Forms, whose common dialogs and clipboard rely on
    ''' single-threaded COM; Application.Run blocks until the form closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub
#End Region
End Class
