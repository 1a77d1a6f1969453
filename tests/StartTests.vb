Imports System.IO

''' <summary>J1, J11, J12, J17-J21: the window, the picture, settings and the side dialogs.</summary>
Public Class StartTests

    <Fact>
    Public Sub J1_StartOpensTheMainWindowBehindTheDemoCheck()
        Dim Forma = NovayaForma()
        ' Compares only the caption's prefix, not its full text.
        Assert.StartsWith("АстроГеография v2.5  (Рег.№ 4999) (Интернет-ДЕМО-версия", Forma.Text)
        Assert.False(Forma.btnIZ_Uranus.Enabled)
        Assert.False(Forma.CmBoxDatTUran.Enabled)
        Assert.False(Forma.DateTimePicker1.Enabled)
        Assert.Equal(FormWindowState.Minimized, Pole(Of Form)(Forma, "SwEphCalc").WindowState)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J11_PictureFileOpenSaveAndExit()
        Dim Forma = NovayaForma()
        ' GetTempFileName creates an empty file, but the path with ".png" added is a separate one
        ' written below.
        Dim Kartinka As String = Path.GetTempFileName() & ".png"
        Using Bmp As New Bitmap(720, 360)
            Graphics.FromImage(Bmp).Clear(Color.Blue)
            Bmp.Save(Kartinka, Imaging.ImageFormat.Png)
        End Using
        ' The file name is preset so that Prinyat, pressing the dialog's accept button, opens this
        ' picture.
        Forma.OpenFileDialog1.FileName = Kartinka
        SModalnymi(Sub() Forma.FileOpen.PerformClick(), AddressOf Prinyat)
        Assert.Equal(720, Forma.PictureBox1.Image.Width)
        ' A 720-pixel-wide picture gives glKoefXY 0.5: at zoom 100, longitude +180 maps to x = 360
        ' / 0.5 = 720, the right edge.
        Assert.Equal(0.5, Pole(Of Double)(Forma, "glKoefXY"))
        ' Open, then cancelled: the picture and its scale stay.
        Forma.MashtRis.Value = 200
        ' With no answer given, SModalnymi closes the dialog, which acts as a cancel.
        SModalnymi(Sub() Forma.FileOpen.PerformClick())
        Assert.Equal(200D, Forma.MashtRis.Value)

        Dim Jpeg As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".jpg")
        Forma.SaveFileDialog1.FileName = Jpeg
        SModalnymi(Sub() Forma.MenuImageSave.PerformClick(), AddressOf Prinyat)
        Dim Bajty() As Byte = File.ReadAllBytes(Jpeg)
        ' FF D8 is the JPEG start-of-image marker.
        Assert.Equal(New Byte() {&HFF, &HD8}, Bajty.Take(2).ToArray())
        ' Save as, then cancelled: the file saved before is not written again.
        File.Delete(Jpeg)
        SModalnymi(Sub() Forma.MenuImageSave.PerformClick())
        Assert.False(File.Exists(Jpeg))
        ' Saved again so the file exists to be reopened.
        SModalnymi(Sub() Forma.MenuImageSave.PerformClick(), AddressOf Prinyat)
        ' The saved JPEG opens and is drawn under the lines.
        Forma.OpenFileDialog1.FileName = Jpeg
        SModalnymi(Sub() Forma.FileOpen.PerformClick(), AddressOf Prinyat)
        Application.DoEvents()
        Dim Narisovano As New Bitmap(1, 1)
        Graphics.FromImage(Narisovano).CopyFromScreen(Forma.PictureBox1.PointToScreen(New Point(360, 300)), Point.Empty, New Size(1, 1))
        ' Loose bounds on blue and red allow for JPEG compression changing the exact colour.
        Assert.True(Narisovano.GetPixel(0, 0).B > 200 AndAlso Narisovano.GetPixel(0, 0).R < 50)

        Forma.mnuExit.PerformClick()
        Assert.True(Forma.IsDisposed)
    End Sub

    <Fact>
    Public Sub J12_HiddenImageMenusProcessAndTurnThePicture()
        Dim Forma = NovayaForma()
        ' A 40×20 white bitmap with its left 10 columns black.
        Dim Bmp As New Bitmap(40, 20)
        Using G = Graphics.FromImage(Bmp)
            G.Clear(Color.White)
            G.FillRectangle(Brushes.Black, 0, 0, 10, 20)
        End Using
        Forma.PictureBox1.Image = Bmp
        Forma.RotateLeft.PerformClick()
        ' Turning left makes it 20 wide and 40 high, and the black strip moves to the bottom rows,
        ' so (5, 39) is black.
        Assert.Equal(20, Forma.PictureBox1.Image.Width)
        Assert.Equal(Color.Black.ToArgb, CType(Forma.PictureBox1.Image, Bitmap).GetPixel(5, 39).ToArgb)
        Forma.RotateRight.PerformClick()
        ' Turning right restores the original layout, with black in column 0.
        Assert.Equal(Color.Black.ToArgb, CType(Forma.PictureBox1.Image, Bitmap).GetPixel(0, 5).ToArgb)
        ' Emboss turns a plain area mid-grey; the others keep it.
        Forma.ProcessEmboss.PerformClick()
        ' A plain area, with no neighbour differences, comes out of emboss as 128 grey; the later
        ' filters keep a uniform area unchanged.
        Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb, CType(Forma.PictureBox1.Image, Bitmap).GetPixel(2, 5).ToArgb)
        For Each Punkt In {Forma.ProcessSharpen, Forma.ProcessSmooth, Forma.ProcessDiffuse}
            Punkt.PerformClick()
            Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb, CType(Forma.PictureBox1.Image, Bitmap).GetPixel(5, 10).ToArgb)
        Next
        Assert.Equal("Обработка изображения завершена", Forma.Text)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J17_SettingsAreSavedToAstroGeoIniAndLoadedAtTheNextStart()
        Dim Forma = NovayaForma()
        Dim Nastr = Pole(Of NastrParam)(Forma, "NastrParam")
        Try
            SModalnymi(Sub() Forma.Parametry.PerformClick(),
                       Sub(Dialog)
                           Nastr.cmb6.SelectedIndex = 3
                           Nastr.nudOrbLinij.Value = 5
                           Nastr.rdbInterp2.Checked = True
                           Nastr.BtnSaveConf.PerformClick()
                       End Sub)
            ' The INI path's backslashes are replaced with slashes so the file can be found on a
            ' Unix file system.
            Assert.Contains("glJUP2K=3", IO.File.ReadAllText(Form1.sAstroGeoINIFile.Replace("\", "/")))
            ' The shared value is cleared so the new form can only get 3 back by reading the INI
            ' file.
            Form1.glPL2K(5) = 0
            Dim Novaya = NovayaForma()
            Dim Nastr2 = Pole(Of NastrParam)(Novaya, "NastrParam")
            Assert.Equal(3, Nastr2.cmb6.SelectedIndex)
            Assert.Equal(3, Form1.glPL2K(5))
            Assert.Equal(5D, Nastr2.nudOrbLinij.Value)
            ' The chosen radio button is stored as 2 in the shared value, which NovayaForma sets
            ' to 1.
            Assert.Equal(2, Form1.glIn1AKGL2Per)

            ' Место2 shows the second place in the menu; formatting keeps its signs.
            SModalnymi(Sub() Novaya.mnuPLACE2.PerformClick(),
                       Sub(Dialog)
                           ' The text holds degrees.minutes, and both "." and "," are used as
                           ' separators: "-34.37" becomes 34S37 and -(34 + 37/60).
                           Nastr2.glShir2geolat.Text = "-34.37"
                           Nastr2.glDolg2geolon.Text = "-58,23"
                           Nastr2.BtnClose.PerformClick()
                       End Sub)
            Assert.Equal("Место2: 34S37 058W23", Novaya.mnuPLACE2.Text)
            Assert.Equal(-(34 + 37 / 60), Form1.glShir2lat, 6)
            Assert.Equal(-(58 + 23 / 60), Form1.glDolg2lon, 6)
            Novaya.Close()
        Finally
            ' The INI file is deleted in Finally so later tests start without these settings.
            IO.File.Delete(Form1.sAstroGeoINIFile.Replace("\", "/"))
        End Try
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J18_UranusCardsAreReadBehindTheDemoCheck()
        Dim Forma = NovayaForma()
        Assert.False(Forma.btnIZ_Uranus.Enabled)
        Dim Papka As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Papka)
        ' Three cards, of which the first two are identical.
        IO.File.WriteAllText(IO.Path.Combine(Papka, "card.tm"),
            "[CARD1]" & vbLf & "DATER=05.03.1970 10:30" & vbLf & "NAME=Ivanov" & vbLf & "LAT=59.56" & vbLf & "LON=30.18" & vbLf &
            "[CARD2]" & vbLf & "DATER=05.03.1970 10:30" & vbLf & "NAME=Ivanov" & vbLf & "LAT=59.56" & vbLf & "LON=30.18" & vbLf &
            "[CARD3]" & vbLf & "DATER=12.07.1985 18:05" & vbLf & "NAME=Petrov" & vbLf & "LAT=48.51" & vbLf & "LON=2.21" & vbLf)
        Form1.glPath_Uranus = Papka
        ' The code behind the disabled button, as the button would call it.
        Vyzvat(Forma, "btnIZ_Uranus_Click", Forma.btnIZ_Uranus, EventArgs.Empty)
        ' The duplicate card is merged, giving 2 entries; the last card read is selected and fills
        ' the place fields.
        Assert.Equal(2, Forma.CmBoxDatTUran.Items.Count)
        Assert.Equal("12.07.1985 18:05 Petrov", Forma.CmBoxDatTUran.Text)
        Assert.Equal("48.51", Forma.glShir_geolat.Text)
        Assert.Equal("2.21", Forma.glDolg_geolon.Text)
        ' With the second-date option on, the selection fills the second date and NastrParam's
        ' second place.
        Forma.rdbToDat2.Checked = True
        Forma.CmBoxDatTUran.SelectedIndex = 0
        Assert.Equal("05.03.1970 10:30", Forma.txbDataVr2.Text)
        Assert.Equal("59.56", Pole(Of NastrParam)(Forma, "NastrParam").glShir2geolat.Text)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J19_J20_EclipseAtlasAndAboutDialogs()
        Dim Forma = NovayaForma()
        Dim Shirina As Integer
        SModalnymi(Sub() Forma.mnuAtlasPutejSolnZatm.PerformClick(),
                   Sub(Dialog)
                       Dim Atlas = CType(Dialog, AtlSolnZatm)
                       Atlas.ViewNormal.PerformClick()
                       Atlas.ViewZoomIn.PerformClick()
                       ' The width is read inside the answer callback, while the dialog is still
                       ' open.
                       Shirina = Atlas.PictureBox1.Width
                       Atlas.mnuExit.PerformClick()
                   End Sub)
        Assert.Equal(1584, Shirina)
        Dim Pokazano As String = ""
        SModalnymi(Sub() Forma.MnuAbout.PerformClick(),
                   Sub(Dialog)
                       Pokazano = Dialog.Text
                       CType(Dialog, FormAbout).btnOK.PerformClick()
                   End Sub)
        Assert.Equal("О программе", Pokazano)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub EclipseAtlasEditsOpensAtItsZoomAndCancels()
        Dim Forma = NovayaForma()
        ' Shown modelessly, so DoEvents gives it its handle and layout before keys are sent.
        Dim Atlas As New AtlSolnZatm()
        Atlas.Show()
        Application.DoEvents()
        ' Delete edits the zoom box; the File menu does not take the key.
        Dim Vvod As TextBox = Atlas.MashtRis.Controls.OfType(Of TextBox)().First()
        Dim Bylo As String = Vvod.Text
        Vvod.Select(0, 0)
        ' Klavisha lets PreProcessMessage act first, so a File-menu shortcut on Delete would take
        ' the key before the box sees it.
        Klavisha(Vvod, Keys.Delete)
        Assert.Equal(Bylo.Substring(1), Vvod.Text)

        ' A picture opened at the box's zoom: the right edge of the box is longitude +180.
        Dim Kartinka As String = Path.GetTempFileName() & ".png"
        Using Bmp As New Bitmap(400, 100)
            Bmp.Save(Kartinka, Imaging.ImageFormat.Png)
        End Using
        Atlas.OpenFileDialog1.FileName = Kartinka
        SModalnymi(Sub() Atlas.FileOpen.PerformClick(), AddressOf Prinyat)
        Assert.Equal(400, Atlas.PictureBox1.Image.Width)
        ' glKoefXY × width / zoom − 180 = 180 means the picture's width covers 360 degrees at the
        ' current zoom.
        Assert.Equal(180, Pole(Of Double)(Atlas, "glKoefXY") * Atlas.PictureBox1.Width / (Atlas.MashtRis.Value / 100) - 180, 6)

        ' Cancelled Open and Save as: the turned picture stays, nothing is written.
        Atlas.RotateLeft.PerformClick()
        SModalnymi(Sub() Atlas.FileOpen.PerformClick())
        ' After turning left, the 400×100 picture is 100 wide; the cancelled Open leaves it as it
        ' is.
        Assert.Equal(100, Atlas.PictureBox1.Image.Width)
        Dim Jpeg As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".jpg")
        Atlas.SaveFileDialog1.FileName = Jpeg
        SModalnymi(Sub() Atlas.MenuImageSave.PerformClick(), AddressOf Prinyat)
        File.Delete(Jpeg)
        SModalnymi(Sub() Atlas.MenuImageSave.PerformClick())
        Assert.False(File.Exists(Jpeg))
        ' The test created this window itself, so it disposes of it.
        Atlas.Dispose()
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J21_HelpStartsTheViewerWithAstrKHelpChm()
        Dim Forma = NovayaForma()
        Dim Skript As String = IO.Path.GetTempFileName(), Vyvod As String = Skript & ".out"
        ' A shell script that writes its arguments to Vyvod; it is marked executable and named as
        ' the help viewer through the environment variable.
        IO.File.WriteAllText(Skript, "#!/bin/sh" & vbLf & "echo ""$@"" > " & Vyvod & vbLf)
        Process.Start("chmod", "+x " & Skript).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Skript)
        Forma.MnuInstruct.PerformClick()
        ' The viewer runs as a separate process, so the test polls for its output for up to 50 ×
        ' 100 ms = 5 seconds.
        For i As Integer = 1 To 50
            If IO.File.Exists(Vyvod) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("AstrKHelp.chm", IO.File.ReadAllText(Vyvod))
        Forma.Close()
    End Sub

End Class
