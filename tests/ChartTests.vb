Imports SwissEphemerisClasses

''' <summary>J2-J7 and J17's effect: both charts, their lines and houses (SwEphCalc).</summary>
Public Class ChartTests

    ''' <summary>
    ''' Folds any angle into [-180, 180). VB Mod keeps the dividend's sign, so adding 540 after the
    ''' first Mod makes the value positive. Example: 190 gives 730 Mod 360 = 10, minus 180 = -170.
    ''' -190 gives 350 - 180 = 170. 180 itself becomes -180.
    ''' </summary>
    Shared Function Norm180(ByVal x As Double) As Double
        x = ((x Mod 360) + 540) Mod 360 - 180
        Return x
    End Function

    <Fact>
    Public Sub J2_DateTime2RecomputesChart2AndRejectsBadDates()
        Dim Forma = NovayaForma()
        Forma.txbDataVr2.Text = "01.01.2010 12:00"
        ' Typing a date into the chart 2 box must update glCuspidy(0, 0), the Julian day of chart
        ' 2 (third index 0 here, 1 for chart 1). The final 1 asks swe_julday for the Gregorian
        ' calendar.
        Assert.Equal(SwissEph.swe_julday(2010, 1, 1, 12, 1), SwEphCalc.glCuspidy(0, 0))
        ' Text that does not fit the date mask yields exactly one message, and that message quotes
        ' the expected format.
        Dim Soobsh = SModalnymi(Sub() Forma.txbDataVr2.Text = "1.1.2010 xx:yy zz")
        Assert.Single(Soobsh)
        Assert.Contains("ЧИ.МЕ.ГГГГ ЧА:MИ", Soobsh(0))
        ' 30.02 is refused by the date check that answers "Illegal Date".
        Dim JD As Double
        Assert.NotEqual(0, SwEphCalc.swe_date_conversion(2010, 2, 30, 10, Asc("g"), JD))
        ' 28.02 of the same year returns 0, so the refusal above comes from February's day count,
        ' not from the month.
        Assert.Equal(0, SwEphCalc.swe_date_conversion(2010, 2, 28, 10, Asc("g"), JD))

        Forma.txbDataVr2.Text = "01.01.2010 12:00"
        ' The step buttons move date/time 2 by the unit and amount set in Параметры.
        Dim Nastr = Pole(Of NastrParam)(Forma, "NastrParam")
        ' Index 1 with an amount of 3 moves 12:00 to 15:00, three hours. Index 3 below moves
        ' 01.01.2010 back to 01.10.2009, three months.
        Nastr.cmbPeriod.SelectedIndex = 1
        Nastr.nudVelichIzm2K.Value = 3
        Forma.btnUvDT2.PerformClick()
        Assert.Equal("01.01.2010 15:00", Forma.txbDataVr2.Text)
        Nastr.cmbPeriod.SelectedIndex = 3
        Forma.btnUmDT2.PerformClick()
        Assert.Equal("01.10.2009 15:00", Forma.txbDataVr2.Text)
        ' The step recomputes chart 2, not only the text: its Julian day follows the new date.
        Assert.Equal(SwissEph.swe_julday(2009, 10, 1, 15, 1), SwEphCalc.glCuspidy(0, 0))
        Nastr.cmbPeriod.SelectedIndex = 2
        Nastr.nudVelichIzm2K.Value = 1
        ' Delete edits the box; the File menu does not take the key.
        Forma.txbDataVr2.Select(0, 0)
        Klavisha(Forma.txbDataVr2, Keys.Delete)
        Assert.Equal("1.10.2009 15:00", Forma.txbDataVr2.Text)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J3_TheChartBoxesDecideWhichChartsAreSearched()
        Dim Forma = NovayaForma()
        Dim Stroka As String = "", Kol As Short
        ' Longitude of the Sun's MC line in chart 2. The first index is 0 for MC and 1 for IC, the
        ' second is the planet and the third is the chart.
        Dim Dolg As Double = SwEphCalc.glMC_IC(0, 0, 0)
        ' With the default box states, the search at latitude 0 with orb 0.5 does not report the
        ' chart 2 line.
        Forma.PoiskLinijVOrbe(0, 0, Dolg, 0.5, 1, Stroka, Kol)
        Assert.DoesNotContain("SUN/MC2", Stroka)
        Forma.chk2Karta.Checked = True
        Forma.chk1Karta.Checked = False
        ' Cleared so the second search is judged on its own output.
        Stroka = ""
        Forma.PoiskLinijVOrbe(0, 0, Dolg, 0.5, 1, Stroka, Kol)
        ' Chart 2 entries carry the glStrProgr suffix and a trailing 2.
        Assert.Contains(" SUN" & Form1.glStrProgr & "/MC2", Stroka)
        ' The appended space lets a chart 1 MC entry at the very end of the string still match.
        Assert.DoesNotContain("/MC ", Stroka & " ")
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J4_TheThreeCoordinateSystemsGiveTheirOwnLines()
        Dim Forma = NovayaForma()
        ' Both values are taken in the default system (index 0) and serve as references for the
        ' other two systems.
        Dim LunaEkv As Double = SwEphCalc.glMC_IC(0, 1, 1), SolnEkv As Double = SwEphCalc.glMC_IC(0, 0, 1)
        Forma.cmbSistKoor.SelectedIndex = 1
        ' The ecliptic degree with latitude 0: the Sun (latitude 0) stays, the Moon moves.
        Assert.Equal(SolnEkv, SwEphCalc.glMC_IC(0, 0, 1), 1)
        ' The Moon has a non-zero ecliptic latitude, so zeroing it moves its MC line by more than
        ' the one-decimal precision used here.
        Assert.NotEqual(LunaEkv, SwEphCalc.glMC_IC(0, 1, 1), 1)
        Forma.cmbSistKoor.SelectedIndex = 2
        ' Geodetic: the meridian of longitude L carries the ecliptic degree L, whatever the time.
        Assert.Equal(Norm180(SwEphCalc.glPlanetPoloch(0, 0, 1)), SwEphCalc.glMC_IC(0, 0, 1), 1)
        Assert.Equal(Norm180(SwEphCalc.glPlanetPoloch(0, 0, 0)), SwEphCalc.glMC_IC(0, 0, 0), 1)
        Forma.cmbSistKoor.SelectedIndex = 0
        ' Returning to index 0 gives the first value back to six decimals, so switching systems is
        ' reversible.
        Assert.Equal(SolnEkv, SwEphCalc.glMC_IC(0, 0, 1), 6)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J5_OffsetBringsChart2SunMCOntoChart1sAndBack()
        Dim Forma = NovayaForma()
        Dim Do2 As Double = SwEphCalc.glMC_IC(0, 0, 0)
        ' The two charts' Sun MC lines start apart, so the equality after the click comes from the
        ' offset and not from coincidence.
        Assert.NotEqual(SwEphCalc.glMC_IC(0, 0, 1), Do2, 1)
        Forma.BtnSmeshen.PerformClick()
        Assert.Equal("Смещен.+", Forma.BtnSmeshen.Text)
        ' While the button reads "Смещен.+", chart 2's Sun MC lies on chart 1's.
        Assert.Equal(SwEphCalc.glMC_IC(0, 0, 1), SwEphCalc.glMC_IC(0, 0, 0), 6)
        Forma.BtnSmeshen.PerformClick()
        Assert.Equal("Смещен.-", Forma.BtnSmeshen.Text)
        ' The second click restores the unshifted chart 2 value to six decimals.
        Assert.Equal(Do2, SwEphCalc.glMC_IC(0, 0, 0), 6)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J6_HoroscopeListsChart1ForPlace1()
        Dim Forma = NovayaForma()
        Forma.btnHoroskop.PerformClick()
        Dim Okno = Pole(Of SwEphCalc)(Forma, "SwEphCalc")
        Assert.True(Okno.Visible)
        ' Str puts a leading space before a positive number, so the expected text is built with
        ' Str rather than written as "55.75".
        Assert.Equal(Str(55.75), Okno.geolat.Text)
        ' 20.12.1946 0:00 GMT: the Sun at 27°30' Sagittarius.
        Assert.Contains("SUN Стрел. 27°30'", Okno.txbSpisok.Text)
        Dim Cusps(12), AscMC(9) As Double
        ' Houses are recomputed independently for chart 1's Julian day at 55.75 N, 37°35' E with
        ' 'P' (Placidus). swe_houses needs 13 cusp slots and 10 Asc/MC slots, and cusp 1 is the
        ' Ascendant.
        SwissEph.swe_houses(SwEphCalc.glCuspidy(0, 1), 55.75, 37 + 35 / 60, Asc("P"), Cusps, AscMC)
        Assert.Equal(Cusps(1), SwEphCalc.glCuspEcl(1, 1), 6)
        Okno.Close()
        Assert.False(Okno.Visible)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J7_CursorReadoutNamesTheLinesInOrbAndHousesFollow()
        Dim Forma = NovayaForma()
        Forma.btnHoroskop.PerformClick()
        ' Planet index 4 is Mars, matching the " MRS/MC" entry expected in the readout.
        Dim Dolg As Double = SwEphCalc.glMC_IC(0, 4, 1)
        Mysh(Forma, 10, Dolg)
        ' The event arguments carry zero coordinates, yet the readout must show latitude 10°00',
        ' the point set by Mysh.
        Vyzvat(Forma.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
        Assert.StartsWith("Широта=10°00' Долгота=", Forma.LBL_StatusBar1.Text)
        Assert.Contains(" MRS/MC", Forma.LBL_StatusBar1.Text)
        ' Chart 1's Ascendant at the first cursor place, kept for comparison after moving to
        ' latitude 40 on the same meridian.
        Dim Asc1 As Double = SwEphCalc.glCuspEcl(1, 1)
        Mysh(Forma, 40, Dolg)
        Vyzvat(Forma.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
        ' The houses follow the cursor: a 30° change of latitude moves the Ascendant by more than
        ' 0.1°.
        Assert.NotEqual(Asc1, SwEphCalc.glCuspEcl(1, 1), 1)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J17_Chart2ModesAndHouseSystemFromParametry()
        Dim Forma = NovayaForma()
        Dim Nastr = Pole(Of NastrParam)(Forma, "NastrParam")
        ' The second lambda runs while the Параметры dialog is open, and BtnClose then applies the
        ' choices.
        SModalnymi(Sub() Forma.Parametry.PerformClick(),
                   Sub(Dialog)
                       Nastr.cmb1.SelectedIndex = 1
                       Nastr.cmb2.SelectedIndex = 2
                       Nastr.cmb3.SelectedIndex = 3
                       Nastr.cmbSystDomov.SelectedIndex = 2
                       Nastr.BtnClose.PerformClick()
                   End Sub)
        Dim JD1 As Double = SwEphCalc.glCuspidy(0, 1), JD2 As Double = SwEphCalc.glCuspidy(0, 0)
        Dim Progr(5), Natal(5), SolnN(5), Luna(5) As Double
        ' Secondary progression counts each year between the charts as one day after chart 1. The
        ' elapsed days divided by 365.2422 are added to JD1, so charts 30 years apart give JD1 +
        ' 30.
        SwissEph.swe_calc_ut(JD1 + (JD2 - JD1) / 365.2422, 0, 0, Progr, "")
        SwissEph.swe_calc_ut(JD1, 0, 0, SolnN, "")
        SwissEph.swe_calc_ut(JD1, 1, 0, Luna, "")
        ' Sun progressed, Moon directed by the solar arc, Mercury off.
        Assert.Equal(Progr(0), SwEphCalc.glPlanetPoloch(0, 0, 0), 6)
        ' The solar arc is the progressed Sun minus the natal Sun, added to the natal Moon. Adding
        ' 720 keeps the sum positive before Mod 360. Example: Moon 350 with arc 20 gives 1090 Mod
        ' 360 = 10.
        Assert.Equal((Luna(0) + Progr(0) - SolnN(0) + 720) Mod 360, SwEphCalc.glPlanetPoloch(0, 1, 0), 6)
        ' Mercury (planet 2) is hidden in chart 2 (first argument 0) yet still shown in chart 1.
        Assert.False(Form1.FunVyvoditTekPL(0, 2))
        Assert.True(Form1.FunVyvoditTekPL(1, 2))
        ' Porphyry: cusp 11 a third of the way from MC to Asc.
        Dim MC As Double = SwEphCalc.glCuspEcl(10, 1), Asc1 As Double = SwEphCalc.glCuspEcl(1, 1)
        ' (Asc - MC + 360) Mod 360 gives the quadrant arc even across 0°. Example: MC 300 and Asc
        ' 30 give an arc of 90, so cusp 11 is 330.
        Assert.Equal((MC + ((Asc1 - MC + 360) Mod 360) / 3) Mod 360, SwEphCalc.glCuspEcl(11, 1), 6)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub LinesObeyCulminationAndHorizonAndStayFinite()
        Dim Forma = NovayaForma()
        ' swe_sidtime gives Greenwich sidereal time in hours, and ×15 turns it into degrees. At
        ' map longitude L the hour angle is then Zvezdn + L - RA.
        Dim Zvezdn As Double = SwissEph.swe_sidtime(SwEphCalc.glCuspidy(0, 1)) * 15
        ' glKolRPlT is the last planet index, and the loop includes it.
        For p As Integer = 0 To SwEphCalc.glKolRPlT
            Dim RA As Double = SwEphCalc.glPlanEquator(0, p, 1), Dec As Double = SwEphCalc.glPlanEquator(1, p, 1) * Math.PI / 180
            ' On its MC line the planet's hour angle is 0, on the IC line 180.
            Assert.Equal(0, Norm180(Zvezdn + SwEphCalc.glMC_IC(0, p, 1) - RA), 6)
            ' Abs is needed because Norm180 returns 180 as -180.
            Assert.Equal(180, Math.Abs(Norm180(Zvezdn + SwEphCalc.glMC_IC(1, p, 1) - RA)), 6)
            ' Every 37th point of the As/Ds curve is sampled. glPntX(i) is the point's map
            ' longitude and glPntAsc its latitude.
            For i As Integer = 0 To SwEphCalc.glKPnAs Step 37
                Dim H As Double = (Zvezdn + SwEphCalc.glPntX(i) - RA) * Math.PI / 180, Shir As Double = SwEphCalc.glPntAsc(i, p, 1) * Math.PI / 180
                ' Altitude 0 on the As/Ds curve.
                Assert.Equal(0, Math.Sin(Shir) * Math.Sin(Dec) + Math.Cos(Shir) * Math.Cos(Dec) * Math.Cos(H), 9)
                ' East of the meridian (hour angle < 0) the planet rises: As.
                Dim Min As Double = Math.Min(SwEphCalc.glMC_IC(0, p, 1), SwEphCalc.glMC_IC(1, p, 1))
                Dim Max As Double = Math.Max(SwEphCalc.glMC_IC(0, p, 1), SwEphCalc.glMC_IC(1, p, 1))
                ' Near the meridian sin H is close to 0 and the side is undecided, so those points
                ' are skipped. Min and Max are the MC/IC longitudes that GetStrAscDsc uses.
                If Math.Abs(Math.Sin(H)) > 0.01 Then
                    Assert.Equal(If(Norm180(H * 180 / Math.PI) < 0, "As", "Ds"), GetStrAscDsc(1, p, Min, Max, SwEphCalc.glPntX(i)))
                End If
            Next
        Next
        ' A declination of 0 keeps the curve finite.
        SwEphCalc.glPlanEquator(1, 3, 1) = 0
        ' Recomputes the As/Ds curves from glPlanEquator, so planet 3's curve now uses declination
        ' 0.
        SwEphCalc.AscDscEquator()
        For i As Integer = 0 To SwEphCalc.glKPnAs
            Assert.False(Double.IsNaN(SwEphCalc.glPntAsc(i, 3, 1)) OrElse Double.IsInfinity(SwEphCalc.glPntAsc(i, 3, 1)))
        Next
        Forma.Close()
    End Sub

    <Fact>
    Public Sub SwissEphemerisStandInKnownDatesAndPositions()
        ' JD 2451545.0 is the J2000 epoch, noon of 1.1.2000 in the Gregorian calendar.
        Assert.Equal(2451545.0, SwissEph.swe_julday(2000, 1, 1, 12, 1))
        ' 0.81 of a day is 19.44 hours.
        Assert.Equal(2436116.31, SwissEph.swe_julday(1957, 10, 4, 0.81 * 24, 1), 6)
        Dim xx(5) As Double
        ' Sun 13.10.1992 0h: 199.91°; Moon 12.04.1992 0h: 133.16° (mean equinox of date).
        SwissEph.swe_calc_ut(2448908.5, SwissEph.SE_SUN, 0, xx, "")
        Assert.InRange(xx(0), 199.89, 199.93)
        SwissEph.swe_calc_ut(2448724.5, SwissEph.SE_MOON, 0, xx, "")
        Assert.InRange(xx(0), 133.1, 133.22)
        Assert.InRange(xx(1), -3.27, -3.19)
    End Sub

End Class
