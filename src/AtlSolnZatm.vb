' Shows a raster map in a scrollable, zoomable picture box and lets the user load, rotate, flip,
' filter and save it. It also turns the mouse position over the map into two angular values, Shir
' and Dolg. The factor glKoefXY is set when the form loads or a file is opened. The mouse handlers
' combine it with the zoom in MashtRis and the correction offsets typed into the NastrParam form,
' so the top edge maps to Shir 90 and the left edge to Dolg -180. Plain mouse moves hand these
' values to the SwEphCalc form, while a left-button drag pans the panel from the point stored on
' mouse down. Exiting or closing resets the process current directory to the executable's folder.
Option Strict On
Option Explicit On 

Public Class AtlSolnZatm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' glNachNVK and glKonNVK hold a start and end index that only Nach_Kon_NomerVyvKarty sets
    ''' here.
    ''' </summary>
    Dim glNumVyvK, glNachNVK, glKonNVK As Short
    ''' <summary>
    ''' Units per image pixel at 100 % zoom, with the full image width spanning 360 units.
    ''' </summary>
    Dim glKoefXY As Double
    ''' <summary>
    ''' Last mouse screen position during a left-button drag, used as the reference for the next pan
    ''' step.
    ''' </summary>
    Dim glBegMX, glBegMY As Integer
    ''' <summary>
    ''' Bitmap that the filters write into; it is also the image the picture box shows while a
    ''' filter runs.
    ''' </summary>
    Dim bmap As Bitmap
    ''' <summary>
    ''' Secondary forms are created once with this form, so the correction texts and checkbox read
    ''' from NastrParam keep their values between uses.
    ''' </summary>
    Dim NastrParam As New NastrParam
    Dim SwEphCalc As New SwEphCalc
    Dim FormAbout As New FormAbout
    Dim ShirPeres As New ShirPeres
    Dim PoGorodam As New PoGorodam
    Dim Gl_tempbmp As System.Drawing.Bitmap

    ''' <summary>
    ''' glNachNVK starts at 1. If glChk2Kar is set and either of the first two glPlanetPoloch
    ''' entries is nonzero, both indices become 0. A set glChk1Kar then makes glKonNVK 1, overriding
    ''' that 0.
    ''' </summary>
    Sub Nach_Kon_NomerVyvKarty()
        glNachNVK = 1 'если кроме текущей карты еще строим график
        If Form1.glChk2Kar Then
            If Not (SwEphCalc.glPlanetPoloch(0, 0, 0) = 0 And SwEphCalc.glPlanetPoloch(0, 1, 0) = 0) Then
                glNachNVK = 0
                glKonNVK = 0
            End If
        End If
        If Form1.glChk1Kar Then
            glKonNVK = 1 'если кроме текущей карты еще строим график
        End If
    End Sub

    Private Sub AtlSolnZatm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At load the box shows the image at its own size, so a 1440-pixel-wide image gives 0.25
        ' units per pixel.
        glKoefXY = 360 / PictureBox1.Image.Width
        Panel1.AutoScroll = True


        Dim aY(4) As String
    End Sub

    Private Sub FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileOpen.Click
        Dim NoPutiExe As String
        Dim lNachPos As Short
        Dim STR2 As String

        NoPutiExe = System.Windows.Forms.Application.ExecutablePath
        OpenFileDialog1.Filter = "Images|*.GIF;*.TIF;*.JPG;*.BMP;*.EMF;*.PNG"
        ' Mid keeps everything up to and including the last separator, giving the exe folder.
        lNachPos = CShort(InStrRev(NoPutiExe, IO.Path.DirectorySeparatorChar))
        STR2 = Mid(NoPutiExe, 1, lNachPos)
        ' The dialog starts in the PutiZatm subfolder of the executable's folder, ending with a
        ' separator.
        STR2 = STR2 & "PutiZatm" & IO.Path.DirectorySeparatorChar
        OpenFileDialog1.InitialDirectory = STR2
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If

        ' Copying through New Bitmap gives a fresh 32-bit bitmap, so SetPixel in the filters also
        ' works for indexed formats such as GIF.
        PictureBox1.Image = New Bitmap(System.Drawing.Image.FromFile(OpenFileDialog1.FileName))
        ' Height is kept and width follows the aspect ratio: a 1000x500 image in a 300-pixel-high
        ' box becomes 600 wide.
        PictureBox1.Width = CInt(PictureBox1.Height * PictureBox1.Image.Width / PictureBox1.Image.Height)
        ' The mouse handlers divide by the zoom, so the box width is taken back to 100 %.
        glKoefXY = 360 * CDbl(MashtRis.Value) / 100 / PictureBox1.Width

    End Sub

    ''' <summary>
    ''' Relief filter: each channel becomes the absolute difference from the pixel one step down and
    ''' right, plus 128, capped at 255. For example, R 200 against 150 gives 50 + 128 = 178.
    ''' </summary>
    Private Sub ProcessEmboss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessEmboss.Click
        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        Dim r, g, b, x, y, dx, dy As Integer
        ' Pixels are read from this untouched copy and written to bmap, so each result uses
        ' original neighbours rather than already filtered ones. The last row and column are never
        ' written and keep their values.
        Dim bitmap1 As Bitmap = New Bitmap(PictureBox1.Image)
        dx = 1
        dy = 1
        With bitmap1
            For y = 0 To .Height - 2
                For x = 0 To .Width - 2
                    Dim c1 As Color = .GetPixel(x, y)
                    Dim c2 As Color = .GetPixel(x + dx, y + dy)
                    r = Math.Min(Math.Abs(CInt(c1.R) - c2.R) + 128, 255)
                    g = Math.Min(Math.Abs(CInt(c1.G) - c2.G) + 128, 255)
                    b = Math.Min(Math.Abs(CInt(c1.B) - c2.B) + 128, 255)
                    bmap.SetPixel(x, y, System.Drawing.Color.FromArgb(r, g, b))
                Next x
                ' Repainting every 10 rows shows progress without redrawing after every row, and
                ' the caption shows the percentage done.
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate() : PictureBox1.Refresh()
                    Me.Text = Int(100 * y / (PictureBox1.Image.Height - 2)).ToString & "%"
                End If
            Next y
        End With
        PictureBox1.Refresh()
        Me.Text = "Создание рельефного изображения завершено"
    End Sub

    ''' <summary>
    ''' Sharpen filter: each channel is pushed away from its upper-left neighbour by half the
    ''' difference, or 0.7 for green. For example, R 100 with a neighbour of 60 gives 100 + 20 =
    ''' 120, then it is clamped to 0..255.
    ''' </summary>
    Private Sub ProcessSharpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessSharpen.Click
        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        Dim r, g, b, x, y, dx, dy As Integer
        Dim bitmap1 As Bitmap = New Bitmap(PictureBox1.Image)
        dx = 1
        dy = 1
        With bitmap1
            ' Starting at 1 and stopping one short of the edge keeps the x - 1 and y - 1 reads
            ' inside the bitmap, so the outer one-pixel frame is left unchanged.
            For y = dy To .Height - dy - 1
                For x = dx To .Width - dx - 1
                    Dim c2 As Color = .GetPixel(x, y)
                    Dim c1 As Color = .GetPixel(x - dx, y - dy)
                    r = CInt(c2.R + 0.5 * (CInt(c2.R) - c1.R))
                    g = CInt(c2.G + 0.7 * (CInt(c2.G) - c1.G))
                    b = CInt(c2.B + 0.5 * (CInt(c2.B) - c1.B))
                    r = Math.Min(Math.Max(r, 0), 255)
                    g = Math.Min(Math.Max(g, 0), 255)
                    b = Math.Min(Math.Max(b, 0), 255)
                    bmap.SetPixel(x, y, System.Drawing.Color.FromArgb(r, g, b))
                Next x
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    Me.Text = Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString & "%"
                    PictureBox1.Refresh()
                End If
            Next y
        End With
        PictureBox1.Refresh()
        Me.Text = "Увеличение резкости изображения завершено"
    End Sub

    ''' <summary>
    ''' Smoothing filter: each inner pixel becomes the rounded mean of its 3x3 neighbourhood, read
    ''' from the unmodified copy. For example, nine red values summing to 1000 give 111.
    ''' </summary>
    Private Sub ProcessSmooth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessSmooth.Click
        bmap = New Bitmap(PictureBox1.Image)

        PictureBox1.Image = bmap

        Dim r, g, b, x, y, dx, dy As Integer
        Dim bitmap1 As Bitmap = New Bitmap(PictureBox1.Image)
        dx = 1
        dy = 1
        With bitmap1
            For y = dy To .Height - dy - 1
                For x = dx To .Width - dx - 1
                    Dim c1 As Color = .GetPixel(x - 1, y - 1)
                    Dim c2 As Color = .GetPixel(x - 1, y)
                    Dim c3 As Color = .GetPixel(x - 1, y + 1)
                    Dim c4 As Color = .GetPixel(x, y - 1)
                    Dim c5 As Color = .GetPixel(x, y)
                    Dim c6 As Color = .GetPixel(x, y + 1)
                    Dim c7 As Color = .GetPixel(x + 1, y - 1)
                    Dim c8 As Color = .GetPixel(x + 1, y)
                    Dim c9 As Color = .GetPixel(x + 1, y + 1)
                    ' CInt(c1.R) forces Integer addition, so the nine Byte values, up to 2295 in
                    ' total, do not overflow a Byte.
                    r = CInt((CInt(c1.R) + c2.R + c3.R + c4.R + c5.R + c6.R + c7.R + c8.R + c9.R) / 9)
                    g = CInt((CInt(c1.G) + c2.G + c3.G + c4.G + c5.G + c6.G + c7.G + c8.G + c9.G) / 9)
                    b = CInt((CInt(c1.B) + c2.B + c3.B + c4.B + c5.B + c6.B + c7.B + c8.B + c9.B) / 9)
                    r = Math.Min(Math.Max(r, 0), 255)
                    g = Math.Min(Math.Max(g, 0), 255)
                    b = Math.Min(Math.Max(b, 0), 255)
                    bmap.SetPixel(x, y, System.Drawing.Color.FromArgb(r, g, b))
                Next x
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    PictureBox1.Refresh()
                    Me.Text = Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString & "%"
                End If
            Next y
        End With
        PictureBox1.Refresh()
        Me.Text = "Cглаживание изображения завершено"
    End Sub

    ''' <summary>
    ''' Diffuse filter: each pixel takes the colour of a randomly chosen pixel up to two steps away
    ''' on each axis.
    ''' </summary>
    Private Sub ProcessDiffuse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessDiffuse.Click
        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        Dim r, g, b, x, y, dx, dy As Integer
        Dim bitmap1 As Bitmap = New Bitmap(PictureBox1.Image)
        With bitmap1
            ' Limits of 3 and Height - 3 keep the offset reads inside the bitmap, since 3 - 2 = 1
            ' and (Height - 3) + 2 = Height - 1. The outer frame is left unchanged.
            For y = 3 To .Height - 3
                For x = 3 To .Width - 3
                    ' Rnd() * 4 - 2 lies in [-2, 2), and CInt rounds it to a whole offset from -2
                    ' to 2.
                    dx = CInt(Rnd() * 4 - 2)
                    dy = CInt(Rnd() * 4 - 2)
                    r = .GetPixel(x + dx, y + dy).R
                    g = .GetPixel(x + dx, y + dy).G
                    b = .GetPixel(x + dx, y + dy).B
                    bmap.SetPixel(x, y, System.Drawing.Color.FromArgb(r, g, b))
                Next x
                Me.Text = Int((100 * y) / (.Height - 2)).ToString & "%"
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    PictureBox1.Refresh()
                    Me.Text = Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString & "%"
                End If
            Next y
        End With
        PictureBox1.Refresh()
        Me.Text = "Обработка изображения завершена"
    End Sub

    ''' <summary>
    ''' Setting the zoom to 100 also raises ValueChanged, so NewPictWHLT recomputes the same full
    ''' size.
    ''' </summary>
    Private Sub ViewNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewNormal.Click
        PictureBox1.Width = PictureBox1.Image.Width
        PictureBox1.Height = PictureBox1.Image.Height
        PictureBox1.Left = 0 : PictureBox1.Top = 0
        MashtRis.Value = 100
    End Sub

    ''' <summary>
    ''' Sizes the box to the image size times the zoom percentage. For example, an 800-pixel image
    ''' at 50 % becomes 400 wide. Convert.ToInt32 on the Decimal result rounds halves to even.
    ''' </summary>
    Private Sub NewPictWHLT()
        Dim TekWidth, TekHeight As Integer
        TekWidth = PictureBox1.Width
        TekHeight = PictureBox1.Height
        PictureBox1.Width = Convert.ToInt32((PictureBox1.Image.Width * MashtRis.Value) / 100)
        PictureBox1.Height = Convert.ToInt32((PictureBox1.Image.Height * MashtRis.Value) / 100)
        ' Repaint errors are caught and shown in a message box instead of ending the handler.
        Try
            PictureBox1.Refresh()
        Catch ex As Exception
            MsgBox("Exception PictureBox1.Refresh()" & Chr(13) & Chr(10) & ex.Message)
        End Try
    End Sub

    Private Sub MashtRis_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MashtRis.ValueChanged
        NewPictWHLT()
    End Sub

    Private Sub ViewZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewZoomOut.Click
        ' Steps of 10 are clamped to the control's Minimum and Maximum, so Value is never set
        ' outside its range. Each change resizes the box through MashtRis_ValueChanged.
        MashtRis.Value = Math.Max(MashtRis.Value - 10, MashtRis.Minimum)
    End Sub

    Private Sub ViewZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewZoomIn.Click
        MashtRis.Value = Math.Min(MashtRis.Value + 10, MashtRis.Maximum)
    End Sub

    ''' <summary>
    ''' Rotation swaps the image's width and height, so the width is recomputed from the unchanged
    ''' box height. For example, an 800x400 image in a 400-high box becomes 400x800, giving width
    ''' 400 * 400 / 800 = 200.
    ''' </summary>
    Private Sub RotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateLeft.Click
        PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
        PictureBox1.Width = CInt(PictureBox1.Height * PictureBox1.Image.Width / PictureBox1.Image.Height)
    End Sub

    Private Sub RotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateRight.Click
        PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
        PictureBox1.Width = CInt(PictureBox1.Height * PictureBox1.Image.Width / PictureBox1.Image.Height)
    End Sub

    Private Sub FlipH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipH.Click
        PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipX)
        PictureBox1.Refresh()
    End Sub

    Private Sub FlipV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipV.Click
        PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipY)  'RotateNoneFlipY
        PictureBox1.Refresh()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim KoordX, KoordY As Integer
        Dim Masst_Ris, Shir As Double
        Dim Dolg As Double
        ' Screen mouse position minus the form, panel and box offsets gives box coordinates, plus
        ' the user corrections typed in NastrParam. CInt throws if those texts are not numbers.
        KoordX = CInt(Windows.Forms.Control.MousePosition.X - DesktopLocation.X - Panel1.Location.X - PictureBox1.Location.X + CInt(NastrParam.Popr_X.Text))
        KoordY = CInt(Windows.Forms.Control.MousePosition.Y - DesktopLocation.Y - Panel1.Location.Y - PictureBox1.Location.Y + CInt(NastrParam.Popr_Y.Text))
        Masst_Ris = CDbl(MashtRis.Value) / 100
        ' Dividing by the zoom turns box pixels back into image pixels. With glKoefXY 0.25 at 200
        ' %, KoordY 360 gives 90 - 45 = 45, and KoordX 1440 gives 180 - 180 = 0.
        Shir = 90 - glKoefXY * KoordY / Masst_Ris
        Dolg = glKoefXY * KoordX / Masst_Ris - 180
        '-----рисуем плюсик---------
        If NastrParam.chbRisPlusik.Checked Then
            ' Draws a three-pixel red cross directly on the box surface, so it is not part of the
            ' image and the next repaint clears it.
            Dim p As New System.Drawing.Pen(System.Drawing.Color.Red, 1)
            PictureBox1.CreateGraphics().DrawLine(p, KoordX - 1, KoordY, KoordX + 1, KoordY)
            PictureBox1.CreateGraphics().DrawLine(p, KoordX, KoordY - 1, KoordX, KoordY + 1)
        End If

    End Sub

    Function d_mechdu_t(ByVal u As PointF, ByVal v As PointF) As Double
        Return Math.Sqrt((u.X - v.X) ^ 2 + (u.Y - v.Y) ^ 2)
    End Function

    Function dot_scal_pr(ByVal u As PointF, ByVal v As PointF) As Double
        Return u.X * v.X + u.Y * v.Y
    End Function

    ''' <summary>
    ''' Projects P onto the segment P0-P1. F1 &lt;= 0 means the foot lies at or before P0, and F2
    ''' &lt;= F1 means at or beyond P1; both return 777.0 and leave PKrR unchanged. For P0 (0,0), P1
    ''' (10,0) and P (4,3): F1 = 40, F2 = 100, ab = 0.4, the foot is (4,0) and the distance is 3.
    ''' </summary>
    Function Distance_Point_to_Otrezok(ByVal P As PointF, ByVal P0 As PointF, ByVal P1 As PointF, ByRef PKrR As PointF) As Double
        Dim ab, F1, F2 As Double
        Dim r As PointF
        Dim u As PointF
        u = New PointF(P1.X - P0.X, P1.Y - P0.Y)
        r = New PointF(P.X - P0.X, P.Y - P0.Y)
        Distance_Point_to_Otrezok = 777.0
        F1 = dot_scal_pr(r, u)
        If F1 <= 0 Then
            Return Distance_Point_to_Otrezok
        End If
        F2 = dot_scal_pr(u, u)
        If F2 <= F1 Then
            Return Distance_Point_to_Otrezok
        End If
        ab = F1 / F2
        r = New PointF(CSng(P0.X + ab * u.X), CSng(P0.Y + ab * u.Y))
        Distance_Point_to_Otrezok = Math.Abs(d_mechdu_t(P, r))
        PKrR = r
    End Function

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim KoordX, KoordY As Integer
        Dim Masst_Ris, Shir As Double
        Dim Dolg As Double
        ' Non-numeric correction texts make CInt throw. The message is shown and the move is
        ' ignored instead of failing on every mouse event.
        Try
            KoordX = CInt(Windows.Forms.Control.MousePosition.X - DesktopLocation.X - Panel1.Location.X - PictureBox1.Location.X + CInt(NastrParam.Popr_X.Text))
            KoordY = CInt(Windows.Forms.Control.MousePosition.Y - DesktopLocation.Y - Panel1.Location.Y - PictureBox1.Location.Y + CInt(NastrParam.Popr_Y.Text))
        Catch ex As Exception
            MsgBox("Exception  Koor ### " & Chr(13) & Chr(10) & ex.Message)
            KoordX = 0 : KoordY = 0
            Exit Sub
        End Try
        Masst_Ris = CDbl(MashtRis.Value) / 100
        Shir = 90 - glKoefXY * KoordY / Masst_Ris
        Dolg = glKoefXY * KoordX / Masst_Ris - 180

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Cursor = Cursors.SizeAll
            ' AutoScrollPosition reads back as negative offsets but is set with positive ones,
            ' hence the negation. For example, a scroll of 100 reads as -100, and a drag from 300
            ' to 290 sets 100 + 300 - 290 = 110.
            Panel1.AutoScrollPosition = New Point(-Panel1.AutoScrollPosition.X + glBegMX - MousePosition.X, -Panel1.AutoScrollPosition.Y + glBegMY - MousePosition.Y)
            glBegMX = MousePosition.X
            glBegMY = MousePosition.Y
        Else
            Me.Cursor = Cursors.Cross

            ' The values go to SwEphCalc only while its window is in the normal state, not while
            ' it is minimized or maximized.
            If SwEphCalc.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                SwEphCalc.SwEphCalc_House(Shir, Dolg)
                SwEphCalc.Refresh()
            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim KoordX, KoordY As Integer
        Dim Masst_Ris, Shir As Double
        Dim Dolg As Double
        ' Storing the press position here gives the first drag step in MouseMove its reference
        ' point.
        glBegMX = MousePosition.X
        glBegMY = MousePosition.Y
        If e.Button = Windows.Forms.MouseButtons.Right Then
            KoordX = CInt(Windows.Forms.Control.MousePosition.X - DesktopLocation.X - Panel1.Location.X - PictureBox1.Location.X + CInt(NastrParam.Popr_X.Text))
            KoordY = CInt(Windows.Forms.Control.MousePosition.Y - DesktopLocation.Y - Panel1.Location.Y - PictureBox1.Location.Y + CInt(NastrParam.Popr_Y.Text))
            Masst_Ris = CDbl(MashtRis.Value) / 100
            Shir = 90 - glKoefXY * KoordY / Masst_Ris
            Dolg = glKoefXY * KoordX / Masst_Ris - 180

        End If

    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuImageSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImageSave.Click
        SaveFileDialog1.Filter = "Images|*.JPG"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFileDialog1.FileName = "" Then Exit Sub
        ' The image is always encoded as JPEG, whatever extension the chosen name has.
        PictureBox1.Image.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim PenObvod As New Pen(Color.Black)
        Dim BrushBlackChartFont As New SolidBrush(Color.Black)
        Dim ChartFont As New Font("Arial", 8)
        Dim ChartFontMin As New Font("Arial", 7)
        Dim Brush7Pla As New SolidBrush(Color.DarkMagenta)
        Dim PenSolnPlus As New Pen(Color.Black)
        Dim ChartFontAstro As New Font("ASTGEO", 12)
        Dim BrushVrPark, BrushVrNapr As New SolidBrush(Color.Black)
        Dim ff3 As New System.Drawing.StringFormat
        Dim BrushTemper As New System.Drawing.SolidBrush(System.Windows.Forms.Control.DefaultBackColor)
        Dim BrushBlack As SolidBrush = New SolidBrush(Color.Black)
        Dim PtKnutRaz(360) As PointF
        Dim GrayR() As Double = New Double(2) {}
        Dim ColorBackground As New Color
        Dim KolInColorArray As Int16
        Dim KiTO As Object

        KolInColorArray = 108
        ' KiTO holds the larger of 108 and Form1.glKolNP and sets the upper bound of ArRectBox.
        KiTO = Math.Max(CInt(KolInColorArray), Form1.glKolNP)
        Dim ArRectBox(CInt(KiTO)) As Rectangle
        Dim RectOldTxt(KolInColorArray) As String
        Dim RectOldX(KolInColorArray), RectOldY(KolInColorArray) As Single
        Dim RectOldFont(KolInColorArray), RectNewFont(KolInColorArray) As System.Drawing.SolidBrush
        Dim RectOldNom(KolInColorArray), RectNewNom(KolInColorArray) As Short

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias  'сглаживание контуров рисуемых фигур

        ff3.Alignment = StringAlignment.Center
        ff3.LineAlignment = StringAlignment.Center

    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        RestoreExePath()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mid keeps the trailing separator, so the current directory becomes the folder of the
    ''' executable. Relative paths, such as the help file name, then resolve from there even after a
    ''' dialog has changed it.
    ''' </summary>
    Private Sub RestoreExePath()
        Dim ExeFullName As String = Application.ExecutablePath
        Dim PosSInstrRev As Int16
        PosSInstrRev = CShort(InStrRev(ExeFullName, IO.Path.DirectorySeparatorChar))
        ExeFullName = Mid(ExeFullName, 1, PosSInstrRev)
        System.Environment.CurrentDirectory = ExeFullName
    End Sub

    ''' <summary>
    ''' Both the exit menu and the Closing event reset the directory, so it is restored however the
    ''' form is closed.
    ''' </summary>
    Private Sub FormAtlSolnZatm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RestoreExePath()
    End Sub

    Private Sub MnuInstruct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuInstruct.Click
        Help.ShowHelp(Me, "AstrKHelp.chm")
    End Sub


End Class
