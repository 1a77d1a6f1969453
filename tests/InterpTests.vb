Imports System.IO

''' <summary>J8, J13-J16: interpretations, crossings, relocation and the CCG report.</summary>
Public Class InterpTests

    <Fact>
    Public Sub J8_RightClickInterpretsTheLinesOrRelocates()
        Dim Forma = NovayaForma()
        Mysh(Forma, 10, SwEphCalc.glMC_IC(0, 4, 1))
        Dim Soobsh = SModalnymi(Sub() Vyzvat(Forma.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        Assert.Single(Soobsh)
        Assert.Contains("Марс на MC: энергия, борьба и риск", Soobsh(0))
        Assert.DoesNotContain("Марс на IC", Soobsh(0))

        ' No AstroGeo.ini yet: "интерпретацию карты переезда" and Закрыть switch the mode.
        File.Delete("Pereezd.txt")
        Dim Nastr = Pole(Of NastrParam)(Forma, "NastrParam")
        SModalnymi(Sub() Forma.Parametry.PerformClick(),
                   Sub(Dialog)
                       Nastr.rdbInterp2.Checked = True
                       Nastr.BtnClose.PerformClick()
                   End Sub)
        Assert.Empty(SModalnymi(Sub() Vyzvat(Forma.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))))
        Assert.Contains("широта=10°00'", File.ReadAllText("Pereezd.txt"))
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J13_LatitudeCrossingsBetweenTwoLatitudesAndByCity()
        Dim Forma = NovayaForma()
        Forma.btnPeresech.PerformClick()
        Dim Okno = Pole(Of ShirPeres)(Forma, "ShirPeres")
        Assert.True(Okno.Visible)
        Assert.Equal("Широтные пересечения 1-й карты", Okno.Text)
        Assert.Matches("\d\d[NS]\d\d \w+/(MC|IC|As|Ds) \* \w+/(As|Ds)", Okno.RichTextBox1.Text)
        Okno.cmbGoroda.SelectedIndex = Okno.cmbGoroda.Items.IndexOf("Москва 55N45 037E37")
        Assert.Equal(54.75D, Okno.nudShirOt.Value)
        Assert.Equal(56.75D, Okno.nudShirDo.Value)
        For Each Shir As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Okno.RichTextBox1.Text, "(\d\d)N(\d\d) ")
            Assert.InRange(CInt(Shir.Groups(1).Value) + CInt(Shir.Groups(2).Value) / 60, 54.75, 56.75)
        Next
        Okno.chbGorod.Checked = False
        Assert.Equal(-60D, Okno.nudShirOt.Value)
        Assert.Equal(70D, Okno.nudShirDo.Value)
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
        Okno.PoiskLinijVOrbe(1, 55.75, 37.6167, 8, 0, Stroka, Kol)
        Assert.True(Kol > 0)
        Dim Tekst As String = ""
        Okno.GetInterpLines(Stroka, Tekst)
        Assert.Contains(Tekst.Trim(), Okno.RichTextBox1.Text.Replace(vbLf, vbCrLf))
        Assert.DoesNotContain("2-й карты", Okno.RichTextBox1.Text)
        Forma.chk2Karta.Checked = True
        Okno.IzmNasPunktOrbis()
        Assert.Contains("Card 1 + card 2:", Okno.RichTextBox1.Text)
        Assert.Contains("Интерпретация линий 2-й карты:", Okno.RichTextBox1.Text)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub J15_RelocationWritesPInRunsPereAndShowsPereezd()
        Dim Forma = NovayaForma()
        File.Delete("Pereezd.txt")
        Forma.mnuPereezd.PerformClick()
        Dim PIn As String = File.ReadAllText("P.IN")
        Assert.Matches("P01=09 27°30' ", PIn)
        Assert.Matches("H12=\d\d \d\d°\d\d'", PIn)
        Dim Pereezd() As String = File.ReadAllLines("Pereezd.txt")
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
        For Each Razdel In {" ccg Дата/время2 = 20.12.1946 00:00", " ===== ПОВСЕМЕСТНЫЕ АСПЕКТЫ:", " ===== МЕСТНЫЕ АСПЕКТЫ:", " ===== ШИРОТНЫЕ АСПЕКТЫ:", " ===== ПРЯМОЕ ВОСХОЖДЕНИЕ И СКЛОНЕНИЕ ПЛАНЕТ:", "    ---=== acg ===--- ", "    ---=== ccg ===--- "}
            Assert.Contains(Razdel, Otchet)
        Next
        Assert.Contains(" ccg SUN  =  acg SUN (аспект=  0, точность=0°00')", Otchet)
        Assert.Contains(" ccg SAT  =  acg SAT (аспект=  0, точность=0°00')", Otchet)
        Forma.Close()
    End Sub

    <Fact>
    Public Sub CrossingSearchesFindRealCrossingsInLatitudeOrder()
        Dim Forma = NovayaForma()
        Forma.txbDataVr2.Text = "01.06.2009 12:00"
        SwEphCalc.glKolPeres = -1
        IskShPeresLin(1, -60, 70)
        Assert.True(SwEphCalc.glKolPeres > 20)
        For k As Integer = 0 To SwEphCalc.glKolPeres
            Dim Dolg As Double = SwEphCalc.glPeresLin(5, k), Shir As Double = SwEphCalc.glPeresLin(0, k)
            Assert.InRange(Shir, -60, 70)
            ' The crossing lies on the As/Ds curve of the planet in field 3.
            Dim p As Integer = Array.IndexOf(SwEphCalc.glStrNaPL, SwEphCalc.glPeresLin(3, k))
            Dim i As Integer = CInt(Math.Floor(Dolg + 180)) Mod 360
            Dim Na As Double = SwEphCalc.glPntAsc(i, p, 1) + (SwEphCalc.glPntAsc((i + 1) Mod 360, p, 1) - SwEphCalc.glPntAsc(i, p, 1)) * (Dolg + 180 - Math.Floor(Dolg + 180))
            Assert.True(Math.Abs(Na - Shir) < 0.001, Dolg & " " & Shir & " " & Na & " " & SwEphCalc.glPeresLin(1, k) & SwEphCalc.glPeresLin(2, k) & SwEphCalc.glPeresLin(3, k))
        Next
        Dim Stroka As String = ""
        GetStrShirPer(Stroka, True)
        Dim Chasti() As String = Stroka.Split(New String() {", "}, StringSplitOptions.None)
        Assert.Equal(SwEphCalc.glKolPeres + 1, Chasti.Length)
        Dim Pred As Double = 90
        For Each Chast In Chasti
            Dim M = Text.RegularExpressions.Regex.Match(Chast, "^(\d\d)([NS])(\d\d) \w+/(MC|IC|As|Ds)\*\w+/(As|Ds)$")
            Assert.True(M.Success, Chast)
            Dim Shir As Double = (CInt(M.Groups(1).Value) + CInt(M.Groups(3).Value) / 60) * If(M.Groups(2).Value = "S", -1, 1)
            Assert.True(Shir <= Pred + 0.02, Stroka)
            Pred = Shir
        Next

        ' Between the charts (mode 3) the lines of chart 2 are marked "2".
        SwEphCalc.glKolPeres = -1
        IskShPeresLin3(3, -60, 70)
        GetStrShirPer(Stroka, False)
        Assert.Matches("^\w+/(MC|IC)2\*\w+/(As|Ds)|, \w+/(As|Ds)\*\w+/(As|Ds)2", Stroka)
        Assert.DoesNotMatch("\w+/(As|Ds)\*\w+/(As|Ds)(,|$)", Stroka)
        Assert.Equal(" Sun, Moon, , Mars", Form1.Prob2ZapPr(" Sun Moon  Mars "))
        Forma.Close()
    End Sub

End Class
