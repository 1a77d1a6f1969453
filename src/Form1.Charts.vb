' Event handlers that tie this form's inputs to the SwEphCalc form and to the PoGorodam, ShirPeres
' and NastrParam forms. Latitude and longitude typed as degrees.minutes are turned into decimal
' degrees and copied into SwEphCalc. The coordinate-system combo and the offset button pick one of
' three AscDsc routines. A second date, typed, stepped by buttons or taken from a card list read
' from card.tm, is parsed, turned into a Julian day and passed to SwEphCalcPl_House. Most handlers
' store a shared gl* variable first and call Refresh last, so the repaint reads the new value.
Imports System.IO 'Работа с файлами ini посредством библиотеки vb
Imports System.Text 'Работа с кодировкой файлов ini посредством библиотеки vb

Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.FileSystem

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    '=======================================================================================================
    '=============================================

    '=======================================================================================================

    Private Sub glShir_geolat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles glShir_geolat.TextChanged

        ' Val only accepts a dot as the decimal separator and stops at the first other character,
        ' so "55,45" would read as 55; turning commas into dots keeps the minutes.
        glShir_geolat.Text = glShir_geolat.Text.Replace(",", ".")

        glShir_lat = StrGrMinToValDesGrad(glShir_geolat.Text)
        ' Str writes the number with a dot whatever the culture, and puts a leading space before
        ' positive values.
        SwEphCalc.geolat.Text = Str(glShir_lat)

    End Sub

    Private Sub glDolg_geolon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles glDolg_geolon.TextChanged

        ' Same comma-to-dot step as for latitude, so that Val reads the minutes part.
        glDolg_geolon.Text = glDolg_geolon.Text.Replace(",", ".")

        glDolg_lon = StrGrMinToValDesGrad(glDolg_geolon.Text)
        SwEphCalc.geolon.Text = Str(glDolg_lon)

    End Sub

    ''' <summary>
    ''' Degrees.minutes text to decimal degrees: "55.45" (55°45') gives 55.75, "-33.30" gives -33.5.
    ''' </summary>
    Public Shared Function StrGrMinToValDesGrad(ByVal sGrMin As String) As Double
        ' The absolute value is taken first so that Fix and the fraction work on a positive
        ' number; the sign is put back at the end. An empty or non-numeric string gives 0.
        Dim GrMin As Double = Math.Abs(Val(sGrMin))
        Dim Grad As Double = Fix(GrMin)
        ' The two digits after the point are read as minutes, so they are not range-checked:
        ' "10.75" gives 10 + 0.75*100/60 = 11.25.
        StrGrMinToValDesGrad = Grad + (GrMin - Grad) * 100 / 60
        If Val(sGrMin) < 0 Then StrGrMinToValDesGrad = -StrGrMinToValDesGrad
    End Function

    Private Sub cmbSistKoor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSistKoor.SelectedIndexChanged

        ' The combo index also serves as the system code read later by BtnSmeshen_Click, so the
        ' item order must stay 0, 1, 2.
        SwEphCalc.glEcl1_Equ0 = cmbSistKoor.SelectedIndex

        Select Case SwEphCalc.glEcl1_Equ0
            Case 0
                SwEphCalc.AscDscEquator()
                chkEclipt.Text = "Эклиптич."
                chkEclipt.Checked = False
                chkEclipt.ThreeState = False
                chkEclipt.ForeColor = Drawing.Color.Black

            Case 1
                SwEphCalc.AscDscEcliptic()
                chkEclipt.Text = "Эклиптич."
                chkEclipt.Checked = True
                chkEclipt.ThreeState = False
                chkEclipt.ForeColor = Drawing.Color.Black

            Case 2
                SwEphCalc.AscDscGeodet()
                chkEclipt.Text = "Экл./Экв."
                ' Setting False and then True makes the value change, so CheckedChanged is raised
                ' even when the box was already checked.
                chkEclipt.Checked = False
                chkEclipt.Checked = True
                chkEclipt.ThreeState = True
                chkEclipt.ForeColor = Drawing.Color.Gray

            Case Else
                MsgBox("NOT VALID SwEphCalc.glEcl1_Equ0=" & SwEphCalc.glEcl1_Equ0, MsgBoxStyle.Critical)

        End Select

        MashtRis.Focus() ' Переказначение фокуса на объекта формы Form1,
        ' т.к. в противном случае невозможно пользоваться клавиатурой на полях ввода SwEphCalc, 
        'а именно следующее
        SwEphCalc.Refresh()

        Refresh()

    End Sub

    Private Sub ChBKontrolN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChBKontrolN.CheckedChanged

        Refresh()

    End Sub

    Private Sub MenuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAbout.Click

        FormAbout.ShowDialog()

    End Sub

    Private Sub ChBStolitcy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChBStolitcy.CheckedChanged
        Refresh()

    End Sub

    Private Sub ChBPokazStrany_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChBPokazStrany.CheckedChanged
        Refresh()

    End Sub

    Private Sub CheckBoxEng_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEng.CheckedChanged
        ' Column of the city and country names: 0 Russian, 1 English.
        If CheckBoxEng.Checked Then
            glRus0_Eng1 = 1
        Else
            glRus0_Eng1 = 0
        End If
        Refresh()

    End Sub

    Private Sub ChBGoroda_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChBGoroda.CheckedChanged
        Refresh()

    End Sub

    Private Sub GorGTNasel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GorGTNasel.ValueChanged

        ' The value is stored before the repaint so that drawing uses the new number.
        glGT_Naselen = GorGTNasel.Value
        Me.Refresh()

    End Sub

    Private Sub btnIZ_Uranus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIZ_Uranus.Click

        Dim i, j, iCard As Integer
        Dim CARDi As String
        Dim NewDatVr As String
        Dim Lat, Lon As Double
        Dim LatLon As String

        Dim tmpLatLon(2) As String

        Dim iProsmotr As Integer
        Dim sUranCardPath As String


        If File.Exists(sAstroGeoINIFile) Then
            ' The path is read again from the INI file on each click, so edits to Path_Uranus take
            ' effect without a restart.
            glPath_Uranus = sGetINI(sAstroGeoINIFile, "Settings", "Path_Uranus", "")
        End If


        ' The list is cleared before the file check, so a missing card.tm leaves it empty.
        CmBoxDatTUran.Items.Clear()

        sUranCardPath = glPath_Uranus & "\" & "card.tm"

        If Not File.Exists(sUranCardPath) Then Exit Sub

        j = 0

        ' card.tm is read as an INI file with sections CARD1 to CARD50; a section without DATER is
        ' skipped.
        For iCard = 1 To 50

            CARDi = "CARD" & Trim(Str(iCard))

            NewDatVr = sGetINI(sUranCardPath, CARDi, "DATER", "")

            If NewDatVr <> "" Then

                ' The name is written into slot j before the duplicate test; if the card turns out
                ' to be a duplicate, j is not advanced and the next card overwrites this slot.
                CardName(j) = sGetINI(sUranCardPath, CARDi, "NAME", "")

                Lat = Val(sGetINI(sUranCardPath, CARDi, "LAT", "0"))
                ' Latitude is stored as read; longitude goes through ZnOt_180Do180 before the text
                ' is built.
                Lon = ZnOt_180Do180(Val(sGetINI(sUranCardPath, CARDi, "LON", "0")))

                ' Lat and Lon are joined with a tab so the split at 225 and 261 can recover them.
                ' ToString follows the current culture, which can give a comma; the TextChanged
                ' handlers above turn it back into a dot.
                LatLon = Lat.ToString() & Chr(9) & Lon.ToString()

                iProsmotr = 0

                If j > 0 Then

                    For i = j - 1 To 0 Step -1

                        ' A card counts as a duplicate only when DATER, NAME and the lat/lon text
                        ' all match an earlier kept entry.
                        If NewDatVr = CardDatTGMT(i) And CardName(j) = CardName(i) And LatLon = CardLatLon(i) Then
                            'Не будем Делать позапросы в базте данных. Данные о дате и времени рождения уже есть в данном файле.
                            iProsmotr = 1

                            Exit For
                        End If
                    Next
                End If

                If iProsmotr = 0 Then

                    CardDatTGMT(j) = NewDatVr
                    CardLatLon(j) = LatLon

                    j = j + 1

                    ' When the arrays are full, each is grown by one and MaxKolCard is raised to
                    ' match, so later cards still have a slot.
                    If j >= MaxKolCard Then

                        ReDim Preserve CardName(MaxKolCard + 1)
                        ReDim Preserve CardDatTGMT(MaxKolCard + 1)
                        ReDim Preserve CardLatLon(MaxKolCard + 1)

                        MaxKolCard = MaxKolCard + 1

                    End If

                End If

            End If

        Next iCard

        ' j now holds the index of the last kept card, or -1 when none was found.
        j = j - 1

        If j >= 0 Then

            For i = 0 To j

                CmBoxDatTUran.Items.Add(CardDatTGMT(i) & " " & CardName(i))

            Next

            ' The last card is shown by default, and its coordinates go to the first set or to
            ' NastrParam's second set, depending on rdbToDat1.
            CmBoxDatTUran.Text = CardDatTGMT(j) & " " & CardName(j)

            LatLon = CardLatLon(j)

            tmpLatLon = LatLon.Split(Chr(9))

            If rdbToDat1.Checked = True Then
                glShir_geolat.Text = tmpLatLon(0)
                glDolg_geolon.Text = tmpLatLon(1)
            Else
                NastrParam.glShir2geolat.Text = tmpLatLon(0)
                NastrParam.glDolg2geolon.Text = tmpLatLon(1)
            End If

        End If

    End Sub

    Private Sub CmBoxDatTUran_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmBoxDatTUran.SelectedIndexChanged

        Dim LatLonLM As String
        Dim tmpLatLon(2) As String
        Dim DatTun As String

        DatTun = CmBoxDatTUran.SelectedItem
        ' Items are built as DATER, space, NAME, so the first 16 characters are the date when
        ' DATER has the form dd.MM.yyyy HH:mm.
        DatTun = Microsoft.VisualBasic.Left(DatTun, 16)

        If Trim(DatTun) <> "" And IsDate(DatTun) = True Then

            If rdbToDat1.Checked = True Then
                DateTimePicker1.Text = DatTun
            Else
                txbDataVr2.Text = DatTun
            End If
           
            ' Combo items were added in the same order as the Card arrays, so the selected index
            ' points to the matching coordinates.
            LatLonLM = CardLatLon(CmBoxDatTUran.SelectedIndex)

            ' An unset or empty entry ends the handler, leaving the date already copied but the
            ' coordinates unchanged.
            If LatLonLM = Nothing Then Exit Sub


            tmpLatLon = LatLonLM.Split(Chr(9))

            If rdbToDat1.Checked = True Then
                glShir_geolat.Text = tmpLatLon(0)
                glDolg_geolon.Text = tmpLatLon(1)
            Else
                NastrParam.glShir2geolat.Text = tmpLatLon(0)
                NastrParam.glDolg2geolon.Text = tmpLatLon(1)
            End If
           
        End If

    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged

        Dim DatKart As Date

        DatKart = DateTimePicker1.Value

        ' The radio button is set before the calculation is called.
        SwEphCalc.rdbKart1.Checked = True

        SwEphCalc.SwEphCalcPl_House(DatKart)
        Refresh()
        SwEphCalc.Refresh()

    End Sub

    Private Sub btnPeresech_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPeresech.Click

        glGT_Naselen = GorGTNasel.Value
        ' The population value is stored first, then the cities are loaded before ShirotnPeres
        ' runs on them.
        ShirPeres.LoadGoroda()
        ShirPeres.ShirotnPeres()
        If ShirPeres.WindowState = FormWindowState.Minimized Then
            ShirPeres.WindowState = FormWindowState.Normal
        End If

    End Sub



    Private Sub chk1Karta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1Karta.CheckedChanged

        If chk1Karta.Checked = True Then
            glChk1Kar = True
        Else
            glChk1Kar = False
        End If

        'Вызов в случае наличия открытой формы отображения ТЕКУЩЕГО положения Урана на момент 1-й карты + 
        'есть место для ввода места для интерполяции на выбранной карте
        If PoGorodam.Visible Then
            PoGorodam.WindowState = FormWindowState.Normal
            PoGorodam.IzmNasPunktOrbis()
        End If


        Me.Refresh()

    End Sub

    Public Sub chk2Karta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2Karta.CheckedChanged

        If chk2Karta.Checked = True Then
            glChk2Kar = True
        Else
            glChk2Kar = False
        End If

        'Вызов в случае наличия открытой формы отображения ТЕКУЩЕГО положения Урана на момент 2-й карты + 
        'есть место для ввода места для интерполяции на выбранной карте
        If PoGorodam.Visible Then
            PoGorodam.WindowState = FormWindowState.Normal
            PoGorodam.IzmNasPunktOrbis()
        End If

        Me.Refresh()

    End Sub

    Public Sub RaschDatTim_1_2()


        Dim Era As Byte

        Dim DatVr As Date
        Dim hour_with_fraction As Double
        Dim mjd_tt As Double

        Dim rc As Integer
        Try
            ' CDate follows the current culture's date format; text it cannot parse ends the
            ' routine after the message.
            DatVr = CDate(txbDataVr2.Text)

        Catch ex As Exception

            MsgBox("Пожалуйста вводите дату и время GMT в виде: " & """" & _
                "ЧИ.МЕ.ГГГГ ЧА:MИ" & """" & "," & Chr(13) & Chr(10) & "где: ЧИ-число, " & _
                "МЕ-месяц, ГГГГ-год, ЧА-часы, МИ-минуты")
            Exit Sub

        End Try

        SwEphCalc.Day_Renamed.Text = DatVr.Day
        SwEphCalc.Month_Renamed.Text = DatVr.Month
        SwEphCalc.Year_Renamed.Text = DatVr.Year

        SwEphCalc.hour_Renamed.Text = DatVr.Hour
        SwEphCalc.minute_Renamed.Text = DatVr.Minute

        ' Minutes become a fraction of an hour, e.g. 14:30 gives 14.5.
        hour_with_fraction = DatVr.Hour + (DatVr.Minute / 60)
        ' In the Swiss Ephemeris API, flag 1 selects the Gregorian calendar.
        mjd_tt = SwEphCalc.swe_julday(DatVr.Year, DatVr.Month, DatVr.Day, hour_with_fraction, 1)

        Era = Asc("g")

        ' The Swiss Ephemeris date check takes the calendar as the character code of "g"
        ' (Gregorian) and returns nonzero for an invalid date.
        rc = SwEphCalc.swe_date_conversion(DatVr.Year, DatVr.Month, DatVr.Day, hour_with_fraction, Era, mjd_tt)
        ' The Julian day is stored before rc is tested, so glCuspidy(0, 0) is overwritten even
        ' when the date is rejected.
        SwEphCalc.glCuspidy(0, 0) = mjd_tt

        If rc <> 0 Then
            MsgBox("Illegal Date")
            Exit Sub
        End If

        SwEphCalc.SwEphCalcPl_House(Nothing)

    End Sub
    Private Sub bthDataVr2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bthDataVr2.Click

        glClickBtnHoros = False
        RaschDatTim_1_2()

    End Sub

    Private Sub txbDataVr2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbDataVr2.Validated

        glClickBtnHoros = False
        RaschDatTim_1_2()

        Refresh()

    End Sub

    Private Sub txbDataVr2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbDataVr2.TextChanged

        ' Nothing is calculated until the full "dd.MM.yyyy HH:mm" length is typed, so partial
        ' input does not raise the date-format message at each keystroke.
        If txbDataVr2.Text.Length >= 16 Then
            glClickBtnHoros = False
            RaschDatTim_1_2()

            Refresh()

        End If

    End Sub

    Public Sub PoiskInterpLinij()

        Dim PO As Double

        PO = 0 'Ищем от ЦЕНТРА ЛИНИИ 
        ' kol is filled by PoiskLinijVOrbe with the number of lines found within the orb from
        ' nudOrbLinij.
        Dim kol As Int16 = 0
        Dim StrLinVOrbe, StrInterpLin As String
        StrLinVOrbe = ""
        StrInterpLin = ""

        PoiskLinijVOrbe(PO, PoGorodam.ShirDesGr, PoGorodam.DolgDesGr, Me.PoGorodam.nudOrbLinij.Value, 0, StrLinVOrbe, kol)

        If kol > 0 Then
            GetInterpLines(StrLinVOrbe, StrInterpLin)

            If Trim(StrInterpLin) <> "" Then

                ' The file is opened in append mode in the current directory, and the whole file
                ' is loaded into RichTextBox1 after each run, so earlier results stay listed.
                Dim sw As New StreamWriter("shir_per.tmp", True, System.Text.Encoding.Default)

                sw.WriteLine(StrInterpLin)
                sw.Close()

                PoGorodam.RichTextBox1.LoadFile("shir_per.tmp", RichTextBoxStreamType.PlainText)
                PoGorodam.RichTextBox1.Refresh()
                PoGorodam.Show()
            Else

                MsgBox("Не найдено линий восхода-заката/кульминаций," & Chr(13) & Chr(10) & "попадающих в заданный орбис от выбранного города")

            End If
        End If

    End Sub

    Private Sub mnuPoGorodam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPoGorodam.Click

        glGT_Naselen = GorGTNasel.Value

        ' Fixed decimal-degree coordinates are set before the cities are loaded, and the three
        ' calls below run in this order on them.
        PoGorodam.ShirDesGr = 55.75
        PoGorodam.DolgDesGr = 37.6167


        PoGorodam.LoadGoroda()
        PoGorodam.ShirotnPeres()
        PoGorodam.IzmNasPunktOrbis()

        If PoGorodam.WindowState = FormWindowState.Minimized Then
            PoGorodam.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub MnuInstruct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInstruct.Click

        System.Windows.Forms.Help.ShowHelp(Me, "AstrKHelp.chm")

    End Sub

    Private Sub IzmDatuVr2(ByVal ZnakIzm As Integer)

        Dim DatVr As Date
        Dim NewDatVr As Date

        Try
            ' Unlike RaschDatTim_1_2, text that cannot be parsed is ignored here without a
            ' message.
            DatVr = CDate(txbDataVr2.Text)
        Catch ex As Exception
            Exit Sub
        End Try

        ' glPeriodIzm2K picks the unit (0 minutes, 1 hours, 2 days, 3 months, 4 years), and the
        ' step is glVelichIzm2K times ZnakIzm. Any other value leaves NewDatVr at its default
        ' Date. AddMonths clamps the day, so day 31 plus one month into a 30-day month gives day
        ' 30.
        Select Case glPeriodIzm2K

            Case 0
                NewDatVr = DatVr.AddMinutes(ZnakIzm * glVelichIzm2K)
            Case 1
                NewDatVr = DatVr.AddHours(ZnakIzm * glVelichIzm2K)
            Case 2
                NewDatVr = DatVr.AddDays(ZnakIzm * glVelichIzm2K)
            Case 3
                NewDatVr = DatVr.AddMonths(ZnakIzm * glVelichIzm2K)
            Case 4
                NewDatVr = DatVr.AddYears(ZnakIzm * glVelichIzm2K)

        End Select


        ' The 16-character format normally also raises txbDataVr2_TextChanged, which runs the
        ' calculation before the explicit call below.
        txbDataVr2.Text = Format(NewDatVr, "dd.MM.yyyy HH:mm")

        glClickBtnHoros = False
        RaschDatTim_1_2()

        Refresh()

    End Sub
    Private Sub btnUmDT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUmDT2.Click
        IzmDatuVr2(-1)
    End Sub

    Private Sub btnUvDT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUvDT2.Click
        IzmDatuVr2(1)
    End Sub

    Private Sub BtnSmeshen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSmeshen.Click

        ' Each click toggles the offset mode.
        glSmeshenVkl = Not glSmeshenVkl

        If CBool(glSmeshenVkl) Then
            BtnSmeshen.Text = "Смещен.+"
            BtnSmeshen.ForeColor = Color.Red

            glSunMC1Karty = SwEphCalc.glMC_IC(0, 0, 1)
            ' The current second value is saved when the offset is switched on, so switching it
            ' off can restore it.
            glOLDSunMC2Karty = glSunMC2Karty
            ' The offset is the ZnOt_180Do180 of the difference between the second value and the
            ' first value taken from glMC_IC(0, 0, 1).
            glVelSmesh2Karty = ZnOt_180Do180(glSunMC2Karty - glSunMC1Karty)

        Else
            BtnSmeshen.Text = "Смещен.-"
            BtnSmeshen.ForeColor = Color.Black

            glSunMC1Karty = SwEphCalc.glMC_IC(0, 0, 1)
            glSunMC2Karty = glOLDSunMC2Karty

            glVelSmesh2Karty = ZnOt_180Do180(glSunMC2Karty - glSunMC1Karty)

        End If

        ' The offset changes the lines, so the routine for the current coordinate system is rerun,
        ' as in cmbSistKoor_SelectedIndexChanged.
        Select Case SwEphCalc.glEcl1_Equ0

            Case 0

                SwEphCalc.AscDscEquator()

            Case 1

                SwEphCalc.AscDscEcliptic()

            Case 2

                SwEphCalc.AscDscGeodet()

            Case Else

                MsgBox("NOT VALID SwEphCalc.glEcl1_Equ0=" & SwEphCalc.glEcl1_Equ0, MsgBoxStyle.Critical)

        End Select

        ' The second date is recalculated with the new offset before the repaint.
        RaschDatTim_1_2()
        Refresh()


    End Sub

End Class
