Imports System.IO

''' <summary>J8, J13-J16: interpretations, crossings, relocation and the CCG report.</summary>
Public Class InterpTests

    <Fact>
    Public Sub J8_RightClickInterpretsTheLinesOrRelocates()
        Dim Forma = NovayaForma()
        ' Places the cursor at latitude 10 on chart 1's Mars MC line (planet index 4).
        Mysh(Forma, 10, SwEphCalc.glMC_IC(0, 4, 1))
        ' The right-click must give exactly one message, holding the MC interpretation and none
        ' for the same planet's IC line.
        Dim Soobsh = SModalnymi(Sub() Vyzvat(Forma.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        Assert.Single(Soobsh)
        Assert.Contains("Марс на MC: энергия, борьба и риск", Soobsh(0))
        Assert.DoesNotContain("Марс на IC", Soobsh(0))

        ' No AstroGeo.ini yet: "интерпретацию карты переезда" and Закрыть switch the mode.
        File.Delete("Pereezd.txt")
        Dim Nastr = Pole(Of NastrParam)(Forma, "NastrParam")
        SModalnymi(Sub() Forma.Parametry.PerformClick(),
                   Sub(Dialog)
                       ' rdbInterp2 selects the relocation mode, and BtnClose applies it.
                       Nastr.rdbInterp2.Checked = True
                       Nastr.BtnClose.PerformClick()
                   End Sub)
        ' In this mode the click shows no message and writes Pereezd.txt with the cursor's
        ' latitude instead.
        Assert.Empty(SModalnymi(Sub() Vyzvat(Forma.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))))
        Assert.Contains("широта=10°00'", File.ReadAllText("Pereezd.txt"))
        ' A screen correction that is not a number: the click is reported, not thrown.
        Nastr.Popr_X.Text = ""
        ' The right-click and the click together give two messages. The second reports the caught
        ' exception with the "Exception  Koor" prefix instead of letting it escape the handler.
        Dim Klik = SModalnymi(Sub()
                                  Vyzvat(Forma.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                                  Vyzvat(Forma.PictureBox1, "OnClick", EventArgs.Empty)
                              End Sub)
        Assert.Equal(2, Klik.Count)
        Assert.StartsWith("Exception  Koor", Klik(1))
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J13_LatitudeCrossingsBetweenTwoLatitudesAndByCity()
        Dim Forma = NovayaForma()
        Forma.btnPeresech.PerformClick()
        Dim Okno = Pole(Of ShirPeres)(Forma, "ShirPeres")
        Assert.True(Okno.Visible)
        Assert.Equal("Широтные пересечения 1-й карты", Okno.Text)
        ' Each entry reads like 55N45 PLANET/line * PLANET/As: latitude in degrees and minutes,
        ' then the two crossing lines.
        Assert.Matches("\d\d[NS]\d\d \w+/(MC|IC|As|Ds) \* \w+/(As|Ds)", Okno.RichTextBox1.Text)
        Okno.cmbGoroda.SelectedIndex = Okno.cmbGoroda.Items.IndexOf("Москва 55N45 037E37")
        ' Choosing Moscow (55°45' = 55.75) sets the range to ±1° around it, 54.75..56.75.
        Assert.Equal(54.75D, Okno.nudShirOt.Value)
        Assert.Equal(56.75D, Okno.nudShirDo.Value)
        ' Every northern latitude in the list, taken as degrees plus minutes/60, must lie inside
        ' that range.
        For Each Shir As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Okno.RichTextBox1.Text, "(\d\d)N(\d\d) ")
            Assert.InRange(CInt(Shir.Groups(1).Value) + CInt(Shir.Groups(2).Value) / 60, 54.75, 56.75)
        Next
        Okno.chbGorod.Checked = False
        ' Unchecking the city restores the default -60..70 range.
        Assert.Equal(-60D, Okno.nudShirOt.Value)
        Assert.Equal(70D, Okno.nudShirDo.Value)
        ' A far northern place and the widest orb: the range stops at 90.
        Okno.nudOrbisShir.Value = 30
        ' Items.Add returns the new item's index, so the added city is selected at once. 64°08'
        ' plus an orb of 30 is 94.13, which is clamped to 90.
        Okno.cmbGoroda.SelectedIndex = Okno.cmbGoroda.Items.Add("Reykjavik 64N08 021W56")
        Assert.Equal(90D, Okno.nudShirDo.Value)
        ' No city over the population threshold: an empty list.
        Form1.glGT_Naselen = Integer.MaxValue
        Okno.LoadGoroda()
        Assert.Equal(0, Okno.cmbGoroda.Items.Count)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J14_ByCitiesShowsCrossingsAndTheCityLines()
        Dim Forma = NovayaForma()
        Forma.mnuPoGorodam.PerformClick()
        Dim Okno = Pole(Of PoGorodam)(Forma, "PoGorodam")
        Assert.True(Okno.Visible)
        Okno.cmbGoroda.SelectedIndex = Okno.cmbGoroda.Items.IndexOf("Москва 55N45 037E37")
        Assert.Equal(54.75D, Okno.nudShirOt.Value)
        ' Lines within 8° of Moscow and their texts from Lines.txt.
        Dim Stroka As String = "", Kol As Short
        ' Searches within 8° of Moscow (55.75, 37.6167 = 37°37'). Kol counts the lines found, and
        ' Stroka lists them.
        Okno.PoiskLinijVOrbe(1, 55.75, 37.6167, 8, 0, Stroka, Kol)
        Assert.True(Kol > 0)
        Dim Tekst As String = ""
        ' GetInterpLines turns that list into text, which the window must already show.
        Okno.GetInterpLines(Stroka, Tekst)
        ' RichTextBox stores line breaks as LF, so its text is converted to CRLF before the
        ' comparison.
        Assert.Contains(Tekst.Trim(), Okno.RichTextBox1.Text.Replace(vbLf, vbCrLf))
        Assert.DoesNotContain("2-й карты", Okno.RichTextBox1.Text)
        Forma.chk2Karta.Checked = True
        ' Recomputing after checking chart 2 adds the combined-charts section and chart 2's
        ' interpretations.
        Okno.IzmNasPunktOrbis()
        Assert.Contains("Card 1 + card 2:", Okno.RichTextBox1.Text)
        Assert.Contains("Интерпретация линий 2-й карты:", Okno.RichTextBox1.Text)
        ' The same 90° clamp and empty city list are checked here as in the crossing window.
        Okno.nudOrbisShir.Value = 30
        Okno.cmbGoroda.SelectedIndex = Okno.cmbGoroda.Items.Add("Reykjavik 64N08 021W56")
        Assert.Equal(90D, Okno.nudShirDo.Value)
        Form1.glGT_Naselen = Integer.MaxValue
        Okno.LoadGoroda()
        Assert.Equal(0, Okno.cmbGoroda.Items.Count)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J15_RelocationWritesPInRunsPereAndShowsPereezd()
        Dim Forma = NovayaForma()
        ' Both outputs are deleted so the menu must write them again.
        File.Delete("Pereezd.txt")
        File.Delete("Pereez.txt")
        Forma.mnuPereezd.PerformClick()
        ' P01 holds sign 09 (Sagittarius, the ninth sign) and 27°30', chart 1's Sun. H12 carries
        ' cusp 12 in the same sign-degree-minute format.
        Dim PIn As String = File.ReadAllText("P.IN")
        Assert.Matches("P01=09 27°30' ", PIn)
        Assert.Matches("H12=\d\d \d\d°\d\d'", PIn)
        Dim Pereezd() As String = File.ReadAllLines("Pereezd.txt")
        ' The header repeats chart 1's moment and place (55°45' N, 37°35' E). The file has 14
        ' lines in all.
        Assert.Equal("Дата и время GMT = 20.12.1946 00:00", Pereezd(0))
        Assert.Equal("Координаты выбранного места: широта=55°45'; долгота=37°35'", Pereezd(1))
        ' PERE's houses: the Sun (27°30' Sagittarius) is past cusp 3 (23°07' Sagittarius), before cusp 4.
        Assert.Contains("SUN в 3-м доме", Pereezd)
        Assert.Equal(14, Pereezd.Length)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J16_CcgReportHoldsEachSection()
        Dim Forma = NovayaForma()
        ' The same moment twice: every ccg planet stands on its acg self.
        Forma.txbDataVr2.Text = "20.12.1946 00:00"
        Forma.MnuCCG.PerformClick()
        Dim Otchet As String = File.ReadAllText("CCG_Rep.txt")
        ' Each section header of the report must appear, surrounding spaces included.
        For Each Razdel In {" ccg Дата/время2 = 20.12.1946 00:00", " ===== ПОВСЕМЕСТНЫЕ АСПЕКТЫ:", " ===== МЕСТНЫЕ АСПЕКТЫ:", " ===== ШИРОТНЫЕ АСПЕКТЫ:", " ===== ПРЯМОЕ ВОСХОЖДЕНИЕ И СКЛОНЕНИЕ ПЛАНЕТ:", "    ---=== acg ===--- ", "    ---=== ccg ===--- "}
            Assert.Contains(Razdel, Otchet)
        Next
        Assert.Contains(" ccg SUN  =  acg SUN (аспект=  0, точность=0°00')", Otchet)
        Assert.Contains(" ccg SAT  =  acg SAT (аспект=  0, точность=0°00')", Otchet)
        ' Two months earlier: the shifted pass moves the ccg Sun onto the acg Sun.
        Forma.txbDataVr2.Text = "20.10.1946 00:00"
        Forma.MnuCCG.PerformClick()
        ' glVelSmesh2Karty holds the shift used in the pass. Chart 2's Sun right ascension minus
        ' that shift equals chart 1's, modulo 360 through Norm180.
        Assert.Equal(0, ChartTests.Norm180(SwEphCalc.glPlanEquator(0, 0, 0) - Form1.glVelSmesh2Karty - SwEphCalc.glPlanEquator(0, 0, 1)), 6)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub CrossingSearchesFindRealCrossingsInLatitudeOrder()
        Dim Forma = NovayaForma()
        Forma.txbDataVr2.Text = "01.06.2009 12:00"
        ' -1 empties the crossing list. glKolPeres is the last used index, so the count is
        ' glKolPeres + 1.
        SwEphCalc.glKolPeres = -1
        IskShPeresLin(1, -60, 70)
        ' A last index above 20 means at least 22 crossings.
        Assert.True(SwEphCalc.glKolPeres > 20)
        For k As Integer = 0 To SwEphCalc.glKolPeres
            ' Field 5 of a crossing is its longitude and field 0 its latitude. Fields 1 to 3 are
            ' the names printed in the failure message below.
            Dim Dolg As Double = SwEphCalc.glPeresLin(5, k), Shir As Double = SwEphCalc.glPeresLin(0, k)
            Assert.InRange(Shir, -60, 70)
            ' The crossing lies on the As/Ds curve of the planet in field 3.
            Dim p As Integer = Array.IndexOf(SwEphCalc.glStrNaPL, SwEphCalc.glPeresLin(3, k))
            ' Curve point i lies at longitude i - 180, one degree apart. For example, -179.5 gives
            ' i = 0 with fraction 0.5, and (i + 1) Mod 360 wraps from point 359 to 0.
            Dim i As Integer = CInt(Math.Floor(Dolg + 180)) Mod 360
            Dim Na As Double = SwEphCalc.glPntAsc(i, p, 1) + (SwEphCalc.glPntAsc((i + 1) Mod 360, p, 1) - SwEphCalc.glPntAsc(i, p, 1)) * (Dolg + 180 - Math.Floor(Dolg + 180))
            Assert.True(Math.Abs(Na - Shir) < 0.001, Dolg & " " & Shir & " " & Na & " " & SwEphCalc.glPeresLin(1, k) & SwEphCalc.glPeresLin(2, k) & SwEphCalc.glPeresLin(3, k))
        Next
        Dim Stroka As String = ""
        GetStrShirPer(Stroka, True)
        Dim Chasti() As String = Stroka.Split(New String() {", "}, StringSplitOptions.None)
        Assert.Equal(SwEphCalc.glKolPeres + 1, Chasti.Length)
        ' Starting at 90 accepts any first entry. Later latitudes must not rise, with 0.02° slack
        ' because minutes are rounded (1' ≈ 0.0167°).
        Dim Pred As Double = 90
        For Each Chast In Chasti
            Dim M = Text.RegularExpressions.Regex.Match(Chast, "^(\d\d)([NS])(\d\d) \w+/(MC|IC|As|Ds)\*\w+/(As|Ds)$")
            Assert.True(M.Success, Chast)
            ' Southern latitudes are negated, so the order runs north to south across the equator.
            Dim Shir As Double = (CInt(M.Groups(1).Value) + CInt(M.Groups(3).Value) / 60) * If(M.Groups(2).Value = "S", -1, 1)
            Assert.True(Shir <= Pred + 0.02, Stroka)
            Pred = Shir
        Next

        ' Between the charts (mode 3) the lines of chart 2 are marked "2".
        SwEphCalc.glKolPeres = -1
        IskShPeresLin3(3, -60, 70)
        GetStrShirPer(Stroka, False)
        ' In this mode entries mark the chart 2 line with "2": an MC/IC2 line at the start or an
        ' As/Ds2 partner after a comma.
        Assert.Matches("^\w+/(MC|IC)2\*\w+/(As|Ds)|, \w+/(As|Ds)\*\w+/(As|Ds)2", Stroka)
        ' No entry may pair two unmarked As/Ds lines.
        Assert.DoesNotMatch("\w+/(As|Ds)\*\w+/(As|Ds)(,|$)", Stroka)
        ' Prob2ZapPr turns each inner space into ", " and drops the trailing one. The double space
        ' before Mars therefore leaves an empty item.
        Assert.Equal(" Sun, Moon, , Mars", Form1.Prob2ZapPr(" Sun Moon  Mars "))

        ' Each later partner starts its first step from point 0 of line n1 too: the Sun goes
        ' 0 -> 10 in the first step and Mercury stays at 5, after a pass with the Moon.
        For Each Karta In {1, 0}
            ' The Sun's curve in both charts is 0 at -180, 10 at -179 and 20 at the last point.
            SwEphCalc.glPntAsc(0, 0, Karta) = 0 : SwEphCalc.glPntAsc(1, 0, Karta) = 10 : SwEphCalc.glPntAsc(SwEphCalc.glKPnAs, 0, Karta) = 20
        Next
        ' Mercury and the Moon lie flat at 5 in chart 1, so the Sun crosses each one halfway
        ' through its first step, at longitude -179.5.
        SwEphCalc.glPntAsc(0, 2, 1) = 5 : SwEphCalc.glPntAsc(1, 2, 1) = 5
        SwEphCalc.glPntAsc(0, 1, 1) = 5 : SwEphCalc.glPntAsc(1, 1, 1) = 5
        For Each Rezhim In {1, 3}
            SwEphCalc.glKolPeres = -1
            If Rezhim = 1 Then IskShPeresLin(1, 4, 6) Else IskShPeresLin3(3, 4, 6)
            ' Mode 1 pairs the Sun with Mercury and mode 3 with the Moon. The 4..6 band contains
            ' latitude 5.
            Dim Para As String = SwEphCalc.glStrNaPL(0) & SwEphCalc.glStrNaPL(If(Rezhim = 1, 2, 1))
            Assert.Contains(Enumerable.Range(0, SwEphCalc.glKolPeres + 1), Function(k) SwEphCalc.glPeresLin(1, k) & SwEphCalc.glPeresLin(3, k) = Para AndAlso Math.Abs(SwEphCalc.glPeresLin(5, k) + 179.5) < 0.001)
        Next
        Forma.Close()
    End Sub

    <Fact>
    Public Sub LineSearchesReachAcrossTheDateLine()
        Dim Forma = NovayaForma()
        Forma.mnuPoGorodam.PerformClick()
        Dim Okno = Pole(Of PoGorodam)(Forma, "PoGorodam")
        ' The Sun's MC 0.22° east across ±180; the Moon's As/Ds curve flat west of ±180 and
        ' steep east of it, so only its part east of the line is within 0.3°.
        SwEphCalc.glMC_IC(0, 0, 1) = -179.8
        ' The Moon's curve stays at 0 west of ±180, 0.5 below the cursor, and climbs to 10 in the
        ' first degree east, passing 0.5 at -179.95, only 0.07° away.
        SwEphCalc.glPntAsc(SwEphCalc.glKPnAs, 1, 1) = 0 : SwEphCalc.glPntAsc(0, 1, 1) = 0 : SwEphCalc.glPntAsc(1, 1, 1) = 10
        Dim Stroka1 As String = "", Stroka2 As String = "", Kol As Short
        ' The main form's search and the city window's search must find the same entries from the
        ' same point.
        Forma.PoiskLinijVOrbe(1, 0.5, 179.98, 0.3, 0, Stroka1, Kol)
        Okno.PoiskLinijVOrbe(1, 0.5, 179.98, 0.3, 0, Stroka2, Kol)
        For Each Stroka In {Stroka1, Stroka2}
            Assert.Contains(" @p01h10", Stroka)
            Assert.Matches(" @p02h0[17]", Stroka)
        Next
        Forma.Close()
    End Sub

End Class
