Partial Class ShirPeres
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudShirOt = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudShirDo = New System.Windows.Forms.NumericUpDown
        Me.btnPeresech = New System.Windows.Forms.Button
        Me.cmbGoroda = New System.Windows.Forms.ComboBox
        Me.nudOrbisShir = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.chbGorod = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudOrbLinij = New System.Windows.Forms.NumericUpDown
        Me.btnLinii = New System.Windows.Forms.Button
        CType(Me.nudShirOt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudShirDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOrbisShir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOrbLinij, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(-1, 34)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(938, 484)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Широты от"
        '
        'nudShirOt
        '
        Me.nudShirOt.DecimalPlaces = 2
        Me.nudShirOt.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudShirOt.Location = New System.Drawing.Point(70, 8)
        Me.nudShirOt.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudShirOt.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.nudShirOt.Name = "nudShirOt"
        Me.nudShirOt.Size = New System.Drawing.Size(56, 20)
        Me.nudShirOt.TabIndex = 2
        Me.nudShirOt.Value = New Decimal(New Integer() {60, 0, 0, -2147483648})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(130, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "до"
        '
        'nudShirDo
        '
        Me.nudShirDo.DecimalPlaces = 2
        Me.nudShirDo.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudShirDo.Location = New System.Drawing.Point(152, 8)
        Me.nudShirDo.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudShirDo.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.nudShirDo.Name = "nudShirDo"
        Me.nudShirDo.Size = New System.Drawing.Size(56, 20)
        Me.nudShirDo.TabIndex = 4
        Me.nudShirDo.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'btnPeresech
        '
        Me.btnPeresech.Location = New System.Drawing.Point(212, 8)
        Me.btnPeresech.Name = "btnPeresech"
        Me.btnPeresech.Size = New System.Drawing.Size(83, 20)
        Me.btnPeresech.TabIndex = 42
        Me.btnPeresech.Text = "Пересечения"
        '
        'cmbGoroda
        '
        Me.cmbGoroda.Location = New System.Drawing.Point(464, 8)
        Me.cmbGoroda.MaxDropDownItems = 30
        Me.cmbGoroda.Name = "cmbGoroda"
        Me.cmbGoroda.Size = New System.Drawing.Size(208, 21)
        Me.cmbGoroda.Sorted = True
        Me.cmbGoroda.TabIndex = 43
        Me.cmbGoroda.Text = "Мос"
        '
        'nudOrbisShir
        '
        Me.nudOrbisShir.DecimalPlaces = 2
        Me.nudOrbisShir.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbisShir.Location = New System.Drawing.Point(352, 8)
        Me.nudOrbisShir.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudOrbisShir.Name = "nudOrbisShir"
        Me.nudOrbisShir.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbisShir.TabIndex = 44
        Me.nudOrbisShir.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(300, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 29)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Орбис пересеч."
        '
        'chbGorod
        '
        Me.chbGorod.Location = New System.Drawing.Point(408, 10)
        Me.chbGorod.Name = "chbGorod"
        Me.chbGorod.Size = New System.Drawing.Size(55, 16)
        Me.chbGorod.TabIndex = 47
        Me.chbGorod.Text = "Город"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(680, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 29)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Орбис линий"
        Me.Label3.Visible = False
        '
        'nudOrbLinij
        '
        Me.nudOrbLinij.DecimalPlaces = 2
        Me.nudOrbLinij.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbLinij.Location = New System.Drawing.Point(720, 8)
        Me.nudOrbLinij.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudOrbLinij.Name = "nudOrbLinij"
        Me.nudOrbLinij.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbLinij.TabIndex = 48
        Me.nudOrbLinij.Value = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudOrbLinij.Visible = False
        '
        'btnLinii
        '
        Me.btnLinii.Location = New System.Drawing.Point(776, 8)
        Me.btnLinii.Name = "btnLinii"
        Me.btnLinii.Size = New System.Drawing.Size(96, 20)
        Me.btnLinii.TabIndex = 50
        Me.btnLinii.Text = "Линии у города"
        Me.btnLinii.Visible = False
        '
        'ShirPeres
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(936, 518)
        Me.Controls.Add(Me.btnLinii)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudOrbLinij)
        Me.Controls.Add(Me.chbGorod)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudOrbisShir)
        Me.Controls.Add(Me.cmbGoroda)
        Me.Controls.Add(Me.btnPeresech)
        Me.Controls.Add(Me.nudShirDo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudShirOt)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ShirPeres"
        Me.Text = "Широтные пересечения 1-й карты"
        CType(Me.nudShirOt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudShirDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOrbisShir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOrbLinij, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudShirOt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudShirDo As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnPeresech As System.Windows.Forms.Button
    Friend WithEvents cmbGoroda As System.Windows.Forms.ComboBox
    Friend WithEvents nudOrbisShir As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chbGorod As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudOrbLinij As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnLinii As System.Windows.Forms.Button

End Class
