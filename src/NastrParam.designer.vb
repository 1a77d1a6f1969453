<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NastrParam
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ShagSetki As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Popr_Y As System.Windows.Forms.TextBox
    Friend WithEvents Popr_X As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ScaleCoef As System.Windows.Forms.TextBox
    Friend WithEvents chbRisPlusik As System.Windows.Forms.CheckBox
    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ShagSetki = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Popr_Y = New System.Windows.Forms.TextBox
        Me.Popr_X = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ScaleCoef = New System.Windows.Forms.TextBox
        Me.chbRisPlusik = New System.Windows.Forms.CheckBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Button1 = New System.Windows.Forms.Button
        Me.TxtBoxPathUran = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BtnSaveConf = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnClose = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudOrbKursora = New System.Windows.Forms.NumericUpDown
        Me.nudTolshOb = New System.Windows.Forms.NumericUpDown
        Me.lblKarta1 = New System.Windows.Forms.Label
        Me.lblKarta2 = New System.Windows.Forms.Label
        Me.nudTolshUv = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnColor2K = New System.Windows.Forms.Button
        Me.pcbColor2K = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbTranz2Ks = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.nudOrbLinij = New System.Windows.Forms.NumericUpDown
        Me.chbPrivTolshLK = New System.Windows.Forms.CheckBox
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.nudVelichIzm2K = New System.Windows.Forms.NumericUpDown
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdbInterp2 = New System.Windows.Forms.RadioButton
        Me.rdbInterp1 = New System.Windows.Forms.RadioButton
        Me.chbProgrBystrPL = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudOrbCCG = New System.Windows.Forms.NumericUpDown
        Me.cmb4 = New System.Windows.Forms.ComboBox
        Me.cmb5 = New System.Windows.Forms.ComboBox
        Me.cmb7 = New System.Windows.Forms.ComboBox
        Me.cmb6 = New System.Windows.Forms.ComboBox
        Me.cmb11 = New System.Windows.Forms.ComboBox
        Me.cmb10 = New System.Windows.Forms.ComboBox
        Me.cmb9 = New System.Windows.Forms.ComboBox
        Me.cmb8 = New System.Windows.Forms.ComboBox
        Me.cmb3 = New System.Windows.Forms.ComboBox
        Me.cmb2 = New System.Windows.Forms.ComboBox
        Me.cmb1 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.glShir2geolat = New System.Windows.Forms.TextBox
        Me.glDolg2geolon = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbSystDomov = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.chbBWsimvP = New System.Windows.Forms.CheckBox
        Me.chbEkvatorDirek = New System.Windows.Forms.CheckBox
        CType(Me.ShagSetki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOrbKursora, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTolshOb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTolshUv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudOrbLinij, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVelichIzm2K, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudOrbCCG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShagSetki
        '
        Me.ShagSetki.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.ShagSetki.Location = New System.Drawing.Point(360, 368)
        Me.ShagSetki.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.ShagSetki.Name = "ShagSetki"
        Me.ShagSetki.Size = New System.Drawing.Size(48, 20)
        Me.ShagSetki.TabIndex = 0
        Me.ShagSetki.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ShagSetki.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ShagSetki.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 24)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Поправки X, Y="
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Popr_Y
        '
        Me.Popr_Y.Location = New System.Drawing.Point(120, 16)
        Me.Popr_Y.Name = "Popr_Y"
        Me.Popr_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Popr_Y.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.Popr_Y.Size = New System.Drawing.Size(32, 20)
        Me.Popr_Y.TabIndex = 19
        Me.Popr_Y.Text = "-42"
        '
        'Popr_X
        '
        Me.Popr_X.Location = New System.Drawing.Point(80, 16)
        Me.Popr_X.Name = "Popr_X"
        Me.Popr_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Popr_X.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.Popr_X.Size = New System.Drawing.Size(32, 20)
        Me.Popr_X.TabIndex = 18
        Me.Popr_X.Text = "-4"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(272, 368)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Шаг коорди- натной сетки"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(416, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Множитель масштаба="
        Me.Label2.Visible = False
        '
        'ScaleCoef
        '
        Me.ScaleCoef.Location = New System.Drawing.Point(488, 368)
        Me.ScaleCoef.Name = "ScaleCoef"
        Me.ScaleCoef.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ScaleCoef.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.ScaleCoef.Size = New System.Drawing.Size(32, 20)
        Me.ScaleCoef.TabIndex = 22
        Me.ScaleCoef.Text = "1,2"
        Me.ScaleCoef.Visible = False
        '
        'chbRisPlusik
        '
        Me.chbRisPlusik.Location = New System.Drawing.Point(158, 18)
        Me.chbRisPlusik.Name = "chbRisPlusik"
        Me.chbRisPlusik.Size = New System.Drawing.Size(114, 16)
        Me.chbRisPlusik.TabIndex = 24
        Me.chbRisPlusik.Text = "Рисовать плюсик"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(13, 88)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 20)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Путь к URANUS"
        '
        'TxtBoxPathUran
        '
        Me.TxtBoxPathUran.Location = New System.Drawing.Point(125, 88)
        Me.TxtBoxPathUran.Name = "TxtBoxPathUran"
        Me.TxtBoxPathUran.Size = New System.Drawing.Size(507, 20)
        Me.TxtBoxPathUran.TabIndex = 26
        Me.TxtBoxPathUran.Text = "C:\URANUS9.6"
        '
        'BtnSaveConf
        '
        Me.BtnSaveConf.Location = New System.Drawing.Point(752, 386)
        Me.BtnSaveConf.Name = "BtnSaveConf"
        Me.BtnSaveConf.Size = New System.Drawing.Size(72, 24)
        Me.BtnSaveConf.TabIndex = 27
        Me.BtnSaveConf.Text = "Сохранить"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(628, 32)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Для повышения точности: включите ""Рисовать плюсик"" и проверьте точно ли по центру " & _
            "появляется красный плюсик, если нет, то измените ""Поправки X, Y="", например: X=-4" & _
            ", Y=-50 или X, Y= -8 и -48 после чего нажмите ""Сохранить"""
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(672, 386)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(72, 24)
        Me.BtnClose.TabIndex = 29
        Me.BtnClose.Text = "Закрыть"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(288, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 32)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Орбис курсора"
        '
        'nudOrbKursora
        '
        Me.nudOrbKursora.DecimalPlaces = 2
        Me.nudOrbKursora.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbKursora.Location = New System.Drawing.Point(340, 16)
        Me.nudOrbKursora.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudOrbKursora.Name = "nudOrbKursora"
        Me.nudOrbKursora.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbKursora.TabIndex = 47
        Me.nudOrbKursora.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'nudTolshOb
        '
        Me.nudTolshOb.DecimalPlaces = 2
        Me.nudTolshOb.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTolshOb.Location = New System.Drawing.Point(82, 144)
        Me.nudTolshOb.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudTolshOb.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTolshOb.Name = "nudTolshOb"
        Me.nudTolshOb.Size = New System.Drawing.Size(48, 20)
        Me.nudTolshOb.TabIndex = 49
        Me.nudTolshOb.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'lblKarta1
        '
        Me.lblKarta1.Location = New System.Drawing.Point(18, 146)
        Me.lblKarta1.Name = "lblKarta1"
        Me.lblKarta1.Size = New System.Drawing.Size(62, 16)
        Me.lblKarta1.TabIndex = 50
        Me.lblKarta1.Text = "1-я карта -"
        '
        'lblKarta2
        '
        Me.lblKarta2.Location = New System.Drawing.Point(141, 146)
        Me.lblKarta2.Name = "lblKarta2"
        Me.lblKarta2.Size = New System.Drawing.Size(62, 16)
        Me.lblKarta2.TabIndex = 52
        Me.lblKarta2.Text = "2-я карта -"
        Me.lblKarta2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudTolshUv
        '
        Me.nudTolshUv.DecimalPlaces = 2
        Me.nudTolshUv.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudTolshUv.Location = New System.Drawing.Point(208, 144)
        Me.nudTolshUv.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudTolshUv.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.nudTolshUv.Name = "nudTolshUv"
        Me.nudTolshUv.Size = New System.Drawing.Size(48, 20)
        Me.nudTolshUv.TabIndex = 51
        Me.nudTolshUv.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(16, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(248, 16)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Толщина линий восхода-заката/кульминаций:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 117)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(254, 87)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(90, 300)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(254, 300)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "По клику правой кнопки мыши"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(656, 248)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 16)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "а"
        Me.Label9.Visible = False
        '
        'btnColor2K
        '
        Me.btnColor2K.Location = New System.Drawing.Point(13, 225)
        Me.btnColor2K.Name = "btnColor2K"
        Me.btnColor2K.Size = New System.Drawing.Size(107, 20)
        Me.btnColor2K.TabIndex = 56
        Me.btnColor2K.Text = "Цвет 2-й карты"
        '
        'pcbColor2K
        '
        Me.pcbColor2K.BackColor = System.Drawing.SystemColors.Control
        Me.pcbColor2K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcbColor2K.Location = New System.Drawing.Point(125, 225)
        Me.pcbColor2K.Name = "pcbColor2K"
        Me.pcbColor2K.Size = New System.Drawing.Size(24, 20)
        Me.pcbColor2K.TabIndex = 59
        Me.pcbColor2K.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(14, 344)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(146, 12)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Для 2-й карты транзитные "
        Me.Label10.Visible = False
        '
        'cmbTranz2Ks
        '
        Me.cmbTranz2Ks.Items.AddRange(New Object() {"SUN", "MON", "MER", "VEN", "MRS", "JUP", "SAT", "URN", "NEP", "PLT", "NDE"})
        Me.cmbTranz2Ks.Location = New System.Drawing.Point(125, 360)
        Me.cmbTranz2Ks.MaxDropDownItems = 11
        Me.cmbTranz2Ks.Name = "cmbTranz2Ks"
        Me.cmbTranz2Ks.Size = New System.Drawing.Size(51, 21)
        Me.cmbTranz2Ks.TabIndex = 61
        Me.cmbTranz2Ks.Text = "JUP"
        Me.cmbTranz2Ks.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(14, 360)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 16)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "планеты, начиная с"
        Me.Label11.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(153, 225)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 20)
        Me.Button2.TabIndex = 63
        Me.Button2.Text = "сброс цвета 2 к-ты "
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(418, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 32)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Орбис линий"
        '
        'nudOrbLinij
        '
        Me.nudOrbLinij.DecimalPlaces = 2
        Me.nudOrbLinij.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbLinij.Location = New System.Drawing.Point(463, 16)
        Me.nudOrbLinij.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudOrbLinij.Name = "nudOrbLinij"
        Me.nudOrbLinij.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbLinij.TabIndex = 64
        Me.nudOrbLinij.Value = New Decimal(New Integer() {80, 0, 0, 65536})
        '
        'chbPrivTolshLK
        '
        Me.chbPrivTolshLK.Checked = True
        Me.chbPrivTolshLK.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPrivTolshLK.Location = New System.Drawing.Point(21, 174)
        Me.chbPrivTolshLK.Name = "chbPrivTolshLK"
        Me.chbPrivTolshLK.Size = New System.Drawing.Size(208, 17)
        Me.chbPrivTolshLK.TabIndex = 66
        Me.chbPrivTolshLK.Text = "Привязка толщины линий карты"
        '
        'cmbPeriod
        '
        Me.cmbPeriod.Items.AddRange(New Object() {"минуты", "часы", "даты", "месяцы", "годы"})
        Me.cmbPeriod.Location = New System.Drawing.Point(385, 136)
        Me.cmbPeriod.MaxDropDownItems = 11
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(69, 21)
        Me.cmbPeriod.TabIndex = 67
        Me.cmbPeriod.Text = "даты"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(281, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 28)
        Me.Label6.TabIndex = 68
        Me.Label6.Text = "В дате/времени 2-й карты изменять -"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(457, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 16)
        Me.Label7.TabIndex = 69
        Me.Label7.Text = "на величину +/-"
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(273, 118)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 51)
        Me.GroupBox3.TabIndex = 71
        Me.GroupBox3.TabStop = False
        '
        'nudVelichIzm2K
        '
        Me.nudVelichIzm2K.Location = New System.Drawing.Point(545, 136)
        Me.nudVelichIzm2K.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudVelichIzm2K.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudVelichIzm2K.Name = "nudVelichIzm2K"
        Me.nudVelichIzm2K.Size = New System.Drawing.Size(40, 20)
        Me.nudVelichIzm2K.TabIndex = 72
        Me.nudVelichIzm2K.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdbInterp2)
        Me.GroupBox4.Controls.Add(Me.rdbInterp1)
        Me.GroupBox4.Location = New System.Drawing.Point(273, 176)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(320, 69)
        Me.GroupBox4.TabIndex = 73
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "По клику правой кнопки мыши выводить: "
        '
        'rdbInterp2
        '
        Me.rdbInterp2.Location = New System.Drawing.Point(40, 44)
        Me.rdbInterp2.Name = "rdbInterp2"
        Me.rdbInterp2.Size = New System.Drawing.Size(248, 16)
        Me.rdbInterp2.TabIndex = 1
        Me.rdbInterp2.Text = "интерпретацию карты переезда"
        '
        'rdbInterp1
        '
        Me.rdbInterp1.Checked = True
        Me.rdbInterp1.Location = New System.Drawing.Point(40, 22)
        Me.rdbInterp1.Name = "rdbInterp1"
        Me.rdbInterp1.Size = New System.Drawing.Size(248, 16)
        Me.rdbInterp1.TabIndex = 0
        Me.rdbInterp1.Text = "интерпретацию АКГ-линий "
        '
        'chbProgrBystrPL
        '
        Me.chbProgrBystrPL.Checked = True
        Me.chbProgrBystrPL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbProgrBystrPL.Location = New System.Drawing.Point(14, 384)
        Me.chbProgrBystrPL.Name = "chbProgrBystrPL"
        Me.chbProgrBystrPL.Size = New System.Drawing.Size(240, 16)
        Me.chbProgrBystrPL.TabIndex = 74
        Me.chbProgrBystrPL.Text = "Показывать прогрессии быстрых планет"
        Me.chbProgrBystrPL.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(541, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 32)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "Орбис ccg"
        '
        'nudOrbCCG
        '
        Me.nudOrbCCG.DecimalPlaces = 2
        Me.nudOrbCCG.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbCCG.Location = New System.Drawing.Point(584, 16)
        Me.nudOrbCCG.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudOrbCCG.Name = "nudOrbCCG"
        Me.nudOrbCCG.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbCCG.TabIndex = 75
        Me.nudOrbCCG.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'cmb4
        '
        Me.cmb4.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb4.Location = New System.Drawing.Point(272, 304)
        Me.cmb4.MaxDropDownItems = 11
        Me.cmb4.Name = "cmb4"
        Me.cmb4.Size = New System.Drawing.Size(56, 21)
        Me.cmb4.TabIndex = 77
        Me.cmb4.Text = "Прогр."
        '
        'cmb5
        '
        Me.cmb5.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb5.Location = New System.Drawing.Point(336, 304)
        Me.cmb5.MaxDropDownItems = 11
        Me.cmb5.Name = "cmb5"
        Me.cmb5.Size = New System.Drawing.Size(56, 21)
        Me.cmb5.TabIndex = 78
        Me.cmb5.Text = "Прогр."
        '
        'cmb7
        '
        Me.cmb7.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb7.Location = New System.Drawing.Point(464, 304)
        Me.cmb7.MaxDropDownItems = 11
        Me.cmb7.Name = "cmb7"
        Me.cmb7.Size = New System.Drawing.Size(56, 21)
        Me.cmb7.TabIndex = 80
        Me.cmb7.Text = "Транз."
        '
        'cmb6
        '
        Me.cmb6.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb6.Location = New System.Drawing.Point(400, 304)
        Me.cmb6.MaxDropDownItems = 11
        Me.cmb6.Name = "cmb6"
        Me.cmb6.Size = New System.Drawing.Size(56, 21)
        Me.cmb6.TabIndex = 79
        Me.cmb6.Text = "Транз."
        '
        'cmb11
        '
        Me.cmb11.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb11.Location = New System.Drawing.Point(720, 304)
        Me.cmb11.MaxDropDownItems = 11
        Me.cmb11.Name = "cmb11"
        Me.cmb11.Size = New System.Drawing.Size(56, 21)
        Me.cmb11.TabIndex = 84
        Me.cmb11.Text = "Транз."
        '
        'cmb10
        '
        Me.cmb10.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb10.Location = New System.Drawing.Point(656, 304)
        Me.cmb10.MaxDropDownItems = 11
        Me.cmb10.Name = "cmb10"
        Me.cmb10.Size = New System.Drawing.Size(56, 21)
        Me.cmb10.TabIndex = 83
        Me.cmb10.Text = "Транз."
        '
        'cmb9
        '
        Me.cmb9.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb9.Location = New System.Drawing.Point(592, 304)
        Me.cmb9.MaxDropDownItems = 11
        Me.cmb9.Name = "cmb9"
        Me.cmb9.Size = New System.Drawing.Size(56, 21)
        Me.cmb9.TabIndex = 82
        Me.cmb9.Text = "Транз."
        '
        'cmb8
        '
        Me.cmb8.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb8.Location = New System.Drawing.Point(528, 304)
        Me.cmb8.MaxDropDownItems = 11
        Me.cmb8.Name = "cmb8"
        Me.cmb8.Size = New System.Drawing.Size(56, 21)
        Me.cmb8.TabIndex = 81
        Me.cmb8.Text = "Транз."
        '
        'cmb3
        '
        Me.cmb3.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb3.Location = New System.Drawing.Point(208, 304)
        Me.cmb3.MaxDropDownItems = 11
        Me.cmb3.Name = "cmb3"
        Me.cmb3.Size = New System.Drawing.Size(56, 21)
        Me.cmb3.TabIndex = 86
        Me.cmb3.Text = "Прогр."
        '
        'cmb2
        '
        Me.cmb2.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb2.Location = New System.Drawing.Point(144, 304)
        Me.cmb2.MaxDropDownItems = 11
        Me.cmb2.Name = "cmb2"
        Me.cmb2.Size = New System.Drawing.Size(56, 21)
        Me.cmb2.TabIndex = 85
        Me.cmb2.Text = "Прогр."
        '
        'cmb1
        '
        Me.cmb1.Items.AddRange(New Object() {"Транз.", "Прогр.", "Дирек.", "Выкл."})
        Me.cmb1.Location = New System.Drawing.Point(80, 304)
        Me.cmb1.MaxDropDownItems = 11
        Me.cmb1.Name = "cmb1"
        Me.cmb1.Size = New System.Drawing.Size(56, 21)
        Me.cmb1.TabIndex = 87
        Me.cmb1.Text = "Прогр."
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(13, 307)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 17)
        Me.Label14.TabIndex = 88
        Me.Label14.Text = "2-я карта"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(88, 280)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 17)
        Me.Label15.TabIndex = 89
        Me.Label15.Text = "SUN"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(152, 280)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 17)
        Me.Label16.TabIndex = 90
        Me.Label16.Text = "MON"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(216, 280)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 17)
        Me.Label17.TabIndex = 91
        Me.Label17.Text = "MER"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(280, 280)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 17)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "VEN"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(536, 280)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 17)
        Me.Label19.TabIndex = 96
        Me.Label19.Text = "URN"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(472, 280)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 17)
        Me.Label20.TabIndex = 95
        Me.Label20.Text = "SAT"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(408, 280)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 17)
        Me.Label21.TabIndex = 94
        Me.Label21.Text = "JUP"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(344, 280)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 17)
        Me.Label22.TabIndex = 93
        Me.Label22.Text = "MRS"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.Location = New System.Drawing.Point(728, 280)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 17)
        Me.Label23.TabIndex = 99
        Me.Label23.Text = "NDE"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.Location = New System.Drawing.Point(664, 280)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 17)
        Me.Label24.TabIndex = 98
        Me.Label24.Text = "PLT"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.Location = New System.Drawing.Point(600, 280)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 17)
        Me.Label25.TabIndex = 97
        Me.Label25.Text = "NEP"
        '
        'glShir2geolat
        '
        Me.glShir2geolat.AcceptsReturn = True
        Me.glShir2geolat.BackColor = System.Drawing.SystemColors.Window
        Me.glShir2geolat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.glShir2geolat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.glShir2geolat.Location = New System.Drawing.Point(656, 136)
        Me.glShir2geolat.MaxLength = 0
        Me.glShir2geolat.Name = "glShir2geolat"
        Me.glShir2geolat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.glShir2geolat.Size = New System.Drawing.Size(48, 20)
        Me.glShir2geolat.TabIndex = 103
        Me.glShir2geolat.Text = "46.54"
        '
        'glDolg2geolon
        '
        Me.glDolg2geolon.AcceptsReturn = True
        Me.glDolg2geolon.BackColor = System.Drawing.SystemColors.Window
        Me.glDolg2geolon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.glDolg2geolon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.glDolg2geolon.Location = New System.Drawing.Point(768, 136)
        Me.glDolg2geolon.MaxLength = 0
        Me.glDolg2geolon.Name = "glDolg2geolon"
        Me.glDolg2geolon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.glDolg2geolon.Size = New System.Drawing.Size(48, 20)
        Me.glDolg2geolon.TabIndex = 102
        Me.glDolg2geolon.Text = "9.53"
        '
        'Label26
        '
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Location = New System.Drawing.Point(712, 138)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 17)
        Me.Label26.TabIndex = 101
        Me.Label26.Text = "Долгота="
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(606, 138)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(51, 17)
        Me.Label27.TabIndex = 100
        Me.Label27.Text = "Широта="
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(600, 118)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(224, 51)
        Me.GroupBox5.TabIndex = 104
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Координаты места 2:"
        '
        'cmbSystDomov
        '
        Me.cmbSystDomov.Items.AddRange(New Object() {"Плацидус", "Кох", "Порфирий", "Региомантанус", "Кампанус", "Равные от Asc", "Asc в середине I дома", "Целый знак (Whole sign)", "Меридианная", "Горизонтальная", "Топоцентрическая", "Алькабитус", "Моринус", "Круcинский"})
        Me.cmbSystDomov.Location = New System.Drawing.Point(696, 16)
        Me.cmbSystDomov.MaxDropDownItems = 15
        Me.cmbSystDomov.Name = "cmbSystDomov"
        Me.cmbSystDomov.Size = New System.Drawing.Size(128, 21)
        Me.cmbSystDomov.TabIndex = 105
        Me.cmbSystDomov.Text = "Плацидус"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(644, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 32)
        Me.Label28.TabIndex = 106
        Me.Label28.Text = "Система домов"
        '
        'chbBWsimvP
        '
        Me.chbBWsimvP.Location = New System.Drawing.Point(648, 43)
        Me.chbBWsimvP.Name = "chbBWsimvP"
        Me.chbBWsimvP.Size = New System.Drawing.Size(136, 17)
        Me.chbBWsimvP.TabIndex = 107
        Me.chbBWsimvP.Text = "Ч/б символы планет"
        '
        'chbEkvatorDirek
        '
        Me.chbEkvatorDirek.Location = New System.Drawing.Point(648, 61)
        Me.chbEkvatorDirek.Name = "chbEkvatorDirek"
        Me.chbEkvatorDirek.Size = New System.Drawing.Size(168, 17)
        Me.chbEkvatorDirek.TabIndex = 108
        Me.chbEkvatorDirek.Text = "Экваториальные дирекции"
        '
        'NastrParam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(834, 422)
        Me.Controls.Add(Me.chbEkvatorDirek)
        Me.Controls.Add(Me.chbBWsimvP)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.cmbSystDomov)
        Me.Controls.Add(Me.glShir2geolat)
        Me.Controls.Add(Me.glDolg2geolon)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmb1)
        Me.Controls.Add(Me.cmb3)
        Me.Controls.Add(Me.cmb2)
        Me.Controls.Add(Me.cmb11)
        Me.Controls.Add(Me.cmb10)
        Me.Controls.Add(Me.cmb9)
        Me.Controls.Add(Me.cmb8)
        Me.Controls.Add(Me.cmb7)
        Me.Controls.Add(Me.cmb6)
        Me.Controls.Add(Me.cmb5)
        Me.Controls.Add(Me.cmb4)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.nudOrbCCG)
        Me.Controls.Add(Me.chbProgrBystrPL)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.nudVelichIzm2K)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbPeriod)
        Me.Controls.Add(Me.chbPrivTolshLK)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.nudOrbLinij)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmbTranz2Ks)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.pcbColor2K)
        Me.Controls.Add(Me.btnColor2K)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblKarta2)
        Me.Controls.Add(Me.nudTolshUv)
        Me.Controls.Add(Me.lblKarta1)
        Me.Controls.Add(Me.nudTolshOb)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudOrbKursora)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BtnSaveConf)
        Me.Controls.Add(Me.TxtBoxPathUran)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chbRisPlusik)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ScaleCoef)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Popr_Y)
        Me.Controls.Add(Me.Popr_X)
        Me.Controls.Add(Me.ShagSetki)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "NastrParam"
        Me.Text = "Настройка параметров"
        CType(Me.ShagSetki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOrbKursora, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTolshOb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTolshUv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.nudOrbLinij, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVelichIzm2K, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.nudOrbCCG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TxtBoxPathUran As System.Windows.Forms.TextBox
    Friend WithEvents BtnSaveConf As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudOrbKursora As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTolshOb As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTolshUv As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnColor2K As System.Windows.Forms.Button
    Friend WithEvents pcbColor2K As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbTranz2Ks As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nudOrbLinij As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblKarta1 As System.Windows.Forms.Label
    Friend WithEvents lblKarta2 As System.Windows.Forms.Label
    Friend WithEvents chbPrivTolshLK As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents nudVelichIzm2K As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbInterp1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbInterp2 As System.Windows.Forms.RadioButton
    Friend WithEvents chbProgrBystrPL As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudOrbCCG As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmb4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb7 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb11 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb10 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb9 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb8 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb1 As System.Windows.Forms.ComboBox
    Public WithEvents chbEkvatorDirek As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents chbBWsimvP As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents glShir2geolat As System.Windows.Forms.TextBox
    Public WithEvents glDolg2geolon As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmbSystDomov As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
End Class
