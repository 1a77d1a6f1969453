Partial Class AtlSolnZatm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AtlSolnZatm))
        Me.ViewNormal = New System.Windows.Forms.MenuItem()
        Me.RotateLeft = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FlipV = New System.Windows.Forms.MenuItem()
        Me.ProcessMenu = New System.Windows.Forms.MenuItem()
        Me.ProcessEmboss = New System.Windows.Forms.MenuItem()
        Me.ProcessSharpen = New System.Windows.Forms.MenuItem()
        Me.ProcessSmooth = New System.Windows.Forms.MenuItem()
        Me.ProcessDiffuse = New System.Windows.Forms.MenuItem()
        Me.ViewZoomIn = New System.Windows.Forms.MenuItem()
        Me.RotateRight = New System.Windows.Forms.MenuItem()
        Me.ViewMenu = New System.Windows.Forms.MenuItem()
        Me.ViewZoomOut = New System.Windows.Forms.MenuItem()
        Me.MenuImageSave = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.RotateMenu = New System.Windows.Forms.MenuItem()
        Me.FlipH = New System.Windows.Forms.MenuItem()
        Me.FileMenu = New System.Windows.Forms.MenuItem()
        Me.FileOpen = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MnuServis = New System.Windows.Forms.MenuItem()
        Me.Parametry = New System.Windows.Forms.MenuItem()
        Me.MenuHelp = New System.Windows.Forms.MenuItem()
        Me.MnuInstruct = New System.Windows.Forms.MenuItem()
        Me.MnuAbout = New System.Windows.Forms.MenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BtnDraw = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MashtRis = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.glShir_geolat = New System.Windows.Forms.TextBox()
        Me.glDolg_geolon = New System.Windows.Forms.TextBox()
        Me.LBL_StatusBar1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.MashtRis, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.MenuImageSave.Visible = False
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
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenu, Me.ProcessMenu, Me.RotateMenu, Me.ViewMenu, Me.MnuServis, Me.MenuHelp})
        '
        'MnuServis
        '
        Me.MnuServis.Index = 4
        Me.MnuServis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Parametry})
        Me.MnuServis.Text = "Сервис"
        Me.MnuServis.Visible = False
        '
        'Parametry
        '
        Me.Parametry.Index = 0
        Me.Parametry.Text = "Параметры"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 5
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuInstruct, Me.MnuAbout})
        Me.MenuHelp.Text = "Справка"
        Me.MenuHelp.Visible = False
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
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.BtnDraw)
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 551)
        Me.Panel1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1942, 1465)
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
        Me.Label3.Location = New System.Drawing.Point(112, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 17)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Широта="
        Me.Label3.Visible = False
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Location = New System.Drawing.Point(217, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Долгота="
        Me.Label5.Visible = False
        '
        'glShir_geolat
        '
        Me.glShir_geolat.AcceptsReturn = True
        Me.glShir_geolat.BackColor = System.Drawing.SystemColors.Window
        Me.glShir_geolat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.glShir_geolat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.glShir_geolat.Location = New System.Drawing.Point(162, 3)
        Me.glShir_geolat.MaxLength = 0
        Me.glShir_geolat.Name = "glShir_geolat"
        Me.glShir_geolat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.glShir_geolat.Size = New System.Drawing.Size(48, 20)
        Me.glShir_geolat.TabIndex = 30
        Me.glShir_geolat.Text = "55.45"
        Me.glShir_geolat.Visible = False
        '
        'glDolg_geolon
        '
        Me.glDolg_geolon.AcceptsReturn = True
        Me.glDolg_geolon.BackColor = System.Drawing.SystemColors.Window
        Me.glDolg_geolon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.glDolg_geolon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.glDolg_geolon.Location = New System.Drawing.Point(272, 3)
        Me.glDolg_geolon.MaxLength = 0
        Me.glDolg_geolon.Name = "glDolg_geolon"
        Me.glDolg_geolon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.glDolg_geolon.Size = New System.Drawing.Size(48, 20)
        Me.glDolg_geolon.TabIndex = 29
        Me.glDolg_geolon.Text = "37.35"
        Me.glDolg_geolon.Visible = False
        '
        'LBL_StatusBar1
        '
        Me.LBL_StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_StatusBar1.Location = New System.Drawing.Point(2, 585)
        Me.LBL_StatusBar1.Name = "LBL_StatusBar1"
        Me.LBL_StatusBar1.Size = New System.Drawing.Size(982, 15)
        Me.LBL_StatusBar1.TabIndex = 52
        '
        'AtlSolnZatm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 602)
        Me.Controls.Add(Me.LBL_StatusBar1)
        Me.Controls.Add(Me.glShir_geolat)
        Me.Controls.Add(Me.glDolg_geolon)
        Me.Controls.Add(Me.MashtRis)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Menu = Me.MainMenu1
        Me.Name = "AtlSolnZatm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Атлас солнечных затмений"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.MashtRis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents FileMenu As System.Windows.Forms.MenuItem
    Friend WithEvents FileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ProcessMenu As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessEmboss As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessSharpen As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessSmooth As System.Windows.Forms.MenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.MenuItem
    Friend WithEvents ViewNormal As System.Windows.Forms.MenuItem
    Friend WithEvents ViewZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents ViewZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ProcessDiffuse As System.Windows.Forms.MenuItem
    Friend WithEvents FlipH As System.Windows.Forms.MenuItem
    Friend WithEvents FlipV As System.Windows.Forms.MenuItem
    Friend WithEvents RotateLeft As System.Windows.Forms.MenuItem
    Friend WithEvents RotateRight As System.Windows.Forms.MenuItem
    Friend WithEvents RotateMenu As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MashtRis As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Parametry As System.Windows.Forms.MenuItem
    Friend WithEvents BtnDraw As System.Windows.Forms.Button
    Friend WithEvents MenuImageSave As System.Windows.Forms.MenuItem
    Public WithEvents glShir_geolat As System.Windows.Forms.TextBox
    Public WithEvents glDolg_geolon As System.Windows.Forms.TextBox
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents LBL_StatusBar1 As System.Windows.Forms.Label
    Friend WithEvents MnuInstruct As System.Windows.Forms.MenuItem
    Friend WithEvents MnuServis As System.Windows.Forms.MenuItem
    Public WithEvents mnuExit As System.Windows.Forms.MenuItem

End Class
