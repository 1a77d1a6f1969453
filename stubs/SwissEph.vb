' Stand-in for the Swiss Ephemeris library (swedll32 is not part of the sources and no served
' package does its work). Only the swe_* functions SwEphCalc calls, with their signatures.
' Low precision: the planets from mean Keplerian elements (J2000, with rates), precessed to the
' equinox of date; the Moon from the main terms of its series; the mean lunar node; no nutation
' and no delta T. Houses: P K O R A/E V W X; any other system letter is done as Placidus.
Namespace Global.SwissEphemerisClasses

    Public Class SwissEph
        Public Const SE_GREG_CAL As Integer = 1
        Public Const SE_ECL_NUT As Integer = -1
        Public Const SE_SUN As Integer = 0
        Public Const SE_MOON As Integer = 1
        Public Const SE_PLUTO As Integer = 9
        Public Const SE_MEAN_NODE As Integer = 10
        Public Const SEFLG_EQUATORIAL As Integer = 2048

        Const DEG As Double = Math.PI / 180

        ' a (AU), e, I, L, long. of perihelion, node (degrees) and their rates per Julian century,
        ' for Mercury, Venus, Earth-Moon barycentre, Mars ... Pluto (Swiss Ephemeris numbers 2..9,
        ' the barycentre in place of the Sun).
        Shared ReadOnly Elements(,) As Double = {
            {0.38709927, 0.00000037, 0.20563593, 0.00001906, 7.00497902, -0.00594749, 252.2503235, 149472.67411175, 77.45779628, 0.16047689, 48.33076593, -0.12534081},
            {0.72333566, 0.0000039, 0.00677672, -0.00004107, 3.39467605, -0.0007889, 181.9790995, 58517.81538729, 131.60246718, 0.00268329, 76.67984255, -0.27769418},
            {1.00000261, 0.00000562, 0.01671123, -0.00004392, -0.00001531, -0.01294668, 100.46457166, 35999.37244981, 102.93768193, 0.32327364, 0, 0},
            {1.52371034, 0.00001847, 0.0933941, 0.00007882, 1.84969142, -0.00813131, -4.55343205, 19140.30268499, -23.94362959, 0.44441088, 49.55953891, -0.29257343},
            {5.202887, -0.00011607, 0.04838624, -0.00013253, 1.30439695, -0.00183714, 34.39644051, 3034.74612775, 14.72847983, 0.21252668, 100.47390909, 0.20469106},
            {9.53667594, -0.0012506, 0.05386179, -0.00050991, 2.48599187, 0.00193609, 49.95424423, 1222.49362201, 92.59887831, -0.41897216, 113.66242448, -0.28867794},
            {19.18916464, -0.00196176, 0.04725744, -0.00004397, 0.77263783, -0.00242939, 313.23810451, 428.48202785, 170.9542763, 0.40805281, 74.01692503, 0.04240589},
            {30.06992276, 0.00026291, 0.00859048, 0.00005105, 1.77004347, 0.00035372, -55.12002969, 218.45945325, 44.96476227, -0.32241464, 131.78422574, -0.00508664},
            {39.48211675, -0.00031596, 0.2488273, 0.0000517, 17.14001206, 0.00004818, 238.92903833, 145.20780515, 224.06891629, -0.04062942, 110.30393684, -0.01183482}}

        ' Moon: multiples of D, M, M', F and the amplitude (1e-6 degree) of the main terms.
        Shared ReadOnly MoonLon(,) As Integer = {
            {0, 0, 1, 0, 6288774}, {2, 0, -1, 0, 1274027}, {2, 0, 0, 0, 658314}, {0, 0, 2, 0, 213618},
            {0, 1, 0, 0, -185116}, {0, 0, 0, 2, -114332}, {2, 0, -2, 0, 58793}, {2, -1, -1, 0, 57066},
            {2, 0, 1, 0, 53322}, {2, -1, 0, 0, 45758}, {0, 1, -1, 0, -40923}, {1, 0, 0, 0, -34720},
            {0, 1, 1, 0, -30383}, {2, 0, 0, -2, 15327}, {0, 0, 1, 2, -12528}, {0, 0, 1, -2, 10980},
            {4, 0, -1, 0, 10675}, {0, 0, 3, 0, 10034}, {4, 0, -2, 0, 8548}, {2, 1, -1, 0, -7888},
            {2, 1, 0, 0, -6766}, {1, 0, -1, 0, -5163}, {1, 1, 0, 0, 4987}, {2, -1, 1, 0, 4036}, {2, 0, 2, 0, 3994}}
        Shared ReadOnly MoonLat(,) As Integer = {
            {0, 0, 0, 1, 5128122}, {0, 0, 1, 1, 280602}, {0, 0, 1, -1, 277693}, {2, 0, 0, -1, 173237},
            {2, 0, -1, 1, 55413}, {2, 0, -1, -1, 46271}, {2, 0, 0, 1, 32573}, {0, 0, 2, 1, 17198},
            {2, 0, 1, -1, 9266}, {0, 0, 2, -1, 8822}, {2, -1, 0, -1, 8216}, {2, 0, -2, -1, 4324}, {2, 0, 1, 1, 4200}}

        Public Shared Function swe_julday(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer, ByVal hour As Double, ByVal gregflag As Integer) As Double
            If month <= 2 Then
                year -= 1
                month += 12
            End If
            Dim B As Double = 0
            If gregflag = SE_GREG_CAL Then B = 2 - Math.Floor(year / 100) + Math.Floor(Math.Floor(year / 100) / 4)
            Return Math.Floor(365.25 * (year + 4716)) + Math.Floor(30.6001 * (month + 1)) + day + B - 1524.5 + hour / 24
        End Function

        Public Shared Sub swe_revjul(ByVal tjd As Double, ByVal gregflag As Integer, ByRef year As Integer, ByRef month As Integer, ByRef day As Integer, ByRef hour As Double)
            Dim Z As Double = Math.Floor(tjd + 0.5), A As Double = Z
            If gregflag = SE_GREG_CAL Then
                Dim alpha As Double = Math.Floor((Z - 1867216.25) / 36524.25)
                A = Z + 1 + alpha - Math.Floor(alpha / 4)
            End If
            Dim B As Double = A + 1524
            Dim C As Double = Math.Floor((B - 122.1) / 365.25)
            Dim D As Double = Math.Floor(365.25 * C)
            Dim E As Double = Math.Floor((B - D) / 30.6001)
            day = CInt(B - D - Math.Floor(30.6001 * E))
            month = CInt(If(E < 14, E - 1, E - 13))
            year = CInt(If(month > 2, C - 4716, C - 4715))
            hour = (tjd + 0.5 - Z) * 24
        End Sub

        ''' <summary>0 when day.month.year exists in the calendar c ("g" or "j"), else -1.</summary>
        Public Shared Function swe_date_conversion(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer, ByVal utime As Double, ByVal c As Byte, ByRef tjd As Double) As Integer
            Dim greg As Integer = If(c = Asc("g"), SE_GREG_CAL, 0)
            Dim ry, rm, rd As Integer, rh As Double
            tjd = swe_julday(y, m, d, utime, greg)
            swe_revjul(tjd, greg, ry, rm, rd, rh)
            Return If(ry = y AndAlso rm = m AndAlso rd = d, 0, -1)
        End Function

        ''' <summary>Greenwich mean sidereal time in hours.</summary>
        Public Shared Function swe_sidtime(ByVal tjd_ut As Double) As Double
            Dim T As Double = (tjd_ut - 2451545.0) / 36525
            ' This stub returns mean sidereal time, while the library's swe_sidtime returns
            ' apparent sidereal time, which includes the nutation correction.
            Return Norm(280.46061837 + 360.98564736629 * (tjd_ut - 2451545.0) + 0.000387933 * T * T) / 15
        End Function

        Shared Function Norm(ByVal x As Double) As Double
            x = x Mod 360
            Return If(x < 0, x + 360, x)
        End Function

        Shared Function MeanObliquity(ByVal T As Double) As Double
            Return 23.439291 - 0.0130042 * T
        End Function

        ''' <summary>
        ''' Ecliptic and equatorial coordinates: eps > 0 turns ecliptic (lon, lat) into (RA, decl.),
        ''' eps &lt; 0 the reverse. Angles in degrees; xpo(2), the distance, is copied.
        ''' </summary>
        Public Shared Sub swe_cotrans(ByVal xpo() As Double, ByVal xpn() As Double, ByVal eps As Double)
            ' Here a positive eps turns ecliptic coordinates into equatorial ones. The library
            ' works the other way round: eps must be negative for ecliptic to equatorial and
            ' positive for equatorial to ecliptic.
            Dim l As Double = xpo(0) * DEG, b As Double = xpo(1) * DEG, e As Double = eps * DEG
            xpn(0) = Norm(Math.Atan2(Math.Sin(l) * Math.Cos(e) - Math.Tan(b) * Math.Sin(e), Math.Cos(l)) / DEG)
            xpn(1) = Math.Asin(Math.Sin(b) * Math.Cos(e) + Math.Cos(b) * Math.Sin(e) * Math.Sin(l)) / DEG
            xpn(2) = xpo(2)
        End Sub

        ' Heliocentric ecliptic (J2000) rectangular coordinates of body i of Elements.
        Shared Sub Heliocentric(ByVal i As Integer, ByVal T As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
            Dim a As Double = Elements(i, 0) + Elements(i, 1) * T
            Dim e As Double = Elements(i, 2) + Elements(i, 3) * T
            Dim inc As Double = (Elements(i, 4) + Elements(i, 5) * T) * DEG
            Dim L As Double = Elements(i, 6) + Elements(i, 7) * T
            Dim peri As Double = Elements(i, 8) + Elements(i, 9) * T
            Dim node As Double = Elements(i, 10) + Elements(i, 11) * T
            Dim M As Double = Norm(L - peri) * DEG
            Dim EA As Double = M
            For k As Integer = 1 To 20
                EA = EA - (EA - e * Math.Sin(EA) - M) / (1 - e * Math.Cos(EA))
            Next
            Dim xp As Double = a * (Math.Cos(EA) - e), yp As Double = a * Math.Sqrt(1 - e * e) * Math.Sin(EA)
            Dim w As Double = (peri - node) * DEG, O As Double = node * DEG
            x = (Math.Cos(w) * Math.Cos(O) - Math.Sin(w) * Math.Sin(O) * Math.Cos(inc)) * xp + (-Math.Sin(w) * Math.Cos(O) - Math.Cos(w) * Math.Sin(O) * Math.Cos(inc)) * yp
            y = (Math.Cos(w) * Math.Sin(O) + Math.Sin(w) * Math.Cos(O) * Math.Cos(inc)) * xp + (-Math.Sin(w) * Math.Sin(O) + Math.Cos(w) * Math.Cos(O) * Math.Cos(inc)) * yp
            z = Math.Sin(w) * Math.Sin(inc) * xp + Math.Cos(w) * Math.Sin(inc) * yp
        End Sub

        Shared Sub Moon(ByVal T As Double, ByRef lon As Double, ByRef lat As Double)
            Dim Lm As Double = 218.3164477 + 481267.88123421 * T - 0.0015786 * T * T
            Dim args() As Double = {297.8501921 + 445267.1114034 * T - 0.0018819 * T * T,
                                    357.5291092 + 35999.0502909 * T - 0.0001536 * T * T,
                                    134.9633964 + 477198.8675055 * T + 0.0087414 * T * T,
                                    93.272095 + 483202.0175233 * T - 0.0036539 * T * T}
            Dim E As Double = 1 - 0.002516 * T - 0.0000074 * T * T
            Dim A1 As Double = 119.75 + 131.849 * T, A2 As Double = 53.09 + 479264.29 * T, A3 As Double = 313.45 + 481266.484 * T
            Dim SumL As Double = 3958 * Sin(A1) + 1962 * Sin(Lm - args(3)) + 318 * Sin(A2)
            Dim SumB As Double = -2235 * Sin(Lm) + 382 * Sin(A3) + 175 * Sin(A1 - args(3)) + 175 * Sin(A1 + args(3)) + 127 * Sin(Lm - args(2)) - 115 * Sin(Lm + args(2))
            SumL += SeriesSum(MoonLon, args, E)
            SumB += SeriesSum(MoonLat, args, E)
            lon = Norm(Lm + SumL / 1000000.0)
            lat = SumB / 1000000.0
        End Sub

        Shared Function SeriesSum(ByVal terms(,) As Integer, ByVal args() As Double, ByVal E As Double) As Double
            Dim Sum As Double = 0
            For k As Integer = 0 To terms.GetUpperBound(0)
                Dim angle As Double = 0
                For j As Integer = 0 To 3
                    angle += terms(k, j) * args(j)
                Next
                Sum += terms(k, 4) * Math.Pow(E, Math.Abs(terms(k, 1))) * Sin(angle)
            Next
            Return Sum
        End Function

        Shared Function Sin(ByVal degrees As Double) As Double
            Return Math.Sin(degrees * DEG)
        End Function

        ''' <summary>
        ''' Position of planet ipl (SE_SUN .. SE_PLUTO, SE_MEAN_NODE) at tjd_ut: xx(0) longitude,
        ''' xx(1) latitude, xx(2) distance (AU); right ascension and declination with
        ''' SEFLG_EQUATORIAL. SE_ECL_NUT gives the obliquity in xx(0) and xx(1). 0 = OK, -1 = error.
        ''' </summary>
        Public Shared Function swe_calc_ut(ByVal tjd_ut As Double, ByVal ipl As Integer, ByVal iflag As Integer, ByVal xx() As Double, ByRef serr As String) As Integer
            Dim T As Double = (tjd_ut - 2451545.0) / 36525
            Dim Precession As Double = 1.396971 * T + 0.0003086 * T * T
            Dim ex, ey, ez, px, py, pz As Double
            Select Case ipl
                Case SE_ECL_NUT
                    ' This stub puts the mean obliquity into both xx(0) and xx(1) and leaves xx(2)
                    ' and xx(3) untouched. The library puts the true obliquity in xx(0), the mean
                    ' obliquity in xx(1), and the nutation in longitude and in obliquity in xx(2)
                    ' and xx(3).
                    xx(0) = MeanObliquity(T)
                    xx(1) = xx(0)
                    Return 0
                Case SE_MOON
                    Moon(T, xx(0), xx(1))
                    ' This stub gives the Moon a fixed distance, while the library returns the
                    ' distance computed for the date.
                    xx(2) = 0.00257
                Case SE_MEAN_NODE
                    xx(0) = Norm(125.04452 - 1934.136261 * T + 0.0020708 * T * T)
                    xx(1) = 0
                    xx(2) = 0.00257
                Case SE_SUN To SE_PLUTO
                    Heliocentric(2, T, ex, ey, ez)
                    If ipl <> SE_SUN Then Heliocentric(If(ipl < 4, ipl - 2, ipl - 1), T, px, py, pz)
                    px -= ex : py -= ey : pz -= ez
                    xx(0) = Norm(Math.Atan2(py, px) / DEG + Precession)
                    xx(2) = Math.Sqrt(px * px + py * py + pz * pz)
                    xx(1) = Math.Asin(pz / xx(2)) / DEG
                Case Else
                    serr = "illegal planet number " & ipl
                    Return -1
            End Select
            If (iflag And SEFLG_EQUATORIAL) <> 0 Then swe_cotrans(xx, xx, MeanObliquity(T))
            ' This stub returns 0 on success, while the library returns the flag bits it actually
            ' used, so there only a negative value marks an error.
            Return 0
        End Function

        ' Ecliptic point on the house circle through the north and south points of the horizon
        ' whose pole has tangent tanPole, at oblique ascension R.
        Shared Function Cusp(ByVal R As Double, ByVal tanPole As Double, ByVal eps As Double) As Double
            Return Norm(Math.Atan2(Sin(R), Math.Cos(R * DEG) * Math.Cos(eps * DEG) - tanPole * Sin(eps)) / DEG)
        End Function

        Shared Function AscDiff(ByVal tanLat As Double, ByVal lon As Double, ByVal eps As Double) As Double
            Dim x As Double = tanLat * Math.Tan(Math.Asin(Sin(eps) * Sin(lon)))
            Return Math.Asin(Math.Max(-1, Math.Min(1, x))) / DEG
        End Function

        ''' <summary>
        ''' House cusps cusps(1..12) for system letter hsys; ascmc(0) Asc, (1) MC, (2) ARMC.
        ''' </summary>
        Public Shared Function swe_houses(ByVal tjd_ut As Double, ByVal geolat As Double, ByVal geolon As Double, ByVal hsys As Integer, ByVal cusps() As Double, ByVal ascmc() As Double) As Integer
            Dim eps As Double = MeanObliquity((tjd_ut - 2451545.0) / 36525)
            Dim ARMC As Double = Norm(swe_sidtime(tjd_ut) * 15 + geolon)
            Dim tanLat As Double = Math.Tan(geolat * DEG)
            Dim i As Integer
            ascmc(0) = Cusp(ARMC + 90, tanLat, eps)
            ascmc(1) = Cusp(ARMC, 0, eps)
            ' This stub writes only ascmc(0) to ascmc(2). The library also fills ascmc(3) onward
            ' with the vertex, the equatorial ascendant and further points.
            ascmc(2) = ARMC
            cusps(1) = ascmc(0)
            cusps(10) = ascmc(1)
            Select Case ChrW(hsys)
                Case "A"c, "E"c, "V"c, "W"c
                    Dim Start As Double = ascmc(0)
                    If ChrW(hsys) = "V"c Then Start -= 15
                    If ChrW(hsys) = "W"c Then Start = 30 * Math.Floor(Start / 30)
                    For i = 1 To 12
                        cusps(i) = Norm(Start + 30 * (i - 1))
                    Next
                    Return 0
                Case "X"c
                    For i = 1 To 12
                        cusps(i) = Cusp(ARMC + 30 * (i - 10), 0, eps)
                    Next
                    Return 0
                Case "O"c
                    Dim Q1 As Double = Norm(ascmc(0) - ascmc(1)), Q2 As Double = 180 - Q1
                    cusps(11) = Norm(ascmc(1) + Q1 / 3) : cusps(12) = Norm(ascmc(1) + 2 * Q1 / 3)
                    cusps(2) = Norm(ascmc(0) + Q2 / 3) : cusps(3) = Norm(ascmc(0) + 2 * Q2 / 3)
                Case "R"c
                    cusps(11) = Cusp(ARMC + 30, tanLat * 0.5, eps) : cusps(12) = Cusp(ARMC + 60, tanLat * Sin(60), eps)
                    cusps(2) = Cusp(ARMC + 120, tanLat * Sin(60), eps) : cusps(3) = Cusp(ARMC + 150, tanLat * 0.5, eps)
                Case "K"c
                    ' Ascendants at the moments the MC degree has covered thirds of its diurnal arc.
                    Dim DSA As Double = 90 + AscDiff(tanLat, ascmc(1), eps)
                    cusps(11) = Cusp(ARMC + 90 - 2 * DSA / 3, tanLat, eps) : cusps(12) = Cusp(ARMC + 90 - DSA / 3, tanLat, eps)
                    cusps(2) = Cusp(ARMC + 90 + DSA / 3, tanLat, eps) : cusps(3) = Cusp(ARMC + 90 + 2 * DSA / 3, tanLat, eps)
                Case Else
                    ' Placidus: each cusp trisects the diurnal or nocturnal semi-arc of its own degree.
                    Dim Fraction() As Double = {0, 0, 2 / 3.0, 1 / 3.0, 0, 0, 0, 0, 0, 0, 0, 1 / 3.0, 2 / 3.0}
                    For Each h As Integer In New Integer() {11, 12, 2, 3}
                        Dim R As Double = ARMC + 30 * (h - 10 + If(h < 10, 12, 0))
                        For k As Integer = 1 To 30
                            Dim AD As Double = AscDiff(tanLat, Cusp(R, 0, eps), eps)
                            R = If(h > 10, ARMC + Fraction(h) * (90 + AD), ARMC + 180 - Fraction(h) * (90 - AD))
                        Next
                        cusps(h) = Cusp(R, 0, eps)
                    Next
            End Select
            For i = 4 To 9
                cusps(i) = Norm(cusps(If(i < 7, i + 6, i - 6)) + 180)
            Next
            ' This stub returns 0 on every path. The library returns an error and gives Porphyry
            ' cusps when a system such as Placidus or Koch cannot be computed at polar latitudes.
            Return 0
        End Function
    End Class

End Namespace
