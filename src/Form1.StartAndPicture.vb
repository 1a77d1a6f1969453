' The main form's startup and picture work: on load it reads INI settings, fills shared arrays
' from two tab-separated data files and prepares the map picture, and its menu handlers then load,
' filter, zoom, rotate and flip that picture. Zoom is held as a percentage in MashtRis, whose
' changes reach NewPictWHLT to resize PictureBox1. glKoefXY, the degrees per image pixel, is set
' at load and whenever a new image is opened, and the click handler uses it with the zoom to turn
' a click into latitude and longitude. The filters all read from a private copy of the image and
' write into the shared bmap, which is shown as they go.
Imports System
Imports System.IO

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Imports System.Runtime.InteropServices
Imports System.Resources


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads one key through the Win32 GetPrivateProfileString call into a 255-character buffer and
    ''' keeps only the characters the call reports as copied, so longer values come back cut short
    ''' and a missing key yields sDefault.
    ''' </summary>
    Public Shared Function sGetINI(ByVal sINIFile As _
    String, ByVal sSection As String, ByVal sKey _
    As String, ByVal sDefault As String) As String
        Dim sTmp As String, sTmpSize As Integer

        sTmp = Space(255)
        sTmpSize = GetPrivateProfileString(sSection, sKey, _
                   sDefault, sTmp, 255, sINIFile)
        Return sTmp.Substring(0, sTmpSize)

    End Function

    ''' <summary>
    ''' CR and LF become null characters before the native call, which reads the string only up to
    ''' its first null, so a multi-line value is stored only up to its first line break.
    ''' </summary>
    Public Shared Sub WriteINI(ByVal sINIFile As String, _
    ByVal sSection As String, ByVal sKey As String, _
    ByVal sValue As String)
        sValue = sValue.Replace(vbCr, Chr(0))
        sValue = sValue.Replace(vbLf, Chr(0))
        WritePrivateProfileString(sSection, sKey, sValue, sINIFile)
    End Sub

    ''' <summary>
    ''' Maps the stored number with a square root: for OldRGN 9772, Fff is 100 and the result is 10
    ''' - 10 = 0; at or below 9672 the result is 4999. The Double result is rounded when it is
    ''' assigned to the Integer return value.
    ''' </summary>
    Private Function FNewRGN(ByVal OldRGN As Integer) As Integer
        Dim Fff As Double = (OldRGN - 9673 + 1)
        If Fff > 0 Then
            FNewRGN = Math.Sqrt(Fff) - 10

        Else
            FNewRGN = 4999
        End If

    End Function


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Degrees of longitude per image pixel, so the full image width spans 360 degrees; for a
        ' 1440-pixel image this is 0.25.
        glKoefXY = 360 / PictureBox1.Image.Width

        Panel1.AutoScroll = True

        Dim sStrToStor As String

        Dim mas_stolb(4) As String


        ' The numeric default 0 is passed as the string "0", and the string result is converted
        ' implicitly when it is stored in gl_RGN.
        gl_RGN = sGetINI(sAstroGeoINIFile, "Settings", "RGN", 0)

        gl_RGN = FNewRGN(gl_RGN)

        Me.Text = glNazvVersProgRus + "  (Рег.№ " + gl_RGN.ToString + ")"

        NastrParam.ZagrParamINI()

        ' Добавляет шрифт ASTGEO.TTF
        sStrToStor = "ASTGEO.TTF"
        ' AddFontResource is the Win32 call that makes the font file available to the session and
        ' returns the number of fonts it added.
        gl_Reg = AddFontResource(sStrToStor)
        DateTimePicker1.Enabled = False
        bthDataVr2.Enabled = True
        CmBoxDatTUran.Enabled = False
        txbDataVr2.Enabled = True
        btnIZ_Uranus.Enabled = False
        gl_Reg = 0

        Me.Text = Me.Text + " (Интернет-ДЕМО-версия: о программе см. сайт http://www.astro-vendor.example/)"

        txbDataVr2.Text = "02.06.2009 23:50"

        Dim sStrFromFile As String
        ' -1 means no rows yet; each row read raises the count first, so the count ends as the
        ' last valid index, and it stays -1 when a file is missing or empty.
        glKolNP = -1
        glKolSO = -1
        If File.Exists("world_t.txt") Then
            Dim readerFW As StreamReader = New StreamReader("world_t.txt")
            Do
                ' читаем каждую строчку.
                sStrFromFile = readerFW.ReadLine()

                If sStrFromFile Is Nothing Then
                    Exit Do

                End If
                glKolNP = glKolNP + 1
                ' ReDim Preserve can grow only the last dimension, which is why the row index is
                ' the second dimension of each array.
                ReDim Preserve KoorShDol(2, glKolNP)
                ReDim Preserve NaselG(glKolNP)
                ReDim Preserve NazvG(1, glKolNP)

                ' Each line needs at least six tab-separated columns, or the indexing below
                ' throws. Val reads numbers with a dot as decimal separator whatever the culture
                ' and stops at the first character it cannot parse.
                mas_stolb = sStrFromFile.Split(vbTab)

                KoorShDol(0, glKolNP) = Val(mas_stolb(1))
                KoorShDol(1, glKolNP) = Val(mas_stolb(2))
                KoorShDol(2, glKolNP) = Val(mas_stolb(3))

                ' Builds a sort key that orders rows by column 3, then column 0, both descending:
                ' for column 3 = 2, column 0 = 5 and row 7 the key is -(2e13 + 5e6 + 7). The
                ' negation turns the ascending Array.Sort into a descending order, and with
                ' whole-number values and fewer than a million rows the row index sits in the last
                ' six digits.
                NaselG(glKolNP) = -(Val(mas_stolb(3)) * 10 ^ 6 * 10 ^ 7 + Val(mas_stolb(0)) * 10 ^ 6 + glKolNP)

                NazvG(0, glKolNP) = mas_stolb(4)
                NazvG(1, glKolNP) = mas_stolb(5)

            Loop While sStrFromFile IsNot Nothing
            readerFW.Close()

            Array.Sort(NaselG)

        End If

        ' Same reading pattern as above, but four numeric columns go into gKoSO and no sort key is
        ' built.
        If File.Exists("str_obl2.txt") Then
            Dim readerFW As StreamReader = New StreamReader("str_obl2.txt")
            Do
                ' читаем каждую строчку.
                sStrFromFile = readerFW.ReadLine()

                If sStrFromFile Is Nothing Then
                    Exit Do

                End If
                glKolSO = glKolSO + 1
                ReDim Preserve gKoSO(3, glKolSO)
                ReDim Preserve gNazSO(1, glKolSO)

                mas_stolb = sStrFromFile.Split(vbTab)

                gKoSO(0, glKolSO) = Val(mas_stolb(0))
                gKoSO(1, glKolSO) = Val(mas_stolb(1))
                gKoSO(2, glKolSO) = Val(mas_stolb(2))
                gKoSO(3, glKolSO) = Val(mas_stolb(3))

                gNazSO(0, glKolSO) = mas_stolb(4)
                gNazSO(1, glKolSO) = mas_stolb(5)

            Loop While sStrFromFile IsNot Nothing
            readerFW.Close()
        End If

        DateTimePicker1.CustomFormat = "dd.MM.yyyy HH:mm"

        ' Visual Basic date literals are always read as month/day/year, whatever the culture.
        DateTimePicker1.Value = #12/20/1946#

        DateTimePicker1.CustomFormat = "dd.MM.yyyy HH:mm"


        If gl_Reg = 1307 Then
            btnIZ_Uranus_Click(sender, e)
        End If

        RaschDatTim_1_2()

        SwEphCalc.WindowState = FormWindowState.Minimized
        ' The form's auto-scaling has stretched the picture box since MashtRis sized it.
        NewPictWHLT()

    End Sub

    ''' <summary>
    ''' Opening a picture resets the zoom to 100 percent, sizes the picture box to the image and
    ''' recalculates glKoefXY for the new width.
    ''' </summary>
    Private Sub FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileOpen.Click
        'Programm Inhaltsverzeichnis ermitteln
        Dim sAppPath As String

        sAppPath = System.IO.Directory.GetCurrentDirectory()

        OpenFileDialog1.Filter = "Images|*.GIF;*.TIF;*.JPG;*.BMP;*.EMF;*.PNG"
        OpenFileDialog1.InitialDirectory = sAppPath
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If
        ' Set before the new image is assigned, so any ValueChanged resize applies to the old
        ' image and the sizes set below then win.
        MashtRis.Value = 100
        PictureBox1.Image = New Bitmap(Image.FromFile(OpenFileDialog1.FileName))

        PictureBox1.Height = PictureBox1.Image.Height
        PictureBox1.Width = PictureBox1.Image.Width

        glKoefXY = 360 / PictureBox1.Width
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Closing the main form ends Application.Run and so the program.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each pixel becomes 128 plus the absolute difference from its lower-right neighbour, capped
    ''' at 255: red 200 against 150 gives 178. Flat areas turn mid-grey and edges turn lighter.
    ''' </summary>
    Private Sub ProcessEmboss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessEmboss.Click
        ' bmap is what is displayed and written to, while bm below is a separate copy that is only
        ' read, so writes never feed into later reads.
        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        ' loop index variables
        Dim x As Integer, y As Integer

        ' Red, Green and Blue "Intensity" variables
        Dim R As Integer, G As Integer, B As Integer

        ' width to "emboss" in X and Y directions
        Dim Xdiff As Integer = 1, Ydiff As Integer = 1

        ' Original image
        Dim bm As New Bitmap(PictureBox1.Image)

        ' Values of x and y color
        Dim C0 As Color, C1 As Color

        ' Loop through all pixels (barring the edges)
        With bm
            ' Stopping one short of the last row and column keeps x + 1 and y + 1 inside the
            ' image, and that row and column keep their original colours.
            For y = 0 To .Height - 2
                For x = 0 To .Width - 2

                    C0 = .GetPixel(x, y)
                    C1 = .GetPixel(x + Xdiff, y + Ydiff)

                    R = Math.Min(Math.Abs(CInt(C0.R) - C1.R) + 128, 255)
                    G = Math.Min(Math.Abs(CInt(C0.G) - C1.G) + 128, 255)
                    B = Math.Min(Math.Abs(CInt(C0.B) - C1.B) + 128, 255)
                    bmap.SetPixel(x, y, Color.FromArgb(R, G, B))
                Next
                ' Every tenth row repaints the picture and shows progress in the form title.
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    PictureBox1.Refresh()
                    Me.Text = (Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString + "%")
                End If
            Next
        End With

        PictureBox1.Refresh()

        Me.Text = "Создание рельефного изображения завершено"

    End Sub

    ''' <summary>
    ''' Pushes each pixel away from its upper-left neighbour, by half the difference for red and
    ''' blue and by 0.7 for green, then clamps to 0-255.
    ''' </summary>
    Private Sub ProcessSharpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessSharpen.Click
        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        ' loop index variables
        Dim x As Integer, y As Integer

        ' Red, Green and Blue "Intensity" variables
        Dim R As Integer, G As Integer, B As Integer

        ' width to "emboss" in X and Y directions
        Dim Xdiff As Integer = 1, Ydiff As Integer = 1

        ' Original image
        Dim bm As New Bitmap(PictureBox1.Image)

        ' Loop through all pixels (barring the edges)
        With bm
            For y = Xdiff To .Height - Xdiff - 1
                For x = Ydiff To .Width - Ydiff - 1
                    ' Worked example: red 100 with an upper-left red of 60 gives 100 + 0.5 * 40 =
                    ' 120. The outer ring of pixels is skipped so x - 1 and y - 1 stay inside.
                    R = .GetPixel(x, y).R + 0.5 * (CInt(.GetPixel(x, y).R) - .GetPixel(x - Xdiff, y - Ydiff).R)
                    G = .GetPixel(x, y).G + 0.7 * (CInt(.GetPixel(x, y).G) - .GetPixel(x - Xdiff, y - Ydiff).G)
                    B = .GetPixel(x, y).B + 0.5 * (CInt(.GetPixel(x, y).B) - .GetPixel(x - Xdiff, y - Ydiff).B)
                    R = Math.Min(Math.Max(R, 0), 255)
                    G = Math.Min(Math.Max(G, 0), 255)
                    B = Math.Min(Math.Max(B, 0), 255)
                    bmap.SetPixel(x, y, Color.FromArgb(R, G, B))
                Next
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    Me.Text = (Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString + "%")
                    PictureBox1.Refresh()
                End If

            Next
        End With

        PictureBox1.Refresh()

        Me.Text = "Увеличение резкости изображения завершено"

    End Sub

    ''' <summary>
    ''' Replaces each inner pixel with the mean of its 3 x 3 neighbourhood, read from the untouched
    ''' copy bm.
    ''' </summary>
    Private Sub ProcessSmooth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessSmooth.Click

        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        ' loop index variables
        Dim x As Integer, y As Integer

        ' Red, Green and Blue "Intensity" variables
        Dim R As Integer, G As Integer, B As Integer

        'image width to "smooth" in X and Y directions
        Dim Xdiff As Integer = 1, Ydiff As Integer = 1

        ' Original image
        Dim bm As New Bitmap(PictureBox1.Image)

        ' Loop through all pixels (barring the edges)
        With bm
            For y = Xdiff To .Height - Xdiff - 1
                For x = Ydiff To .Width - Ydiff - 1
                    ' color averaging for smoothing
                    R = (CInt(.GetPixel(x - 1, y - 1).R) + .GetPixel(x - 1, y).R + .GetPixel(x - 1, y + 1).R + .GetPixel(x, y - 1).R + .GetPixel(x, y).R + .GetPixel(x, y + 1).R + .GetPixel(x + 1, y - 1).R + .GetPixel(x + 1, y).R + .GetPixel(x + 1, y + 1).R) / 9
                    G = (CInt(.GetPixel(x - 1, y - 1).G) + .GetPixel(x - 1, y).G + .GetPixel(x - 1, y + 1).G + .GetPixel(x, y - 1).G + .GetPixel(x, y).G + .GetPixel(x, y + 1).G + .GetPixel(x + 1, y - 1).G + .GetPixel(x + 1, y).G + .GetPixel(x + 1, y + 1).G) / 9
                    B = (CInt(.GetPixel(x - 1, y - 1).B) + .GetPixel(x - 1, y).B + .GetPixel(x - 1, y + 1).B + .GetPixel(x, y - 1).B + .GetPixel(x, y).B + .GetPixel(x, y + 1).B + .GetPixel(x + 1, y - 1).B + .GetPixel(x + 1, y).B + .GetPixel(x + 1, y + 1).B) / 9

                    R = Math.Min(Math.Max(R, 0), 255)
                    G = Math.Min(Math.Max(G, 0), 255)
                    B = Math.Min(Math.Max(B, 0), 255)
                    bmap.SetPixel(x, y, Color.FromArgb(R, G, B))
                Next
                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    PictureBox1.Refresh()

                    Me.Text = (Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString + "%")
                End If

            Next
        End With
        PictureBox1.Refresh()

        Me.Text = "Cглаживание изображения завершено"

    End Sub

    ''' <summary>
    ''' Copies each pixel from a randomly chosen pixel up to two steps away in each direction,
    ''' giving a grainy, scattered look.
    ''' </summary>
    Private Sub ProcessDiffuse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessDiffuse.Click

        bmap = New Bitmap(PictureBox1.Image)
        PictureBox1.Image = bmap

        ' loop index variables
        Dim x As Integer, y As Integer

        ' Red, Green and Blue "Intensity" variables
        Dim R As Integer, G As Integer, B As Integer

        'image width to "smooth" in X and Y directions
        Dim Xdiff As Integer, Ydiff As Integer

        ' Original image
        Dim bm As New Bitmap(PictureBox1.Image)

        ' Values of x and y color
        Dim C1 As Color

        ' Loop through all pixels (barring the edges)
        With bm
            ' A three-pixel margin keeps x + Xdiff and y + Ydiff, at most two steps away, inside
            ' the bitmap.
            For y = 3 To .Height - 3
                For x = 3 To .Width - 3
                    ' Rnd() * 4 - 2 lies in [-2, 2) and is rounded to an Integer, so offsets run
                    ' from -2 to 2.
                    Xdiff = (Rnd() * 4) - 2
                    Ydiff = (Rnd() * 4) - 2
                    ' The three reads use the same coordinates, so R, G and B all come from one
                    ' source pixel.
                    C1 = .GetPixel(x + Xdiff, y + Ydiff)
                    R = C1.R
                    C1 = .GetPixel(x + Xdiff, y + Ydiff)
                    G = C1.G
                    C1 = .GetPixel(x + Xdiff, y + Ydiff)
                    B = C1.B
                    bmap.SetPixel(x, y, Color.FromArgb(R, G, B))
                Next
                Me.Text = (Int((100 * y) / (.Height - 2)).ToString + "%")

                If y Mod 10 = 0 Then
                    PictureBox1.Invalidate()
                    PictureBox1.Refresh()
                    Me.Text = (Int((100 * y) / (PictureBox1.Image.Height - 2)).ToString + "%")
                End If

            Next
        End With

        PictureBox1.Refresh()

        Me.Text = "Обработка изображения завершена"

    End Sub

    ''' <summary>
    ''' Restores the picture box to the image's pixel size at the top-left of the panel and sets the
    ''' zoom control back to 100.
    ''' </summary>
    Private Sub ViewNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewNormal.Click
        PictureBox1.Width = PictureBox1.Image.Width
        PictureBox1.Height = PictureBox1.Image.Height
        PictureBox1.Left = 0
        PictureBox1.Top = 0
        MashtRis.Value = 100
    End Sub

    ''' <summary>
    ''' Sizes the picture box to the image size times the MashtRis percentage: an 800-pixel-wide
    ''' image at 150 becomes 1200 pixels wide.
    ''' </summary>
    Private Sub NewPictWHLT()
        Dim W As Integer, H As Integer

        W = PictureBox1.Width
        H = PictureBox1.Height

        PictureBox1.Width = Convert.ToInt32((PictureBox1.Image.Width * MashtRis.Value) / 100)
        PictureBox1.Height = Convert.ToInt32((PictureBox1.Image.Height * MashtRis.Value) / 100)

        Try
            PictureBox1.Refresh()

        Catch Exc As Exception
            MsgBox("Exception PictureBox1.Refresh()" & vbCrLf & Exc.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Every change of the zoom value, from the control or from code, resizes the picture box.
    ''' </summary>
    Private Sub MashtRis_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MashtRis.ValueChanged
        NewPictWHLT()

    End Sub

    ''' <summary>
    ''' Steps the zoom down by 10 percentage points, and ValueChanged then resizes the picture box.
    ''' </summary>
    Private Sub ViewZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewZoomOut.Click
        MashtRis.Value -= 10

    End Sub

    Private Sub ViewZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewZoomIn.Click
        MashtRis.Value += 10
    End Sub

    ''' <summary>
    ''' The image is rotated in place, and the box width is recalculated from its current height and
    ''' the rotated image's aspect ratio: a box 400 high with a 600 x 800 image becomes 300 wide.
    ''' </summary>
    Private Sub RotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateLeft.Click
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
        PictureBox1.Width = CInt((PictureBox1.Height * PictureBox1.Image.Width) / PictureBox1.Image.Height)

    End Sub

    Private Sub RotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateRight.Click
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PictureBox1.Width = CInt((PictureBox1.Height * PictureBox1.Image.Width) / PictureBox1.Image.Height)

    End Sub

    Private Sub FlipH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipH.Click
        PictureBox1.Image.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PictureBox1.Refresh()
    End Sub

    Private Sub FlipV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipV.Click
        ' Rotating by 180 degrees and then flipping horizontally gives the same result as a
        ' vertical flip.
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate180FlipX)
        PictureBox1.Refresh()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Dim x_polu As Integer, y_polu As Integer, Zoom_M As Double

        Dim Pen As Pen, Dolg_G As Double, Shir_G As Double

        ' PictureBox1.Location goes negative when the auto-scrolling panel is scrolled, so
        ' subtracting it adds the scroll offset. Popr_X and Popr_Y corrections that are not whole
        ' numbers are reported, as in MouseMove, and the click is skipped.
        Try
            x_polu = (((MousePosition.X - DesktopLocation.X) - Panel1.Location.X) - PictureBox1.Location.X) + CInt(NastrParam.Popr_X.Text)

            y_polu = (((MousePosition.Y - DesktopLocation.Y) - Panel1.Location.Y) - PictureBox1.Location.Y) + CInt(NastrParam.Popr_Y.Text)
        Catch AnyException As System.Exception
            MsgBox("Exception  Koor ### " & vbNewLine & AnyException.Message)
            Exit Sub
        End Try

        Zoom_M = Convert.ToDouble(MashtRis.Value) / 100
        ' Latitude falls from 90 at the top edge: with glKoefXY 0.25, zoom 200% and y_polu 400,
        ' Shir_G = 90 - 0.25 * 400 / 2 = 40.
        Shir_G = 90 - glKoefXY * y_polu / Zoom_M
        ' Click to degrees: with glKoefXY 0.25, zoom 200% and x_polu 800, Dolg_G = 0.25 * 800 / 2
        ' - 180 = -80. Dolg_G is -180 at the left edge, and Shir_G is 90 at the top edge.
        Dolg_G = glKoefXY * x_polu / Zoom_M - 180

        ' The three-pixel cross is drawn straight onto the control through CreateGraphics, so the
        ' next repaint of the picture box clears it.
        If NastrParam.chbRisPlusik.Checked Then
            Pen = New Pen(Color.Red, 1)
            Using G As Graphics = PictureBox1.CreateGraphics
                G.DrawLine(Pen, x_polu - 1, y_polu, x_polu + 1, y_polu)
                G.DrawLine(Pen, x_polu, y_polu - 1, x_polu, y_polu + 1)
            End Using
            Pen.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Sends the picker's date and time to SwEphCalc for a chart calculation. The flag and the
    ''' radio button are set before SwEphCalcPl_House is called, so both are in place when it runs.
    ''' </summary>
    Private Sub btnHoroskop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHoroskop.Click

        glClickBtnHoros = True
        Dim datDatVrAstr As DateTime = DateTimePicker1.Value

        ' A minimised window is restored to Normal before the results are shown.
        If SwEphCalc.WindowState = FormWindowState.Minimized Then
            SwEphCalc.WindowState = FormWindowState.Normal
        End If
        SwEphCalc.rdbKart1.Checked = True
        SwEphCalc.SwEphCalcPl_House(datDatVrAstr)

        Me.Refresh()

        SwEphCalc.Refresh()
    End Sub

    ''' <summary>
    ''' Euclidean distance between two points.
    ''' </summary>
    Function d_mechdu_t(ByVal u As PointF, ByVal v As PointF) As Double
        Return System.Math.Sqrt((u.X - v.X) ^ 2 + (u.Y - v.Y) ^ 2)

    End Function

    ''' <summary>
    ''' Dot product of two points treated as vectors.
    ''' </summary>
    Function dot_scal_pr(ByVal u As PointF, ByVal v As PointF) As Double
        Return u.X * v.X + u.Y * v.Y
    End Function

    ''' <summary>
    ''' Returns the perpendicular distance from P to segment P0-P1 and puts the foot of the
    ''' perpendicular in PKrR. Example: P0 (0,0), P1 (10,0) and P (4,3) give b = 0.4, foot (4,0) and
    ''' distance 3.
    ''' </summary>
    Function Distance_Point_to_Otrezok(ByVal P As PointF, ByVal P0 As PointF, ByVal P1 As PointF, ByRef PKrR As PointF) As Double

        Dim Dst As Double
        Dst = 777

        Dim v As PointF
        v.X = P1.X - P0.X
        v.Y = P1.Y - P0.Y

        Dim w As PointF
        w.X = P.X - P0.X
        w.Y = P.Y - P0.Y

        Dim c1 As Double
        c1 = dot_scal_pr(w, v)
        ' The projection lies at or before P0, so the function returns 777 and leaves PKrR
        ' unchanged; a zero-length segment also ends here because c1 is 0.
        If c1 <= 0 Then
            Return Dst
        End If

        Dim c2 As Double
        c2 = dot_scal_pr(v, v)
        ' The projection lies at or beyond P1, which gives the same 777 result.
        If c2 <= c1 Then
            Return Dst
        End If

        Dim b As Double
        ' b is the fraction along the segment where the perpendicular lands, strictly between 0
        ' and 1 at this point.
        b = c1 / c2

        Dim P_B As PointF
        P_B.X = P0.X + b * v.X
        P_B.Y = P0.Y + b * v.Y

        Dst = Math.Abs(d_mechdu_t(P, P_B))

        PKrR = P_B

        Return Dst

    End Function

End Class 'Form1
