''' <summary>J1's map, J9 and J10: what Form1's PictureBox1.Paint draws, and zoom, drag and the plus mark.</summary>
Public Class MapTests

    ''' <summary>
    ''' Renders the box through DrawToBitmap at its current on-screen size, so the bitmap holds what
    ''' the Paint handlers draw over the image (lines, marks, labels), not only PictureBox1.Image.
    ''' </summary>
    Shared Function Risunok(ByVal Forma As Form1) As Bitmap
        Dim Bmp As New Bitmap(Forma.PictureBox1.Width, Forma.PictureBox1.Height)
        Forma.PictureBox1.DrawToBitmap(Bmp, New Rectangle(0, 0, Bmp.Width, Bmp.Height))
        Return Bmp
    End Function

    ' Pixel of (latitude, longitude) as Paint and MouseMove map it.
    Shared Function Tochka(ByVal Forma As Form1, ByVal Shir As Double, ByVal Dolg As Double) As Point
        ' x is longitude shifted by 180 and y is 90 minus latitude, both multiplied by the zoom
        ' percent over 100 and divided by the form's private glKoefXY; e.g. zoom 100, glKoefXY
        ' 0.5, Moscow (55.75, 37.62) gives x = 217.62 / 0.5 = 435.24 → 435 and y = 34.25 / 0.5 =
        ' 68.5 → 68, since CInt rounds halves to even.
        Dim Masst As Double = Forma.MashtRis.Value / 100, Koef As Double = Pole(Of Double)(Forma, "glKoefXY")
        Return New Point(CInt(Masst * (180 + Dolg) / Koef), CInt(Masst * (90 - Shir) / Koef))
    End Function

    ''' <summary>
    ''' ARGB integers are compared because Color equality also compares names, and Color.Red would
    ''' not equal an unnamed pixel of the same value.
    ''' </summary>
    Shared Function Cvet(ByVal Bmp As Bitmap, ByVal P As Point) As Integer
        Return Bmp.GetPixel(P.X, P.Y).ToArgb
    End Function

    ''' <summary>
    ''' Counts dark pixels (brightness under 0.3) on every second column only, halving the GetPixel
    ''' calls; the count is only ever compared with another count or with zero, never used as an
    ''' exact ink total.
    ''' </summary>
    Shared Function ChernyhTochek(ByVal Bmp As Bitmap) As Integer
        Dim Kol As Integer
        For x As Integer = 0 To Bmp.Width - 1 Step 2
            For y As Integer = 0 To Bmp.Height - 1
                If Bmp.GetPixel(x, y).GetBrightness() < 0.3 Then Kol += 1
            Next
        Next
        Return Kol
    End Function

    <Fact>
    Public Sub J1_MapShowsTheLinesAndTheCities()
        Dim Forma = NovayaForma()
        Dim Masst As Decimal = Forma.MashtRis.Value / 100
        ' The box is sized to the image times the zoom percent, rounded by CInt.
        Assert.Equal(New Size(CInt(Forma.PictureBox1.Image.Width * Masst), CInt(Forma.PictureBox1.Image.Height * Masst)), Forma.PictureBox1.Size)
        ' A change of the charts repaints the map on screen.
        Dim Perekrasok As Integer
        AddHandler Forma.PictureBox1.Paint, Sub() Perekrasok += 1
        Forma.chk2Karta.Checked = True
        ' DoEvents lets the queued paint messages run; without it the counter would still be zero
        ' when the assertion is made.
        Application.DoEvents()
        Assert.True(Perekrasok > 0)
        ' Turned off again so the second chart's lines do not appear in the captured bitmap.
        Forma.chk2Karta.Checked = False
        Dim Bmp = Risunok(Forma)
        Dim MC = Tochka(Forma, 0, SwEphCalc.glMC_IC(0, 4, 1))
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, MC))
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, Tochka(Forma, 0, SwEphCalc.glMC_IC(1, 4, 1))))
        ' A point of Mars' As/Ds curve.
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, Tochka(Forma, SwEphCalc.glPntAsc(100, 4, 1), SwEphCalc.glPntX(100))))
        ' With the first chart hidden the MC pixel turns white, but the city markers are a
        ' separate layer and Moscow stays red.
        Forma.chk1Karta.Checked = False
        Bmp = Risunok(Forma)
        Assert.Equal(Color.White.ToArgb, Cvet(Bmp, MC))
        ' Moscow, a capital.
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, Tochka(Forma, 55.75, 37.62)))
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J9_MapLayersFollowTheirCheckBoxes()
        Dim Forma = NovayaForma()
        ' Only the city layer remains at the sampled points; at the starting population threshold
        ' of 1000000, set by NovayaForma, Los Angeles is black and Sochi is not drawn.
        Forma.chk1Karta.Checked = False
        Dim LosAnzheles = Tochka(Forma, 34.05, -118.24), Moskva = Tochka(Forma, 55.75, 37.62), Sochi = Tochka(Forma, 43.59, 39.72)
        Dim Bmp = Risunok(Forma)
        Assert.Equal(Color.Black.ToArgb, Cvet(Bmp, LosAnzheles))
        Assert.Equal(Color.White.ToArgb, Cvet(Bmp, Sochi))
        Dim SKontrolem As Integer = ChernyhTochek(Bmp)
        Forma.ChBKontrolN.Checked = False
        ' Without the check the New York label is drawn over Washington's.
        Assert.True(ChernyhTochek(Risunok(Forma)) > SKontrolem)
        ' Restored so the later counts are made with the same label setting as SKontrolem.
        Forma.ChBKontrolN.Checked = True

        ' Lowering the threshold to 400000 brings Sochi in; raising it to 4000000 drops Los
        ' Angeles while Moscow stays red as a capital.
        Forma.GorGTNasel.Value = 400000
        Assert.Equal(Color.Black.ToArgb, Cvet(Risunok(Forma), Sochi))
        Forma.GorGTNasel.Value = 4000000
        Bmp = Risunok(Forma)
        Assert.Equal(Color.White.ToArgb, Cvet(Bmp, LosAnzheles))
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, Moskva))
        Forma.GorGTNasel.Value = 1000000
        Forma.ChBGoroda.Checked = False
        Forma.ChBStolitcy.Checked = False
        Bmp = Risunok(Forma)
        Assert.Equal(Color.White.ToArgb, Cvet(Bmp, LosAnzheles))
        Assert.Equal(Color.White.ToArgb, Cvet(Bmp, Moskva))
        ' With both city layers off, no sampled pixel is dark.
        Assert.Equal(0, ChernyhTochek(Bmp))

        Forma.ChBPokazStrany.Checked = True
        Dim Strany As Integer = ChernyhTochek(Risunok(Forma))
        Assert.True(Strany > 0)
        ' English names draw other labels.
        Dim Rus = Risunok(Forma)
        Forma.CheckBoxEng.Checked = True
        Assert.Equal(1, Form1.glRus0_Eng1)
        Dim Eng = Risunok(Forma)
        Dim Raznyh As Integer
        For x As Integer = 0 To Rus.Width - 1 Step 2
            For y As Integer = 0 To Rus.Height - 1
                If Rus.GetPixel(x, y) <> Eng.GetPixel(x, y) Then Raznyh += 1
            Next
        Next
        Assert.True(Raznyh > 0)
        Forma.CheckBoxEng.Checked = False
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J10_ZoomDragAndThePlusMark()
        Dim Forma = NovayaForma()
        ' At zoom 100 the picture is shown at its own size, 1440 pixels wide.
        Forma.MashtRis.Value = 100
        Assert.Equal(1440, Forma.PictureBox1.Width)
        Dim Bmp = Risunok(Forma)
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, Tochka(Forma, -20, SwEphCalc.glMC_IC(0, 4, 1))))
        Assert.Equal(Color.Red.ToArgb, Cvet(Bmp, Tochka(Forma, 55.75, 37.62)))

        ' Left-drag by (100, 50) pixels scrolls the panel by as much.
        Mysh(Forma, 0, 0)
        ' MouseDown records the start at the cursor; MouseMove then reads the new cursor position,
        ' not the event arguments, which carry zeros.
        Vyzvat(Forma.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Cursor.Position = New Point(Cursor.Position.X - 100, Cursor.Position.Y - 50)
        Vyzvat(Forma.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
        ' WinForms reports AutoScrollPosition with negative coordinates, so a 100 by 50 drag reads
        ' as (-100, -50).
        Assert.Equal(New Point(-100, -50), Forma.Panel1.AutoScrollPosition)
        ' Scroll reset so the click point below is not shifted by the panel offset.
        Forma.Panel1.AutoScrollPosition = New Point(0, 0)

        ' "Рисовать плюсик": a click draws a red plus at the clicked point.
        Pole(Of NastrParam)(Forma, "NastrParam").chbRisPlusik.Checked = True
        Mysh(Forma, 10, 20)
        Application.DoEvents()
        ' OnClick gets no coordinates; the form takes the point from the cursor placed by Mysh.
        Vyzvat(Forma.PictureBox1, "OnClick", EventArgs.Empty)
        Dim Ekran As Point = Forma.PictureBox1.PointToScreen(Tochka(Forma, 10, 20))
        ' A 3×3 screen grab around the clicked pixel; the centre and its four neighbours must be
        ' red, which is the cross, and the corners are not checked.
        Using Snimok As New Bitmap(3, 3)
            Using G = Graphics.FromImage(Snimok)
                G.CopyFromScreen(New Point(Ekran.X - 1, Ekran.Y - 1), Point.Empty, New Size(3, 3))
            End Using
            For Each P In {New Point(1, 1), New Point(0, 1), New Point(2, 1), New Point(1, 0), New Point(1, 2)}
                Assert.Equal(Color.Red.ToArgb, Snimok.GetPixel(P.X, P.Y).ToArgb)
            Next
        End Using
        Forma.Close()
    End Sub

End Class
