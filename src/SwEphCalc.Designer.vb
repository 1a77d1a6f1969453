Partial Class SwEphCalc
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

    Friend WithEvents rdbKart1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbKart2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Day_Renamed As System.Windows.Forms.TextBox
    Friend WithEvents Month_Renamed As System.Windows.Forms.TextBox
    Friend WithEvents Year_Renamed As System.Windows.Forms.TextBox
    Friend WithEvents hour_Renamed As System.Windows.Forms.TextBox
    Friend WithEvents minute_Renamed As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents geolat As System.Windows.Forms.TextBox
    Friend WithEvents geolon As System.Windows.Forms.TextBox
    Friend WithEvents txbSpisok As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdbKart1 = New System.Windows.Forms.RadioButton
        Me.rdbKart2 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Day_Renamed = New System.Windows.Forms.TextBox
        Me.Month_Renamed = New System.Windows.Forms.TextBox
        Me.Year_Renamed = New System.Windows.Forms.TextBox
        Me.hour_Renamed = New System.Windows.Forms.TextBox
        Me.minute_Renamed = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.geolat = New System.Windows.Forms.TextBox
        Me.geolon = New System.Windows.Forms.TextBox
        Me.txbSpisok = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'rdbKart1
        '
        Me.rdbKart1.Checked = True
        Me.rdbKart1.Location = New System.Drawing.Point(8, 6)
        Me.rdbKart1.Name = "rdbKart1"
        Me.rdbKart1.Size = New System.Drawing.Size(80, 18)
        Me.rdbKart1.Text = "1-я карта"
        '
        'rdbKart2
        '
        Me.rdbKart2.Location = New System.Drawing.Point(96, 6)
        Me.rdbKart2.Name = "rdbKart2"
        Me.rdbKart2.Size = New System.Drawing.Size(80, 18)
        Me.rdbKart2.Text = "2-я карта"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.Text = "Дата/время 2:"
        '
        'Day_Renamed, Month_Renamed, Year_Renamed, hour_Renamed, minute_Renamed
        '
        Me.Day_Renamed.Location = New System.Drawing.Point(100, 28)
        Me.Day_Renamed.Size = New System.Drawing.Size(24, 20)
        Me.Month_Renamed.Location = New System.Drawing.Point(126, 28)
        Me.Month_Renamed.Size = New System.Drawing.Size(24, 20)
        Me.Year_Renamed.Location = New System.Drawing.Point(152, 28)
        Me.Year_Renamed.Size = New System.Drawing.Size(40, 20)
        Me.hour_Renamed.Location = New System.Drawing.Point(198, 28)
        Me.hour_Renamed.Size = New System.Drawing.Size(24, 20)
        Me.minute_Renamed.Location = New System.Drawing.Point(224, 28)
        Me.minute_Renamed.Size = New System.Drawing.Size(24, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.Text = "Широта/долгота:"
        '
        'geolat, geolon
        '
        Me.geolat.Location = New System.Drawing.Point(100, 52)
        Me.geolat.Name = "geolat"
        Me.geolat.Size = New System.Drawing.Size(70, 20)
        Me.geolon.Location = New System.Drawing.Point(178, 52)
        Me.geolon.Name = "geolon"
        Me.geolon.Size = New System.Drawing.Size(70, 20)
        '
        'txbSpisok
        '
        Me.txbSpisok.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txbSpisok.Location = New System.Drawing.Point(8, 78)
        Me.txbSpisok.Multiline = True
        Me.txbSpisok.Name = "txbSpisok"
        Me.txbSpisok.ReadOnly = True
        Me.txbSpisok.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbSpisok.Size = New System.Drawing.Size(260, 420)
        '
        'SwEphCalc
        '
        Me.ClientSize = New System.Drawing.Size(276, 506)
        Me.Controls.Add(Me.rdbKart1)
        Me.Controls.Add(Me.rdbKart2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Day_Renamed)
        Me.Controls.Add(Me.Month_Renamed)
        Me.Controls.Add(Me.Year_Renamed)
        Me.Controls.Add(Me.hour_Renamed)
        Me.Controls.Add(Me.minute_Renamed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.geolat)
        Me.Controls.Add(Me.geolon)
        Me.Controls.Add(Me.txbSpisok)
        Me.Name = "SwEphCalc"
        Me.Text = "Гороскоп"
        Me.ResumeLayout(False)

    End Sub

End Class
