Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic.Compatibility
Imports System.Diagnostics
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Примечание. Следующая процедура является обязательной для конструктора форм Windows Forms.
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.ViewNormal = New System.Windows.Forms.MenuItem
        Me.RotateLeft = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FlipV = New System.Windows.Forms.MenuItem
        Me.ProcessMenu = New System.Windows.Forms.MenuItem
        Me.ProcessEmboss = New System.Windows.Forms.MenuItem
        Me.ProcessSharpen = New System.Windows.Forms.MenuItem
        Me.ProcessSmooth = New System.Windows.Forms.MenuItem
        Me.ProcessDiffuse = New System.Windows.Forms.MenuItem
        Me.ViewZoomIn = New System.Windows.Forms.MenuItem
        Me.RotateRight = New System.Windows.Forms.MenuItem
        Me.ViewMenu = New System.Windows.Forms.MenuItem
        Me.ViewZoomOut = New System.Windows.Forms.MenuItem
        Me.MenuImageSave = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.RotateMenu = New System.Windows.Forms.MenuItem
        Me.FlipH = New System.Windows.Forms.MenuItem
        Me.FileMenu = New System.Windows.Forms.MenuItem
        Me.FileOpen = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MnuGL_CCG = New System.Windows.Forms.MenuItem
        Me.mnuPLACE2 = New System.Windows.Forms.MenuItem
        Me.MnuCCG = New System.Windows.Forms.MenuItem
        Me.mnuZatmen = New System.Windows.Forms.MenuItem
        Me.mnuAtlasPutejSolnZatm = New System.Windows.Forms.MenuItem
        Me.MnuPereezdy = New System.Windows.Forms.MenuItem
        Me.mnuPereezd = New System.Windows.Forms.MenuItem
        Me.mnuPoGorodam = New System.Windows.Forms.MenuItem
        Me.MnuServis = New System.Windows.Forms.MenuItem
        Me.Parametry = New System.Windows.Forms.MenuItem
        Me.MenuHelp = New System.Windows.Forms.MenuItem
        Me.MnuInstruct = New System.Windows.Forms.MenuItem
        Me.MnuAbout = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.BtnDraw = New System.Windows.Forms.Button
        Me.BtnSmeshen = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.MashtRis = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChBPokazStrany = New System.Windows.Forms.CheckBox
        Me.ChBStolitcy = New System.Windows.Forms.CheckBox
        Me.btnHoroskop = New System.Windows.Forms.Button
        Me.CheckBoxEng = New System.Windows.Forms.CheckBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.glShir_geolat = New System.Windows.Forms.TextBox
        Me.glDolg_geolon = New System.Windows.Forms.TextBox
        Me.chkEclipt = New System.Windows.Forms.CheckBox
        Me.ChBKontrolN = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChBPokazReg = New System.Windows.Forms.CheckBox
        Me.ChBGoroda = New System.Windows.Forms.CheckBox
        Me.CmBoxDatTUran = New System.Windows.Forms.ComboBox
        Me.btnIZ_Uranus = New System.Windows.Forms.Button
        Me.GorGTNasel = New System.Windows.Forms.NumericUpDown
        Me.btnPeresech = New System.Windows.Forms.Button
        Me.chk1Karta = New System.Windows.Forms.CheckBox
        Me.chk2Karta = New System.Windows.Forms.CheckBox
        Me.bthDataVr2 = New System.Windows.Forms.Button
        Me.txbDataVr2 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbToDat2 = New System.Windows.Forms.RadioButton
        Me.rdbToDat1 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.LBL_StatusBar1 = New System.Windows.Forms.Label
        Me.btnPoGorodam = New System.Windows.Forms.Button
        Me.btnUmDT2 = New System.Windows.Forms.Button
        Me.btnUvDT2 = New System.Windows.Forms.Button
        Me.cmbSistKoor = New System.Windows.Forms.ComboBox
        Me.Panel1.SuspendLayout()
        CType(Me.MashtRis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GorGTNasel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewNormal
        '
        Me.ViewNormal.Index = 0
        Me.ViewNormal.Text = "Обычный"
        '
        'RotateLeft
        '
        Me.RotateLeft.Index = 0
        Me.RotateLeft.Text = "Поворот влево"
        '
        'FlipV
        '
        Me.FlipV.Index = 3
        Me.FlipV.Text = "Отразить вертикально"
        '
        'ProcessMenu
        '
        Me.ProcessMenu.Index = 1
        Me.ProcessMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ProcessEmboss, Me.ProcessSharpen, Me.ProcessSmooth, Me.ProcessDiffuse})
        Me.ProcessMenu.Text = "Обработка изобр."
        Me.ProcessMenu.Visible = False
        '
        'ProcessEmboss
        '
        Me.ProcessEmboss.Index = 0
        Me.ProcessEmboss.Text = "Рельеф"
        '
        'ProcessSharpen
        '
        Me.ProcessSharpen.Index = 1
        Me.ProcessSharpen.Text = "Резкость"
        '
        'ProcessSmooth
        '
        Me.ProcessSmooth.Index = 2
        Me.ProcessSmooth.Text = "Сглаживание"
        '
        'ProcessDiffuse
        '
        Me.ProcessDiffuse.Index = 3
        Me.ProcessDiffuse.Text = "Диффузия"
        '
        'ViewZoomIn
        '
        Me.ViewZoomIn.Index = 1
        Me.ViewZoomIn.Text = "Увеличить"
        '
        'RotateRight
        '
        Me.RotateRight.Index = 1
        Me.RotateRight.Text = "Поворот вправо"
        '
        'ViewMenu
        '
        Me.ViewMenu.Index = 3
        Me.ViewMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ViewNormal, Me.ViewZoomIn, Me.ViewZoomOut})
        Me.ViewMenu.Text = "Вид"
        '
        'ViewZoomOut
        '
        Me.ViewZoomOut.Index = 2
        Me.ViewZoomOut.Text = "Уменьшить"
        '
        'MenuImageSave
        '
        Me.MenuImageSave.Index = 1
        Me.MenuImageSave.Text = "Сохранить как..."
        '
        'mnuExit
        '
        Me.mnuExit.Index = 3
        Me.mnuExit.Text = "Выход"
        '
        'RotateMenu
        '
        Me.RotateMenu.Index = 2
        Me.RotateMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.RotateLeft, Me.RotateRight, Me.FlipH, Me.FlipV})
        Me.RotateMenu.Text = "Вращение"
        Me.RotateMenu.Visible = False
        '
        'FlipH
        '
        Me.FlipH.Index = 2
        Me.FlipH.Text = "Отразить горизонтально"
        '
        'FileMenu
        '
        Me.FileMenu.Index = 0
        Me.FileMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileOpen, Me.MenuImageSave, Me.MenuItem4, Me.mnuExit})
        Me.FileMenu.Shortcut = System.Windows.Forms.Shortcut.None
        Me.FileMenu.Text = "Файл"
        '
        'FileOpen
        '
        Me.FileOpen.Index = 0
        Me.FileOpen.Text = "Открыть"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenu, Me.ProcessMenu, Me.RotateMenu, Me.ViewMenu, Me.MnuGL_CCG, Me.mnuZatmen, Me.MnuPereezdy, Me.MnuServis, Me.MenuHelp})
        '
        'MnuGL_CCG
        '
        Me.MnuGL_CCG.Index = 4
        Me.MnuGL_CCG.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPLACE2, Me.MnuCCG})
        Me.MnuGL_CCG.Text = "ЦиклоКартоГрафия"
        '
        'mnuPLACE2
        '
        Me.mnuPLACE2.Index = 0
        Me.mnuPLACE2.Text = "Место2:"
        '
        'MnuCCG
        '
        Me.MnuCCG.Index = 1
        Me.MnuCCG.Text = "CCG-отчет "
        '
        'mnuZatmen
        '
        Me.mnuZatmen.Index = 5
        Me.mnuZatmen.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAtlasPutejSolnZatm})
        Me.mnuZatmen.Text = "Затмения"
        '
        'mnuAtlasPutejSolnZatm
        '
        Me.mnuAtlasPutejSolnZatm.Index = 0
        Me.mnuAtlasPutejSolnZatm.Text = "Атлас путей солнечных затмений"
        '
        'MnuPereezdy
        '
        Me.MnuPereezdy.Index = 6
        Me.MnuPereezdy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPereezd, Me.mnuPoGorodam})
        Me.MnuPereezdy.Text = "Переезды"
        '
        'mnuPereezd
        '
        Me.mnuPereezd.Index = 0
        Me.mnuPereezd.Text = "Переезд"
        '
        'mnuPoGorodam
        '
        Me.mnuPoGorodam.Index = 1
        Me.mnuPoGorodam.Text = "По городам"
        '
        'MnuServis
        '
        Me.MnuServis.Index = 7
        Me.MnuServis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Parametry})
        Me.MnuServis.Text = "Сервис"
        '
        'Parametry
        '
        Me.Parametry.Index = 0
        Me.Parametry.Text = "Параметры"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 8
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuInstruct, Me.MnuAbout})
        Me.MenuHelp.Text = "Справка"
        '
        'MnuInstruct
        '
        Me.MnuInstruct.Index = 0
        Me.MnuInstruct.Text = "Инструкция"
        '
        'MnuAbout
        '
        Me.MnuAbout.Index = 1
        Me.MnuAbout.Text = "О программе"
        '
        'StatusBar1
        '
        Me.StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBar1.Location = New System.Drawing.Point(0, 549)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1000, 16)
        Me.StatusBar1.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.BtnDraw)
        Me.Panel1.Location = New System.Drawing.Point(0, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 494)
        Me.Panel1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(2048, 1024)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'BtnDraw
        '
        Me.BtnDraw.Location = New System.Drawing.Point(832, 16)
        Me.BtnDraw.Name = "BtnDraw"
        Me.BtnDraw.Size = New System.Drawing.Size(56, 24)
        Me.BtnDraw.TabIndex = 18
        Me.BtnDraw.Text = "Рисовать Овал"
        Me.BtnDraw.Visible = False
        '
        'BtnSmeshen
        '
        Me.BtnSmeshen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnSmeshen.Location = New System.Drawing.Point(324, 27)
        Me.BtnSmeshen.Name = "BtnSmeshen"
        Me.BtnSmeshen.Size = New System.Drawing.Size(66, 20)
        Me.BtnSmeshen.TabIndex = 9
        Me.BtnSmeshen.Text = "&Смещен.-"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Масштаб"
        '
        'MashtRis
        '
        Me.MashtRis.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.MashtRis.Location = New System.Drawing.Point(62, 3)
        Me.MashtRis.Maximum = New Decimal(New Integer() {820, 0, 0, 0})
        Me.MashtRis.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.MashtRis.Name = "MashtRis"
        Me.MashtRis.Size = New System.Drawing.Size(43, 20)
        Me.MashtRis.TabIndex = 12
        Me.MashtRis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MashtRis.Value = New Decimal(New Integer() {50000, 0, 0, 196608})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(112, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 17)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Широта="
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Location = New System.Drawing.Point(217, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Долгота="
        '
        'ChBPokazStrany
        '
        Me.ChBPokazStrany.Location = New System.Drawing.Point(479, 2)
        Me.ChBPokazStrany.Name = "ChBPokazStrany"
        Me.ChBPokazStrany.Size = New System.Drawing.Size(72, 16)
        Me.ChBPokazStrany.TabIndex = 19
        Me.ChBPokazStrany.Text = "&Страны"
        '
        'ChBStolitcy
        '
        Me.ChBStolitcy.Checked = True
        Me.ChBStolitcy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChBStolitcy.Location = New System.Drawing.Point(479, 18)
        Me.ChBStolitcy.Name = "ChBStolitcy"
        Me.ChBStolitcy.Size = New System.Drawing.Size(72, 16)
        Me.ChBStolitcy.TabIndex = 20
        Me.ChBStolitcy.Text = "C&толицы"
        '
        'btnHoroskop
        '
        Me.btnHoroskop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnHoroskop.Location = New System.Drawing.Point(324, 3)
        Me.btnHoroskop.Name = "btnHoroskop"
        Me.btnHoroskop.Size = New System.Drawing.Size(66, 20)
        Me.btnHoroskop.TabIndex = 22
        Me.btnHoroskop.Text = "&Гороскоп"
        '
        'CheckBoxEng
        '
        Me.CheckBoxEng.Location = New System.Drawing.Point(629, 7)
        Me.CheckBoxEng.Name = "CheckBoxEng"
        Me.CheckBoxEng.Size = New System.Drawing.Size(32, 16)
        Me.CheckBoxEng.TabIndex = 23
        Me.CheckBoxEng.Text = "&E"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(208, 3)
        Me.DateTimePicker1.MaxDate = New Date(3000, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(113, 20)
        Me.DateTimePicker1.TabIndex = 28
        Me.DateTimePicker1.Value = New Date(1946, 12, 20, 0, 0, 0, 0)
        '
        'glShir_geolat
        '
        Me.glShir_geolat.AcceptsReturn = True
        Me.glShir_geolat.BackColor = System.Drawing.SystemColors.Window
        Me.glShir_geolat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.glShir_geolat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.glShir_geolat.Location = New System.Drawing.Point(162, 27)
        Me.glShir_geolat.MaxLength = 0
        Me.glShir_geolat.Name = "glShir_geolat"
        Me.glShir_geolat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.glShir_geolat.Size = New System.Drawing.Size(48, 20)
        Me.glShir_geolat.TabIndex = 30
        Me.glShir_geolat.Text = "55.45"
        '
        'glDolg_geolon
        '
        Me.glDolg_geolon.AcceptsReturn = True
        Me.glDolg_geolon.BackColor = System.Drawing.SystemColors.Window
        Me.glDolg_geolon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.glDolg_geolon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.glDolg_geolon.Location = New System.Drawing.Point(272, 27)
        Me.glDolg_geolon.MaxLength = 0
        Me.glDolg_geolon.Name = "glDolg_geolon"
        Me.glDolg_geolon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.glDolg_geolon.Size = New System.Drawing.Size(48, 20)
        Me.glDolg_geolon.TabIndex = 29
        Me.glDolg_geolon.Text = "37.35"
        '
        'chkEclipt
        '
        Me.chkEclipt.Location = New System.Drawing.Point(112, 2)
        Me.chkEclipt.Name = "chkEclipt"
        Me.chkEclipt.Size = New System.Drawing.Size(82, 16)
        Me.chkEclipt.TabIndex = 31
        Me.chkEclipt.Text = "&Эклиптич."
        Me.chkEclipt.Visible = False
        '
        'ChBKontrolN
        '
        Me.ChBKontrolN.Checked = True
        Me.ChBKontrolN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChBKontrolN.Location = New System.Drawing.Point(552, 7)
        Me.ChBKontrolN.Name = "ChBKontrolN"
        Me.ChBKontrolN.Size = New System.Drawing.Size(76, 14)
        Me.ChBKontrolN.TabIndex = 32
        Me.ChBKontrolN.Text = "&Контроль"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(112, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Дата время GMT"
        '
        'ChBPokazReg
        '
        Me.ChBPokazReg.Location = New System.Drawing.Point(901, 32)
        Me.ChBPokazReg.Name = "ChBPokazReg"
        Me.ChBPokazReg.Size = New System.Drawing.Size(68, 16)
        Me.ChBPokazReg.TabIndex = 34
        Me.ChBPokazReg.Text = "Регионы"
        Me.ChBPokazReg.Visible = False
        '
        'ChBGoroda
        '
        Me.ChBGoroda.Checked = True
        Me.ChBGoroda.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChBGoroda.Location = New System.Drawing.Point(479, 34)
        Me.ChBGoroda.Name = "ChBGoroda"
        Me.ChBGoroda.Size = New System.Drawing.Size(66, 16)
        Me.ChBGoroda.TabIndex = 35
        Me.ChBGoroda.Text = "Г&орода"
        '
        'CmBoxDatTUran
        '
        Me.CmBoxDatTUran.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmBoxDatTUran.Location = New System.Drawing.Point(805, 26)
        Me.CmBoxDatTUran.MaxDropDownItems = 50
        Me.CmBoxDatTUran.Name = "CmBoxDatTUran"
        Me.CmBoxDatTUran.Size = New System.Drawing.Size(187, 21)
        Me.CmBoxDatTUran.TabIndex = 37
        '
        'btnIZ_Uranus
        '
        Me.btnIZ_Uranus.Location = New System.Drawing.Point(708, 26)
        Me.btnIZ_Uranus.Name = "btnIZ_Uranus"
        Me.btnIZ_Uranus.Size = New System.Drawing.Size(92, 20)
        Me.btnIZ_Uranus.TabIndex = 39
        Me.btnIZ_Uranus.Text = "&из URANUS'a"
        '
        'GorGTNasel
        '
        Me.GorGTNasel.Increment = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.GorGTNasel.Location = New System.Drawing.Point(551, 29)
        Me.GorGTNasel.Maximum = New Decimal(New Integer() {30000000, 0, 0, 0})
        Me.GorGTNasel.Minimum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.GorGTNasel.Name = "GorGTNasel"
        Me.GorGTNasel.Size = New System.Drawing.Size(72, 20)
        Me.GorGTNasel.TabIndex = 40
        Me.GorGTNasel.Value = New Decimal(New Integer() {1000000, 0, 0, 0})
        '
        'btnPeresech
        '
        Me.btnPeresech.Location = New System.Drawing.Point(714, 3)
        Me.btnPeresech.Name = "btnPeresech"
        Me.btnPeresech.Size = New System.Drawing.Size(85, 20)
        Me.btnPeresech.TabIndex = 41
        Me.btnPeresech.Text = "&Пересечения"
        '
        'chk1Karta
        '
        Me.chk1Karta.Checked = True
        Me.chk1Karta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk1Karta.Location = New System.Drawing.Point(400, 6)
        Me.chk1Karta.Name = "chk1Karta"
        Me.chk1Karta.Size = New System.Drawing.Size(74, 16)
        Me.chk1Karta.TabIndex = 43
        Me.chk1Karta.Text = "&1-я карта"
        '
        'chk2Karta
        '
        Me.chk2Karta.Location = New System.Drawing.Point(400, 29)
        Me.chk2Karta.Name = "chk2Karta"
        Me.chk2Karta.Size = New System.Drawing.Size(73, 16)
        Me.chk2Karta.TabIndex = 44
        Me.chk2Karta.Text = "&2-я карта"
        '
        'bthDataVr2
        '
        Me.bthDataVr2.Location = New System.Drawing.Point(805, 3)
        Me.bthDataVr2.Name = "bthDataVr2"
        Me.bthDataVr2.Size = New System.Drawing.Size(67, 20)
        Me.bthDataVr2.TabIndex = 45
        Me.bthDataVr2.Text = "&Дата/вр.2"
        '
        'txbDataVr2
        '
        Me.txbDataVr2.AcceptsReturn = True
        Me.txbDataVr2.BackColor = System.Drawing.SystemColors.Window
        Me.txbDataVr2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txbDataVr2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txbDataVr2.Location = New System.Drawing.Point(874, 4)
        Me.txbDataVr2.MaxLength = 0
        Me.txbDataVr2.Name = "txbDataVr2"
        Me.txbDataVr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txbDataVr2.Size = New System.Drawing.Size(94, 20)
        Me.txbDataVr2.TabIndex = 47
        Me.txbDataVr2.Text = "02.06.2009 23:50"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbToDat2)
        Me.GroupBox1.Controls.Add(Me.rdbToDat1)
        Me.GroupBox1.Location = New System.Drawing.Point(661, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(49, 41)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.TabStop = False
        '
        'rdbToDat2
        '
        Me.rdbToDat2.Location = New System.Drawing.Point(7, 25)
        Me.rdbToDat2.Name = "rdbToDat2"
        Me.rdbToDat2.Size = New System.Drawing.Size(40, 13)
        Me.rdbToDat2.TabIndex = 37
        Me.rdbToDat2.Text = "В 2"
        '
        'rdbToDat1
        '
        Me.rdbToDat1.Checked = True
        Me.rdbToDat1.Location = New System.Drawing.Point(7, 9)
        Me.rdbToDat1.Name = "rdbToDat1"
        Me.rdbToDat1.Size = New System.Drawing.Size(40, 13)
        Me.rdbToDat1.TabIndex = 36
        Me.rdbToDat1.TabStop = True
        Me.rdbToDat1.Text = "В 1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(646, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 15)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "n"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(646, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 15)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "g"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(537, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 14)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = ">"
        '
        'LBL_StatusBar1
        '
        Me.LBL_StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_StatusBar1.Location = New System.Drawing.Point(2, 549)
        Me.LBL_StatusBar1.Name = "LBL_StatusBar1"
        Me.LBL_StatusBar1.Size = New System.Drawing.Size(982, 15)
        Me.LBL_StatusBar1.TabIndex = 52
        '
        'btnPoGorodam
        '
        Me.btnPoGorodam.Location = New System.Drawing.Point(584, -8)
        Me.btnPoGorodam.Name = "btnPoGorodam"
        Me.btnPoGorodam.Size = New System.Drawing.Size(96, 20)
        Me.btnPoGorodam.TabIndex = 53
        Me.btnPoGorodam.Text = "По городам"
        Me.btnPoGorodam.Visible = False
        '
        'btnUmDT2
        '
        Me.btnUmDT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUmDT2.Location = New System.Drawing.Point(969, 4)
        Me.btnUmDT2.Name = "btnUmDT2"
        Me.btnUmDT2.Size = New System.Drawing.Size(14, 19)
        Me.btnUmDT2.TabIndex = 54
        Me.btnUmDT2.Text = "<&4"
        Me.btnUmDT2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnUvDT2
        '
        Me.btnUvDT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUvDT2.Location = New System.Drawing.Point(983, 4)
        Me.btnUvDT2.Name = "btnUvDT2"
        Me.btnUvDT2.Size = New System.Drawing.Size(14, 19)
        Me.btnUvDT2.TabIndex = 55
        Me.btnUvDT2.Text = ">&6"
        Me.btnUvDT2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmbSistKoor
        '
        Me.cmbSistKoor.Items.AddRange(New Object() {"Экваториал.", "Эклиптич.", "Геодетич."})
        Me.cmbSistKoor.Location = New System.Drawing.Point(7, 26)
        Me.cmbSistKoor.Name = "cmbSistKoor"
        Me.cmbSistKoor.Size = New System.Drawing.Size(98, 21)
        Me.cmbSistKoor.TabIndex = 56
        Me.cmbSistKoor.Text = "Экваториал."
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 565)
        Me.Controls.Add(Me.cmbSistKoor)
        Me.Controls.Add(Me.btnUvDT2)
        Me.Controls.Add(Me.btnUmDT2)
        Me.Controls.Add(Me.btnPoGorodam)
        Me.Controls.Add(Me.LBL_StatusBar1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnIZ_Uranus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txbDataVr2)
        Me.Controls.Add(Me.chk1Karta)
        Me.Controls.Add(Me.ChBKontrolN)
        Me.Controls.Add(Me.glShir_geolat)
        Me.Controls.Add(Me.glDolg_geolon)
        Me.Controls.Add(Me.ChBStolitcy)
        Me.Controls.Add(Me.ChBGoroda)
        Me.Controls.Add(Me.bthDataVr2)
        Me.Controls.Add(Me.chk2Karta)
        Me.Controls.Add(Me.btnPeresech)
        Me.Controls.Add(Me.GorGTNasel)
        Me.Controls.Add(Me.CmBoxDatTUran)
        Me.Controls.Add(Me.ChBPokazReg)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.CheckBoxEng)
        Me.Controls.Add(Me.btnHoroskop)
        Me.Controls.Add(Me.ChBPokazStrany)
        Me.Controls.Add(Me.MashtRis)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BtnSmeshen)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkEclipt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "АстроГеография"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.MashtRis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GorGTNasel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
