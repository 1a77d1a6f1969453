Partial Class PoGorodam
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nudOrbLinij As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbGoroda As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudOrbisShir As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudShirDo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudShirOt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudOrbLinij = New System.Windows.Forms.NumericUpDown
        Me.cmbGoroda = New System.Windows.Forms.ComboBox
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudOrbisShir = New System.Windows.Forms.NumericUpDown
        Me.nudShirDo = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudShirOt = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.nudOrbLinij, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOrbisShir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudShirDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudShirOt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(584, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 29)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Орбис линий"
        '
        'nudOrbLinij
        '
        Me.nudOrbLinij.DecimalPlaces = 2
        Me.nudOrbLinij.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbLinij.Location = New System.Drawing.Point(624, 7)
        Me.nudOrbLinij.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudOrbLinij.Name = "nudOrbLinij"
        Me.nudOrbLinij.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbLinij.TabIndex = 52
        Me.nudOrbLinij.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'cmbGoroda
        '
        Me.cmbGoroda.Location = New System.Drawing.Point(8, 7)
        Me.cmbGoroda.MaxDropDownItems = 30
        Me.cmbGoroda.Name = "cmbGoroda"
        Me.cmbGoroda.Size = New System.Drawing.Size(224, 21)
        Me.cmbGoroda.Sorted = True
        Me.cmbGoroda.TabIndex = 51
        Me.cmbGoroda.Text = "Москва 55N45 037E37"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 34)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(977, 492)
        Me.RichTextBox1.TabIndex = 50
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(238, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 29)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Орбис пересеч."
        '
        'nudOrbisShir
        '
        Me.nudOrbisShir.DecimalPlaces = 2
        Me.nudOrbisShir.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudOrbisShir.Location = New System.Drawing.Point(288, 7)
        Me.nudOrbisShir.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudOrbisShir.Name = "nudOrbisShir"
        Me.nudOrbisShir.Size = New System.Drawing.Size(48, 20)
        Me.nudOrbisShir.TabIndex = 54
        Me.nudOrbisShir.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudShirDo
        '
        Me.nudShirDo.DecimalPlaces = 2
        Me.nudShirDo.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudShirDo.Location = New System.Drawing.Point(488, 8)
        Me.nudShirDo.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudShirDo.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.nudShirDo.Name = "nudShirDo"
        Me.nudShirDo.Size = New System.Drawing.Size(56, 20)
        Me.nudShirDo.TabIndex = 59
        Me.nudShirDo.Value = New Decimal(New Integer() {5675, 0, 0, 131072})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(468, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 16)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "до"
        '
        'nudShirOt
        '
        Me.nudShirOt.DecimalPlaces = 2
        Me.nudShirOt.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudShirOt.Location = New System.Drawing.Point(408, 8)
        Me.nudShirOt.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudShirOt.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.nudShirOt.Name = "nudShirOt"
        Me.nudShirOt.Size = New System.Drawing.Size(56, 20)
        Me.nudShirOt.TabIndex = 57
        Me.nudShirOt.Value = New Decimal(New Integer() {5475, 0, 0, 131072})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(344, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Широты от"
        '
        'PoGorodam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(976, 526)
        Me.Controls.Add(Me.nudShirDo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudShirOt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudOrbisShir)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudOrbLinij)
        Me.Controls.Add(Me.cmbGoroda)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Name = "PoGorodam"
        Me.Text = "По городам"
        CType(Me.nudOrbLinij, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOrbisShir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudShirDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudShirOt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
