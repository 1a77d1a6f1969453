' Builds a text report that compares two charts and opens it in Notepad; the other handlers open
' dialogs and refresh the Place2 menu caption. Chart index 1 ("acg") is shown with Date/time1 and
' index 0 ("ccg") with Date/time2. The report handler reads right ascensions, declinations and
' Mc/Ic longitudes from SwEphCalc and tests each distance against the nudOrbCCG orb, inclusive. It
' then writes sections in order: universal aspects, local aspects at Place2 and the progressed
' places, latitude aspects, and an RA/declination table. The shift glVelSmesh2Karty is computed
' once and reused by the later loops, and Prob2ZapPr formats the line lists that PoiskLinijVOrbe
' returns.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Место1: широта и долгота

    '=================================  WCG ======================================
    Private Sub MnuCCG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCCG.Click
        Dim FileCCG As StreamWriter
        ' The file path is relative, so it resolves against the current directory, the same one
        ' the Notepad call below uses; False overwrites the previous report.
        FileCCG = New StreamWriter("CCG_Rep.txt", False, System.Text.Encoding.Default)
        Dim tmp As Int32
        Dim StrAspect1, StrAspect2 As String                    '-- 28.12.06
        Dim PrVoshACG, RaznPrVosh As Double
        Dim TochnAsp As Double
        ' iSmesh 0 is the unshifted pass and 1 the shifted pass, and it also indexes StrSmesh for
        ' the line prefix.
        Dim ic1, ic, iPl1, iPl, iAcgCcg, iSmesh As Short
        Dim Strka As String

        Strka = ""
        Dim rs As Short
        Dim ShirDo, ShirOt As Double
        Dim dbCorDolg1 As Double
        Dim TempStr As String
        Dim GradyTemp As Short

        Dim dbTekDolg As Double
        Dim dbRasst As Double

        ' The order matches the last index of glPlanEquator: 0 is ccg and 1 is acg.
        Dim NazvKart() As String = New String() {"ccg", "acg"}

        ' The blank entry pads unshifted lines to the width of the "Смещ. " prefix so both passes
        ' line up.
        Dim StrSmesh() As String = New String() {"      ", "Смещ. "}
        Dim Mc_Ic() As String = New String() {"Mc", "Ic"}
        '-----------------------------------------------
        If glSmeshenVkl Then
            'Прочитаем настройки смещения по времени, и сместим все данные в 1 Карте
            BtnSmeshen.PerformClick()
        End If


        FileCCG.WriteLine(vbCrLf & " " & NazvKart(1) & " Дата/время1 = " & DateTimePicker1.Text)
        FileCCG.WriteLine(" " & NazvKart(0) & " Дата/время2 = " & txbDataVr2.Text)
        FileCCG.WriteLine(" Место1 (град.мин):  Широта=" & glShir_geolat.Text & "  Долгота=" & glDolg_geolon.Text)
        FileCCG.WriteLine(" Место2 (град.мин):  Широта=" & NastrParam.glShir2geolat.Text & "  Долгота=" & NastrParam.glDolg2geolon.Text)
        FileCCG.WriteLine(" Орбис ccg = " & NastrParam.nudOrbCCG.Text)
        FileCCG.WriteLine("")

        ' Shift between the two charts is the planet 0 right ascension of ccg (index 0) less that of
        ' acg (index 1), so subtracting it puts ccg planet 0 on acg planet 0, e.g. acg 100 and ccg
        ' 40 give -60; this must run after the optional BtnSmeshen shift.
        glVelSmesh2Karty = ZnOt_180Do180(SwEphCalc.glPlanEquator(0, 0, 0) - SwEphCalc.glPlanEquator(0, 0, 1))

        FileCCG.WriteLine(" ===== ПОВСЕМЕСТНЫЕ АСПЕКТЫ:")

        '=============== 18.08.2007
        'цикл по картам(обычно их 2): 0-я Карта без прогрессии, 1-я Карта смещена на JD2-JD1
        For iSmesh = 0 To 1
            If iSmesh = 1 Then
                FileCCG.WriteLine(" Смещаем ccg-планеты на " & SwEphCalc.OutDeg(glVelSmesh2Karty) & " для совмещения ccg SUN/Mс и acg SUN/Mс")
            End If

            For iPl1 = 0 To SwEphCalc.glKolRPlT
                ' The first index of glPlanEquator picks right ascension (0) or declination (1),
                ' as its other uses show.
                dbTekDolg = SwEphCalc.glPlanEquator(0, iPl1, 0)
                ' In the shifted pass the RA is moved by the shift and wrapped once into 0..360;
                ' for example 350 minus a shift of -60 gives 410, which becomes 50.
                If iSmesh = 1 Then
                    dbTekDolg = dbTekDolg - glVelSmesh2Karty         'сдвигаем на величину скачка 180-0
                    If dbTekDolg > 360 Then
                        dbTekDolg -= 360
                    ElseIf dbTekDolg < 0 Then
                        dbTekDolg += 360
                    End If
                    'сравнение Mc-Ic сместившихся ccg-планет с долготой Места1
                    For iPl = 0 To 1                                 'Mc,Ic
                        ' Both Mc (0) and Ic (1) of the ccg planet are moved by the same shift
                        ' before being compared with the Place1 longitude.
                        dbCorDolg1 = ZnOt_180Do180(SwEphCalc.glMC_IC(iPl, iPl1, 0) - glVelSmesh2Karty)     'сдвинем Мc ccg
                        ' The distance is taken the shorter way round, across ±180 too.
                        dbRasst = Math.Abs(ZnOt_180Do180(dbCorDolg1 - glDolg_lon)) 'расстояние в градусах до долготы Места1

                        If dbRasst <= NastrParam.nudOrbCCG.Value Then
                            FileCCG.WriteLine(" " & StrSmesh(iSmesh) & NazvKart(0) & " " & SwEphCalc.glStrNaPL(iPl1) & "/" & Mc_Ic(iPl) & " = долготе Места1 (аспект= 0, точность=" & SwEphCalc.OutDeg(dbRasst) & ")")
                        End If
                    Next
                End If
                ' In the shifted pass ccg planet 0 lands on acg planet 0 by construction, so
                ' starting at 1 drops that exact, trivial conjunction.
                If iSmesh = 1 And iPl1 = 0 Then ic = 1 Else ic = 0
                'Поиск соединений, противостояний и квадратур для Карты места1
                For iPl = ic To SwEphCalc.glKolRPlT                          '=20.11.06
                    PrVoshACG = SwEphCalc.glPlanEquator(0, iPl, 1)   'прямое восхождение ACG
                    ' Only one aspect is reported per pair, tested in the order square,
                    ' opposition, conjunction; for example ccg 100 and acg 195 give a difference
                    ' of 95, and with an orb of 6 this is a square with accuracy 5.
                    RaznPrVosh = Math.Abs(dbTekDolg - PrVoshACG) 'разница прямых восхождений
                    '----------------------------------------------- 30.03.06
                    StrAspect1 = "   " : StrAspect2 = "  =  " : TochnAsp = -777                   'тройной пробел, без аспекта =2 пробела + '=  '+2 пробела.
                    TochnAsp = Math.Min(Math.Abs(90 - RaznPrVosh), Math.Abs(270 - RaznPrVosh)) 'Квадратный аспект
                    If TochnAsp <= NastrParam.nudOrbCCG.Value Then
                        StrAspect2 = " EQU " : StrAspect1 = " 90" 'квадратный аспект
                    Else
                        TochnAsp = Math.Abs(180 - RaznPrVosh)
                        If TochnAsp <= NastrParam.nudOrbCCG.Value Then
                            StrAspect1 = "180" 'противост. аспект
                        Else
                            ' The conjunction test uses the difference or its complement to 360,
                            ' so 355 counts as 5.
                            TochnAsp = Math.Min(RaznPrVosh, Math.Abs(360 - RaznPrVosh)) 'или соединение
                            ' Pairs that meet no aspect within the orb are skipped, so nothing is
                            ' written for them.
                            If Not (TochnAsp <= NastrParam.nudOrbCCG.Value) Then Continue For
                            StrAspect1 = "  0"
                        End If
                    End If

                    FileCCG.WriteLine(" " & StrSmesh(iSmesh) & NazvKart(0) & " " & SwEphCalc.glStrNaPL(iPl1) & StrAspect2 & NazvKart(1) & " " & SwEphCalc.glStrNaPL(iPl) & " (аспект=" & StrAspect1 & ", точность=" & SwEphCalc.OutDeg(TochnAsp) & ")")
                Next iPl
            Next iPl1
        Next iSmesh
        '=============== 18.08.2007
        '---- Прогрессивное Место1 ----
        dbTekDolg = ZnOt_180Do180(glDolg_lon + glRaznJD2i1Karty)
        Strka = ""
        ' Strka and rs are cleared before each PoiskLinijVOrbe call, and the section is written
        ' only if the call leaves rs positive.
        rs = 0
        PoiskLinijVOrbe(3, glShir_lat, dbTekDolg, NastrParam.nudOrbCCG.Value, 1, Strka, rs) 'ПЕРЕМЕННЫЙ Орбис!
        ' Prob2ZapPr turns the space-separated list in Strka into a comma-separated one.
        If rs > 0 Then FileCCG.WriteLine(" Прогрессивное место1 (широта=" & SwEphCalc.OutDeg(glShir_lat) & " долгота=" & SwEphCalc.OutDeg(dbTekDolg) & "): " & vbCrLf & Prob2ZapPr(Strka) & vbCrLf)

        '---- ЛОКАЛЬНЫЕ АСПЕКТЫ - МЕСТО2 --------
        FileCCG.WriteLine("")
        FileCCG.WriteLine(" ===== МЕСТНЫЕ АСПЕКТЫ:")
        Strka = ""
        rs = 0
        'Аспекты CCG-линий с долготой Места2
        PoiskLinijVOrbe(3, glShir2lat, glDolg2lon, NastrParam.nudOrbCCG.Value, 1, Strka, rs) 'ПЕРЕМЕННЫЙ Орбис!

        If rs > 0 Then FileCCG.WriteLine(" Планеты в месте2 (широта=" & SwEphCalc.OutDeg(glShir2lat) & " долгота=" & SwEphCalc.OutDeg(glDolg2lon) & "): " & vbCrLf & Prob2ZapPr(Strka) & vbCrLf)

        '---- Прогрессивное Место2 ----
        dbTekDolg = ZnOt_180Do180(glDolg2lon + glRaznJD2i1Karty)
        Strka = ""
        rs = 0
        PoiskLinijVOrbe(3, glShir2lat, dbTekDolg, NastrParam.nudOrbCCG.Value, 1, Strka, rs) 'ПЕРЕМЕННЫЙ Орбис!
        If rs > 0 Then FileCCG.WriteLine(" Прогрессивное место2 (широта=" & SwEphCalc.OutDeg(glShir2lat) & " долгота=" & SwEphCalc.OutDeg(dbTekDolg) & "): " & vbCrLf & Prob2ZapPr(Strka) & vbCrLf)

        'аспекты Mc/Ic-линий с долготой Места2
        For iSmesh = 0 To 1
            ' Unlike the Place1 check, this one tests the Mc/Ic lines in both passes, unshifted
            ' and shifted.
            For iPl1 = 0 To SwEphCalc.glKolRPlT
                For iPl = 0 To 1
                    If iSmesh = 1 Then
                        dbTekDolg = ZnOt_180Do180(SwEphCalc.glMC_IC(iPl, iPl1, 0) - glVelSmesh2Karty)
                    Else
                        dbTekDolg = ZnOt_180Do180(SwEphCalc.glMC_IC(iPl, iPl1, 0))
                    End If

                    '08.2007
                    dbRasst = Math.Abs(ZnOt_180Do180(dbTekDolg - glDolg2lon)) 'расстояние в градусах до долготы Места2

                    If dbRasst <= NastrParam.nudOrbCCG.Value Then
                        FileCCG.WriteLine(" " & StrSmesh(iSmesh) & NazvKart(0) & " " & SwEphCalc.glStrNaPL(iPl1) & "/" & Mc_Ic(iPl) & " = долготе Места2 (аспект= 0, точность=" & SwEphCalc.OutDeg(dbRasst) & ")")
                    End If
                Next
            Next iPl1
        Next iSmesh

        '========= Широтные аспекты

        FileCCG.WriteLine("")
        FileCCG.WriteLine(" ===== ШИРОТНЫЕ АСПЕКТЫ:")
        iSmesh = 0
        For iPl1 = 0 To SwEphCalc.glKolRPlT

            ' Declination is compared with the latitude as a plain difference, with no
            ' wrap-around.
            dbRasst = Math.Abs(SwEphCalc.glPlanEquator(1, iPl1, 0) - glShir2lat) 'широтное расстояние в градусах
            If dbRasst <= NastrParam.nudOrbCCG.Value Then
                FileCCG.WriteLine(" Склонение " & NazvKart(0) & " " & SwEphCalc.glStrNaPL(iPl1) & " = широте Места2 (аспект= 0, точность=" & SwEphCalc.OutDeg(dbRasst) & ")")
            End If
            dbTekDolg = SwEphCalc.glPlanEquator(0, iPl1, 0)
        Next

        'Широтные пересечения CCG-линий и ACG-линий (место2)
        ShirOt = glShir2lat - NastrParam.nudOrbCCG.Value : ShirDo = glShir2lat + NastrParam.nudOrbCCG.Value
        ' Setting the intersection count to -1 before each search keeps the two searches' results
        ' apart; the band is the Place2 latitude ± orb, so latitude 55 with orb 2 gives 53..57.
        SwEphCalc.glKolPeres = -1
        IskShPeresLin3(3, ShirOt, ShirDo)
        'поиск широтных пересечений ccg-линий с acg-линиями: цикл для широты места2
        GetStrShirPer(TempStr, False)  'получаем строку широтных пересечений
        If TempStr <> "" Then FileCCG.WriteLine(" Широтные пересечения CCG-линий и ACG-линий (на широте Места2): " & vbCrLf & " " & TempStr & vbCrLf)

        SwEphCalc.glKolPeres = -1
        ' This search uses IskShPeresLin with 0 instead of IskShPeresLin3 with 3, and True is then
        ' passed to GetStrShirPer for the ccg-only listing.
        IskShPeresLin(0, ShirOt, ShirDo)
        'поиск широтных пересечений ccg-линий только между собой, широта места2
        GetStrShirPer(TempStr, True)  'получаем строку широтных пересечений
        If TempStr <> "" Then FileCCG.WriteLine(" Широтные пересечения CCG-линий между собой (на широте Места2): " & vbCrLf & " " & TempStr & vbCrLf)

        '========= Прямое восхождение и склонение актуальных ccg-планет

        FileCCG.WriteLine("")
        FileCCG.WriteLine(" ===== ПРЯМОЕ ВОСХОЖДЕНИЕ И СКЛОНЕНИЕ ПЛАНЕТ:")

        For iAcgCcg = 1 To 0 Step -1 'Цикл 1-0: 1=acg, 0=ccg
            FileCCG.WriteLine("    ---=== " & NazvKart(iAcgCcg) & " ===--- ")
            For iPl1 = 0 To SwEphCalc.glKolRPlT
                dbTekDolg = SwEphCalc.glPlanEquator(0, iPl1, iAcgCcg) 'прямое восхождение AсG, ccg-планеты
                ' Fix gives the 30° sign index, and the remainder is the degree within the sign;
                ' for example 125.5 gives sign 4 and 5.5.
                GradyTemp = Fix(dbTekDolg / 30)
                dbTekDolg -= 30 * GradyTemp
                ' --- 19.03.06
                TempStr = Format(SwEphCalc.glPlanEquator(1, iPl1, iAcgCcg), "0.0000 ")
                ' The decimal point is replaced by a comma whatever the culture, and the padding
                ' that follows aligns the commas: "5,1234" gets two spaces, "12,3456" one and
                ' "-12,3456" none.
                TempStr = TempStr.Replace(".", ",")
                ic1 = InStr(TempStr, ",")

                If ic1 = 2 Then TempStr = "  " & TempStr Else If ic1 = 3 Then TempStr = " " & TempStr
                Strka = ""
                If iAcgCcg = 0 Then              '=11.12.06
                    ' Only ccg planets get a suffix: glStrProgr when glPL2K is 1, glStrDirek when
                    ' it is 2.
                    If glPL2K(iPl1) = 1 Then Strka = glStrProgr Else If glPL2K(iPl1) = 2 Then Strka = glStrDirek
                End If
                FileCCG.WriteLine(" " & SwEphCalc.glStrNaPL(iPl1) & ": " & SwEphCalc.OutDeg(dbTekDolg) & glNazvZnakovZodiakaRus(GradyTemp) & " " & TempStr & Strka)
            Next iPl1
            FileCCG.WriteLine("")
        Next


        FileCCG.Close()
        ' With Wait set to True the handler blocks until Notepad is closed.
        tmp = Shell("Notepad CCG_Rep.txt", AppWinStyle.MaximizedFocus, True)

    End Sub

    ''' <summary>
    ''' Trims the text, turns every space into ", " and adds a leading space, so "Sun Moon" becomes
    ''' " Sun, Moon"; a double space in the middle gives ", , ".
    ''' </summary>
    Public Shared Function Prob2ZapPr(ByVal StrSProbelami As String) As String
        Dim Strka As String
        Strka = Trim(StrSProbelami)
        Strka = Strka.Replace(" ", ", ")
        Prob2ZapPr = " " & Strka
    End Function


    Private Sub MnuGL_CCG_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGL_CCG.Select
        ' The caption is refreshed each time the menu is selected, so it shows the current Place2.
        mnuPLACE2.Text = "Место2: " & glShDolg2Str
    End Sub

    Private Sub mnuPLACE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPLACE2.Click
        NastrParam.ShowDialog()
        ' The caption is reread after the modal dialog closes, because the dialog can change
        ' Place2.
        mnuPLACE2.Text = "Место2: " & glShDolg2Str
    End Sub

    Private Sub Parametry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Parametry.Click
        NastrParam.ShowDialog()
        ' Сохранить and Закрыть ask for the charts to be recomputed with the new settings.
        If glTrebPereshet Then
            ' The flag is cleared before the recompute, so a later settings dialog that changes
            ' nothing triggers no recompute.
            glTrebPereshet = False
            RaschDatTim_1_2()
            Refresh()
        End If
    End Sub

    Private Sub mnuAtlasPutejSolnZatm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtlasPutejSolnZatm.Click
        AtlSolnZatm.ShowDialog()
    End Sub

End Class
