Option Strict Off
Option Explicit On
Imports SwissEphemerisClasses

''' <summary>
''' Computes both charts (index 1 = chart 1, 0 = chart 2), their lines and houses, and lists
''' one chart in the horoscope window. The arrays are Shared and allocated when the class loads;
''' a zero grid step (glPntX(1) - glPntX(0)) means nothing is computed yet.
''' </summary>
Partial Public Class SwEphCalc

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Const glKolRPlT As Short = 10 'планеты 0..10
    Public Const glKPnAs As Short = 359 'точки линий восхода-заката 0..glKPnAs
    Public Shared glStrNaPL() As String = {"SUN", "MON", "MER", "VEN", "MRS", "JUP", "SAT", "URN", "NEP", "PLT", "NDE"}
    ''' <summary>0 - экваториальная, 1 - эклиптическая, 2 - геодетическая система.</summary>
    Public Shared glEcl1_Equ0 As Short = 0

    Public Shared glPntX(glKPnAs) As Double
    Public Shared glPntAsc(glKPnAs, glKolRPlT, 1) As Double
    Public Shared glMC_IC(1, glKolRPlT, 1) As Double
    Public Shared glAsc1_Dsc0(2, glKolRPlT, 1) As Short
    Public Shared glPlanetPoloch(1, glKolRPlT, 1) As Double
    Public Shared glPlanEquator(1, glKolRPlT, 1) As Double
    Public Shared glCuspEcl(12, 1) As Double
    ''' <summary>glCuspidy(0, k) - юлианский день (UT) карты k; 0 - карта не задана.</summary>
    Public Shared glCuspidy(0, 1) As Double

    ' Широтные пересечения: ключи сортировки и поля (широта, планета, линия, планета, линия, долгота).
    Public Shared glKolPeres As Integer = -1
    Public Shared glShirPerN(350) As Long
    Public Shared glPeresLin(5, 9999) As Object

    Const DEG As Double = Math.PI / 180

    Public Shared Function swe_julday(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer, ByVal hour As Double, ByVal gregflag As Integer) As Double
        Return SwissEph.swe_julday(year, month, day, hour, gregflag)
    End Function

    Public Shared Function swe_date_conversion(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer, ByVal utime As Double, ByVal c As Byte, ByRef tjd As Double) As Integer
        Return SwissEph.swe_date_conversion(y, m, d, utime, c, tjd)
    End Function

    ''' <summary>Градусы и минуты: 55.75 - "55°45'", -37.5833 - "-37°35'".</summary>
    Public Shared Function OutDeg(ByVal x As Double) As String
        Dim Grad, Minuty As Integer
        GradMin(x, Grad, Minuty)
        Return If(x < 0, "-", "") & Grad & "°" & Format(Minuty, "00") & "'"
    End Function

    ''' <summary>По два знака на градусы и минуты: 5.1167 - "05°07'".</summary>
    Public Shared Function OutDegGrMinPo2zn(ByVal x As Double) As String
        Dim Grad, Minuty As Integer
        GradMin(x, Grad, Minuty)
        Return Format(Grad, "00") & "°" & Format(Minuty, "00") & "'"
    End Function

    Private Shared Sub GradMin(ByVal x As Double, ByRef Grad As Integer, ByRef Minuty As Integer)
        Grad = Fix(Math.Abs(x))
        Minuty = Fix((Math.Abs(x) - Grad) * 60 + 0.5)
        If Minuty >= 60 Then
            Minuty -= 60
            Grad += 1
        End If
    End Sub

    Private Shared Function Norm180(ByVal x As Double) As Double
        x = x Mod 360
        If x > 180 Then x -= 360
        If x <= -180 Then x += 360
        Return x
    End Function

    Private Shared Sub Poloshenie(ByVal JD As Double, ByVal NomPl As Integer, ByVal Ekl() As Double, ByVal Ekv() As Double)
        Dim serr As String = ""
        ' Номера планет 0..9 и узла (10) совпадают с номерами Swiss Ephemeris.
        SwissEph.swe_calc_ut(JD, NomPl, 0, Ekl, serr)
        SwissEph.swe_calc_ut(JD, NomPl, SwissEph.SEFLG_EQUATORIAL, Ekv, serr)
    End Sub

    Private Shared Sub Zapomnit(ByVal NomPl As Integer, ByVal k As Integer, ByVal Ekl() As Double, ByVal Ekv() As Double)
        glPlanetPoloch(0, NomPl, k) = Ekl(0)
        glPlanetPoloch(1, NomPl, k) = Ekl(1)
        glPlanEquator(0, NomPl, k) = Ekv(0)
        glPlanEquator(1, NomPl, k) = Ekv(1)
    End Sub

    ''' <summary>
    ''' DatVr (если не Nothing) - момент 1-й карты (GMT). Считает обе карты (2-ю - когда задан её
    ''' юлианский день glCuspidy(0, 0)), дома для места geolat/geolon, линии и список; окно
    ''' показывается только по кнопке "Гороскоп" (Form1.glClickBtnHoros).
    ''' </summary>
    Public Sub SwEphCalcPl_House(ByVal DatVr As Date)
        Dim Ekl(5), Ekv(5), SolnN(5), SolnNE(5), SolnP(5), SolnPE(5) As Double
        Dim NomPl As Integer
        If DatVr <> Nothing Then
            glCuspidy(0, 1) = swe_julday(DatVr.Year, DatVr.Month, DatVr.Day, DatVr.Hour + DatVr.Minute / 60 + DatVr.Second / 3600, SwissEph.SE_GREG_CAL)
        End If
        Dim JD1 As Double = glCuspidy(0, 1), JD2 As Double = glCuspidy(0, 0)
        If JD1 <> 0 Then
            For NomPl = 0 To glKolRPlT
                Poloshenie(JD1, NomPl, Ekl, Ekv)
                Zapomnit(NomPl, 1, Ekl, Ekv)
            Next
        End If
        If JD2 <> 0 Then
            ' Вторичные прогрессии: день после рождения за год жизни.
            Dim JDProgr As Double = JD1 + (JD2 - JD1) / 365.2422
            Poloshenie(JD1, 0, SolnN, SolnNE)
            Poloshenie(JDProgr, 0, SolnP, SolnPE)
            Dim serr As String = "", Naklon(5) As Double
            SwissEph.swe_calc_ut(JD1, SwissEph.SE_ECL_NUT, 0, Naklon, serr)
            For NomPl = 0 To glKolRPlT
                Select Case Form1.glPL2K(NomPl)
                    Case 1
                        Poloshenie(JDProgr, NomPl, Ekl, Ekv)
                    Case 2
                        ' Дирекции солнечной дугой: натальное положение плюс дуга прогрессивного Солнца.
                        Poloshenie(JD1, NomPl, Ekl, Ekv)
                        If Form1.glEkvatorDirek = 1 Then
                            Ekv(0) = (Ekv(0) + SolnPE(0) - SolnNE(0) + 720) Mod 360
                            SwissEph.swe_cotrans(Ekv, Ekl, -Naklon(0))
                        Else
                            Ekl(0) = (Ekl(0) + SolnP(0) - SolnN(0) + 720) Mod 360
                            SwissEph.swe_cotrans(Ekl, Ekv, Naklon(0))
                        End If
                    Case Else
                        Poloshenie(JD2, NomPl, Ekl, Ekv)
                End Select
                Zapomnit(NomPl, 0, Ekl, Ekv)
            Next
            ' Поворот Земли между моментами карт - сдвиг долготы прогрессивного места.
            Form1.glRaznJD2i1Karty = Norm180((SwissEph.swe_sidtime(JD2) - SwissEph.swe_sidtime(JD1)) * 15)
        End If
        SwEphCalc_House(Val(geolat.Text), Val(geolon.Text))
        Select Case glEcl1_Equ0
            Case 1
                AscDscEcliptic()
            Case 2
                AscDscGeodet()
            Case Else
                AscDscEquator()
        End Select
        If CBool(Form1.glClickBtnHoros) Then Show()
    End Sub

    ''' <summary>Куспиды домов обеих карт для места (широта, долгота) и список.</summary>
    Public Sub SwEphCalc_House(ByVal Shir As Double, ByVal Dolg As Double)
        Dim Cusps(12), AscMC(9) As Double
        For k As Integer = 0 To 1
            If glCuspidy(0, k) <> 0 Then
                SwissEph.swe_houses(glCuspidy(0, k), Shir, Dolg, CInt(glArHomeSYS(glNumHomeSYS)), Cusps, AscMC)
                For i As Integer = 1 To 12
                    glCuspEcl(i, k) = Cusps(i)
                Next
            End If
        Next
        Spisok(Shir, Dolg)
    End Sub

    Private Sub Spisok(ByVal Shir As Double, ByVal Dolg As Double)
        Dim k As Integer = If(rdbKart1.Checked, 1, 0)
        Dim Tekst As New System.Text.StringBuilder
        Tekst.AppendLine(If(k = 1, "1-я карта", "2-я карта") & "  JD=" & Format(glCuspidy(0, k), "0.0000"))
        Tekst.AppendLine("Место: " & OutDeg(Shir) & " " & OutDeg(Dolg))
        For NomPl As Integer = 0 To glKolRPlT
            Tekst.AppendLine(glStrNaPL(NomPl) & " " & StrZnak(glPlanetPoloch(0, NomPl, k)))
        Next
        For i As Integer = 1 To 12
            Tekst.AppendLine("Дом " & Format(i, "00") & " " & StrZnak(glCuspEcl(i, k)))
        Next
        txbSpisok.Text = Tekst.ToString
    End Sub

    ' Знак зодиака и градус в нём: 135.5 - "Лев    15°30'".
    Private Shared Function StrZnak(ByVal Dolgota As Double) As String
        Dim Znak As Integer = Fix(Dolgota / 30) Mod 12
        Return Form1.glNazvZnakovZodiakaRus(Znak) & " " & OutDeg(Dolgota - 30 * Fix(Dolgota / 30))
    End Function

    Private Sub rdbKart1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbKart1.CheckedChanged
        Spisok(Val(geolat.Text), Val(geolon.Text))
    End Sub

    Private Sub SwEphCalc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Окно только прячется, чтобы им можно было пользоваться снова.
        Me.Visible = False
        e.Cancel = True
    End Sub

    ''' <summary>Линии по прямому восхождению и склонению планет.</summary>
    Public Shared Sub AscDscEquator()
        Linii(0)
    End Sub

    ''' <summary>Линии по эклиптическому градусу планеты (широта 0).</summary>
    Public Shared Sub AscDscEcliptic()
        Linii(1)
    End Sub

    ''' <summary>Геодетические линии: меридиан долготы L несёт эклиптический градус L, от времени не зависят.</summary>
    Public Shared Sub AscDscGeodet()
        Linii(2)
    End Sub

    ' Прямое восхождение меридиана на долготе L.
    Private Shared Function RAMC(ByVal Sistema As Integer, ByVal L As Double, ByVal Zvezdn As Double, ByVal Naklon As Double) As Double
        If Sistema = 2 Then Return Math.Atan2(Math.Sin(L * DEG) * Math.Cos(Naklon * DEG), Math.Cos(L * DEG)) / DEG
        Return Zvezdn + L
    End Function

    Private Shared Sub Linii(ByVal Sistema As Integer)
        Dim x(5) As Double, serr As String = ""
        Dim i, NomPl As Integer
        For i = 0 To glKPnAs
            glPntX(i) = -180 + i * 360.0 / (glKPnAs + 1)
        Next
        For k As Integer = 0 To 1
            Dim JD As Double = glCuspidy(0, k)
            If JD = 0 Then Continue For
            SwissEph.swe_calc_ut(JD, SwissEph.SE_ECL_NUT, 0, x, serr)
            Dim Naklon As Double = x(0)
            Dim Zvezdn As Double = SwissEph.swe_sidtime(JD) * 15
            ' Смещение 2-й карты (кнопка "Смещен."): её линии сдвигаются на -glVelSmesh2Karty.
            Dim Sdvig As Double = 0
            If k = 0 AndAlso CBool(Form1.glSmeshenVkl) Then Sdvig = Form1.glVelSmesh2Karty
            For NomPl = 0 To glKolRPlT
                Dim RA As Double = glPlanEquator(0, NomPl, k), Dec As Double = glPlanEquator(1, NomPl, k)
                If Sistema = 1 Then
                    x(0) = glPlanetPoloch(0, NomPl, k)
                    x(1) = 0
                    SwissEph.swe_cotrans(x, x, Naklon)
                    RA = x(0)
                    Dec = x(1)
                End If
                ' Долгота, где планета кульминирует (RAMC = RA).
                Dim MC As Double
                If Sistema = 2 Then
                    MC = Norm180(Math.Atan2(Math.Sin(RA * DEG), Math.Cos(RA * DEG) * Math.Cos(Naklon * DEG)) / DEG)
                Else
                    MC = Norm180(RA - Zvezdn)
                End If
                If k = 0 AndAlso NomPl = 0 Then Form1.glSunMC2Karty = MC
                glMC_IC(0, NomPl, k) = Norm180(MC - Sdvig)
                glMC_IC(1, NomPl, k) = Norm180(MC - Sdvig + 180)
                ' Планета на горизонте: cos H = -tg(широты) * tg(склонения); склонение 0 даёт +-90.
                Dim TgDec As Double = Math.Tan(Dec * DEG)
                If Math.Abs(TgDec) < 0.000000001 Then TgDec = If(TgDec < 0, -0.000000001, 0.000000001)
                For i = 0 To glKPnAs
                    Dim H As Double = (RAMC(Sistema, glPntX(i) + Sdvig, Zvezdn, Naklon) - RA) * DEG
                    glPntAsc(i, NomPl, k) = Math.Atan(-Math.Cos(H) / TgDec) / DEG
                Next
                ' Между MC и IC планета либо восходит (часовой угол < 0), либо заходит; снаружи - наоборот.
                Dim Sred As Double = (glMC_IC(0, NomPl, k) + glMC_IC(1, NomPl, k)) / 2
                Dim HSred As Double = Norm180(RAMC(Sistema, Sred + Sdvig, Zvezdn, Naklon) - RA)
                glAsc1_Dsc0(1, NomPl, k) = If(HSred < 0, 1, 0)
                glAsc1_Dsc0(0, NomPl, k) = 1 - glAsc1_Dsc0(1, NomPl, k)
                glAsc1_Dsc0(2, NomPl, k) = glAsc1_Dsc0(0, NomPl, k)
            Next
        Next
    End Sub

End Class
