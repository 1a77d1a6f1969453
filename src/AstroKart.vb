Imports SwissEphemerisClasses

Public Module AstroKart
    Public glNachNVK, glKonNVK As Short 'наченный и конечный номер Времени Разделения
    Public glNumHomeSYS As Short = 0, glArHomeSYS() = New Object() {80, 75, 79, _
        82, 67, 65, 86, 87, 88, 72, _
        84, 66, 77, 85, 71}
    Public glPrVokrPL_X As Single = 14, glPrVokrPL_Y As Single = 16
    ''' <summary>
    ''' Wraps by one turn only: 190 becomes -170. A value beyond ±540 stays out of range, raises
    ''' the message box and is still returned.
    ''' </summary>
    Public Function ZnOt_180Do180(ByVal x As Double) As Double
        ZnOt_180Do180 = x
        If x < -180 Then ZnOt_180Do180 = x + 360
        If x > 180 Then ZnOt_180Do180 = x - 360
        If ZnOt_180Do180 < -180 OrElse ZnOt_180Do180 > 180 Then MsgBox("MC or IC out of range -180 ... +180")
    End Function
    ''' <summary>
    ''' The degrees are raised by one when the minutes round up to 60. For 12.9999 the minutes
    ''' round to 60, so the result is "13N00". For -33.5 the result is "33S30".
    ''' </summary>
    Public Function ShirToGrMin(ByVal x As Double) As String
        'Вход: x - широта в градусах.
        'Выход: строка вида "ГГNММ", где ГГ - градусы, N - полушарие (N, S),
        '       ММ - минуты, с ведущими нулями.
        Dim d60 As Double, NGr As Double
        Dim StrNMin As String
        Dim zn_NS As String
        If x < 0 Then
            zn_NS = "S"
            x = -x
        Else
            zn_NS = "N"
        End If
        d60 = Math.Abs(x) - Int(Math.Abs(x))
        NGr = Int(Fix(d60 * 60 + 0.5))
        If NGr >= 60 Then
            NGr = NGr - 60
            x = x + 1
        End If
        StrNMin = Format(Int(Fix(Math.Abs(x))), "00") & zn_NS & Format(NGr, "00")
        ShirToGrMin = StrNMin
    End Function
    ''' <summary>
    ''' Same rules as ShirToGrMin, with a three-digit degree field. For example, -73.25 gives
    ''' "073W15".
    ''' </summary>
    Public Function DolgToGrMin(ByVal x As Double) As String
        Dim StrNMin As String
        Dim d60 As Double, NGr As Double
        Dim zn_EW As String
        If x < 0 Then
            zn_EW = "W"
            x = -x
        Else
            zn_EW = "E"
        End If
        d60 = Math.Abs(x) - Int(Math.Abs(x))
        NGr = Int(Fix(d60 * 60 + 0.5))
        If NGr >= 60 Then
            NGr = NGr - 60
            x = x + 1
        End If
        StrNMin = Format(Int(Fix(Math.Abs(x))), "000") & zn_EW & Format(NGr, "00")
        DolgToGrMin = StrNMin
    End Function
    ''' <summary>
    ''' Only the value 1 gives "As". Any other value gives "Ds".
    ''' </summary>
    Public Function StrokaAscDsc(ByVal zn_glAsc1_Dsc0)
        If zn_glAsc1_Dsc0 = 1 Then
            StrokaAscDsc = "As"
        Else
            StrokaAscDsc = "Ds"
        End If
    End Function
    ''' <summary>
    ''' Picks the rising/setting label from glAsc1_Dsc0 index 0, 1 or 2. The index depends on
    ''' whether Xper lies at or before Xmin, up to Xmax, or beyond Xmax. A point equal to a
    ''' bound goes to the lower index.
    ''' </summary>
    Public Function GetStrAscDsc(ByVal NumVyK As Short, ByVal nPl As Short, ByVal Xmin As Double, ByVal Xmax As Double, _
                                     ByVal Xper As Double)
        'Xmin - начало грани
        'Xmax - конец грани
        'Xper - точка пересечения
        If Xper <= Xmin Then
            'Начало грани (восх;заход)
            GetStrAscDsc = StrokaAscDsc(SwEphCalc.glAsc1_Dsc0(0, nPl, NumVyK))
        ElseIf Xper <= Xmax Then
            'Середина грани (восх;заход)
            GetStrAscDsc = StrokaAscDsc(SwEphCalc.glAsc1_Dsc0(1, nPl, NumVyK))
        Else : GetStrAscDsc = StrokaAscDsc(SwEphCalc.glAsc1_Dsc0(2, nPl, NumVyK))
            'Конец грани (восх;заход)
        End If
    End Function
    Public Sub IskShPeresLin(ByVal NumVyK As Short, ByVal ShirOt As Double, ByVal ShirDo As Double)
        '============ Пересечения линий в диапазоне широт ShirOt ... ShirDo ============
        'NumVyK - номер вычислеяемого космоса
        Dim NoLiniya As Double
        Dim ArgX, Yt0, Yt1, Yf0, Yf1 As Single
        Dim yt01, yt11, RznYt01, YPer As Double
        Dim dd, Nst3 As Short
        Dim n0, n1, n2, n3, Nst As Short
        Dim xf(2, 1) As Single
        ' Mode 3 compares two sets of lines and is handled only by IskShPeresLin3.
        If NumVyK = 3 Then Exit Sub 'Для этого вывода галактики не рассматриваем
        n2 = NumVyK
        n3 = NumVyK
        Dim DxVert As Single 'шаг по долготе между точками графика
        DxVert = glPntX(1) - glPntX(0)
        ' A zero or negative grid step would break the divisions and the step index below.
        If (DxVert) < 0.00000001 Then Exit Sub
        For n1 = 0 To glKolRPlT 'цикл по всем Звездам, имеющим график
            '------------- Границы грани (мин. и макс. из MC и IC) -------------
            xf(0, 0) = Math.Min(glMC_IC(0, n1, NumVyK), glMC_IC(1, n1, NumVyK))
            ' The min and max of MC and IC are the bounds GetStrAscDsc uses to pick the
            ' rising/setting label.
            xf(1, 0) = Math.Max(glMC_IC(0, n1, NumVyK), glMC_IC(1, n1, NumVyK))
            '--------------------------------------------------------------------------------
            For n0 = 0 To glKolRPlT 'вспом. цикл по всем Звездам, имеющим график
                If n1 <> n0 Then    'если объекты вообще различны
                    For dd = 0 To 1
                        'dd=0 - MC; dd=1 - IC
                        NoLiniya = glMC_IC(dd, n0, NumVyK)
                        ' Index of the grid point that ends the step holding this MC/IC
                        ' longitude, counting from -180 in steps of DxVert. With DxVert = 2
                        ' and NoLiniya = -175, Nst = Fix(2.5) + 1 = 3, so points 2 and 3 are
                        ' used.
                        Nst = Fix((NoLiniya + 180) / DxVert) + 1
                        If Nst <= glKPnAs Then
                            'Текущая MC или IC в пределах 180 ... 180 (по Грин. мер.школе)
                            'x (см) на текущей линии на ргарфике
                            ArgX = glPntX(Nst - 1)
                            Yt0 = glPntAsc(Nst - 1, n1, NumVyK)
                            Yf0 = glPntAsc(Nst, n1, NumVyK)
                        Else
                            'Текущая MC или IC не в пределах 180 ... 180 (по Грин. мер.школе)
                            'x (см) на текущей линии на ргарфике
                            ArgX = glPntX(glKPnAs)
                            ' Past the last grid point the step wraps from the last point to
                            ' point 0, which stands again at +180.
                            Yt0 = glPntAsc(glKPnAs, n1, NumVyK)
                            Yf0 = glPntAsc(0, n1, NumVyK)
                        End If
                        'y (см) на линии n1 в точке MC или IC другой Звезды (n0)
                        yt01 = (Yf0 - Yt0) / DxVert
                        ' Linear interpolation of line n1 at the longitude of the other
                        ' object's MC/IC line.
                        YPer = yt01 * (NoLiniya - ArgX) + Yt0
                        ' Both bounds are inclusive. If ShirOt exceeds ShirDo, nothing is
                        ' recorded.
                        If ShirOt <= YPer And YPer <= ShirDo Then
                            ' glKolPeres is not reset here, so successive calls append to the
                            ' same list. Callers set it to -1, so the first record is slot 0.
                            glKolPeres = glKolPeres + 1
                            ' When the key array is full it grows to glKolPeres + 11 slots.
                            ' glPeresLin is only written, never resized, so its second
                            ' dimension must already reach glKolPeres.
                            If glKolPeres >= glShirPerN.Length Then ReDim Preserve glShirPerN(glKolPeres + 10)
                            ' Sort key: the latitude scaled to 1e-8 degree and shifted four
                            ' decimal places, with the record index added to its magnitude.
                            ' For YPer = 51.5 and index 7 the key is 51500000000007. Abs(key)
                            ' Mod 10000 gives the 7 back, so the index must stay below 10000.
                            glShirPerN(glKolPeres) = Fix(1e+08 * YPer) * 10000
                            If glShirPerN(glKolPeres) < 0 Then
                                glShirPerN(glKolPeres) = -(-glShirPerN(glKolPeres) + glKolPeres)
                            Else
                                glShirPerN(glKolPeres) = glShirPerN(glKolPeres) + glKolPeres
                            End If
                            'Поля: широта, звезда, MC(IC), звезда, As(Ds), долгота
                            glShirPerN(glKolPeres) = -glShirPerN(glKolPeres)
                            glPeresLin(0, glKolPeres) = YPer 'Широта пересечения
                            glPeresLin(1, glKolPeres) = glStrNaPL(n0)
                            If dd = 0 Then glPeresLin(2, glKolPeres) = "MC" Else glPeresLin(2, glKolPeres) = "IC"
                            glPeresLin(3, glKolPeres) = glStrNaPL(n1)
                            glPeresLin(4, glKolPeres) = GetStrAscDsc(NumVyK, n1, xf(0, 0), xf(1, 0), NoLiniya)
                            glPeresLin(5, glKolPeres) = NoLiniya
                        End If
                    Next
                End If
            Next
            ' The MC/IC search above overwrote Yt0, so it is reset to the first grid point of
            ' line n1, as it is again for each partner below.
            Yt0 = glPntAsc(0, n1, NumVyK)
            ' Starting at n1 + 1 visits each unordered pair of lines once.
            For n0 = n1 + 1 To glKolRPlT 'вспом.цикл по всем Звездам, имеющим график
                '------------- Границы грани (мин. и макс. из MC и IC) -------------
                xf(0, 1) = Math.Min(glMC_IC(0, n0, NumVyK), glMC_IC(1, n0, NumVyK))
                xf(1, 1) = Math.Max(glMC_IC(0, n0, NumVyK), glMC_IC(1, n0, NumVyK))
                '--------------------------------------------------------------------------------
                Yt0 = glPntAsc(0, n1, NumVyK)
                Yt1 = glPntAsc(0, n0, NumVyK)
                For Nst = 1 To glKPnAs
                    Yf0 = glPntAsc(Nst, n1, NumVyK)
                    Yf1 = glPntAsc(Nst, n0, NumVyK)
                    ' A crossing lies in this step when the order of the two lines flips
                    ' between its start and its end. Equal values at the start count and equal
                    ' values at the end do not, so a touch on a grid point is counted once, in
                    ' the step that begins there.
                    If (Yt0 <= Yt1 And Yf0 > Yf1) OrElse (Yt1 <= Yt0 And Yf1 > Yf0) Then
                        ArgX = glPntX(Nst - 1)
                        yt01 = (Yf0 - Yt0) / DxVert
                        yt11 = (Yf1 - Yt1) / DxVert
                        RznYt01 = Math.Abs(yt01 - yt11)
                        ' Nearly parallel segments give no usable intersection, so the middle
                        ' of the step is taken instead.
                        If RznYt01 >= 0.0000001 Then
                            NoLiniya = (Yt1 - Yt0) / (yt01 - yt11) + ArgX
                        Else
                            NoLiniya = ArgX + DxVert / 2.0
                        End If
                        ' An intersection more than one step away from ArgX is moved to the
                        ' middle of the step. Nst3 counts how often that happens.
                        If Math.Abs(NoLiniya - ArgX) > DxVert Then
                            NoLiniya = ArgX + DxVert / 2.0
                            Nst3 = Nst3 + 1
                        End If
                        YPer = yt01 * (NoLiniya - ArgX) + Yt0
                        If ShirOt <= YPer And YPer <= ShirDo Then
                            glKolPeres = glKolPeres + 1
                            If glKolPeres >= glShirPerN.Length Then ReDim Preserve glShirPerN(glKolPeres + 10)
                            glShirPerN(glKolPeres) = Fix(1e+08 * YPer) * 10000
                            If glShirPerN(glKolPeres) < 0 Then
                                glShirPerN(glKolPeres) = -(-glShirPerN(glKolPeres) + glKolPeres)
                            Else
                                glShirPerN(glKolPeres) = glShirPerN(glKolPeres) + glKolPeres
                            End If
                            glShirPerN(glKolPeres) = -glShirPerN(glKolPeres)
                            glPeresLin(0, glKolPeres) = YPer 'Широта пересечения
                            'Поля: широта, звезда 1, As(Ds), звезда 2, As(Ds), долгота
                            glPeresLin(1, glKolPeres) = glStrNaPL(n1)
                            glPeresLin(2, glKolPeres) = GetStrAscDsc(NumVyK, n1, xf(0, 0), xf(1, 0), NoLiniya)
                            glPeresLin(3, glKolPeres) = glStrNaPL(n0)
                            glPeresLin(4, glKolPeres) = GetStrAscDsc(NumVyK, n0, xf(0, 1), xf(1, 1), NoLiniya)
                            glPeresLin(5, glKolPeres) = NoLiniya
                        End If
                    End If
                    ' The end of this step becomes the start of the next one, so Yt0 and Yt1
                    ' must hold point 0 before the loop starts.
                    Yt0 = Yf0
                    Yt1 = Yf1
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' With NumVyK = 3, the lines of set 0 (n1) are crossed with those of set 1 (n0). Any other
    ''' value behaves like IskShPeresLin.
    ''' </summary>
    Public Sub IskShPeresLin3(ByVal NumVyK As Short, ByVal ShirOt As Double, ByVal ShirDo As Double)
        '============ Пересечения линий в диапазоне широт ShirOt ... ShirDo ============
        'NumVyK - номер вычислеяемого космоса (3 - пересечения линий космосов 0 и 1)
        Dim NoLiniya As Double
        Dim ArgX, Yt0, Yt1, Yf0, Yf1 As Single
        Dim yt01, yt11, RznYt01, YPer As Double
        Dim dd, Nst3 As Short
        Dim n0, n1, n0Nach, Nst As Short
        Dim xf(2, 1) As Single
        Dim NVK0, NVK1 As Short
        '----------------------------------------------------------------------------------
        If NumVyK = 3 Then
            NVK0 = 0 : NVK1 = 1
        Else : NVK0 = NumVyK : NVK1 = NumVyK
        End If
        Dim DxVert As Single 'шаг по долготе между точками графика
        DxVert = glPntX(1) - glPntX(0)
        If (DxVert) < 0.00000001 Then Exit Sub
        For n1 = 0 To glKolRPlT 'цикл по всем Звездам, имеющим график
            '------------- Границы грани (мин. и макс. из MC и IC) -------------
            xf(0, 0) = Math.Min(glMC_IC(0, n1, NVK0), glMC_IC(1, n1, NVK0))
            xf(1, 0) = Math.Max(glMC_IC(0, n1, NVK0), glMC_IC(1, n1, NVK0))
            '--------------------------------------------------------------------------------
            For n0 = 0 To glKolRPlT 'вспом. цикл по всем Звездам, имеющим график
                ' In mode 3 the same index names lines from different sets, so n1 = n0 is not
                ' skipped.
                If NumVyK = 3 Or Not (n1 = n0) Then    'если объекты вообще различны
                    For dd = 0 To 1
                        'dd=0 - MC; dd=1 - IC
                        NoLiniya = glMC_IC(dd, n0, NVK1)
                        Nst = Fix((NoLiniya + 180) / DxVert) + 1
                        If Nst <= glKPnAs Then
                            'Текущая MC или IC в пределах 180 ... 180 (по Грин. мер.школе)
                            'x (см) на текущей линии на ргарфике
                            ArgX = glPntX(Nst - 1)
                            Yt0 = glPntAsc(Nst - 1, n1, NVK0)
                            Yf0 = glPntAsc(Nst, n1, NVK0)
                        Else
                            'Текущая MC или IC не в пределах 180 ... 180 (по Грин. мер.школе)
                            'x (см) на текущей линии на ргарфике
                            ArgX = glPntX(glKPnAs)
                            Yt0 = glPntAsc(glKPnAs, n1, NVK0)
                            Yf0 = glPntAsc(0, n1, NVK0)
                        End If
                        'y (см) на линии n1 в точке MC или IC другой Звезды (n0)
                        yt01 = (Yf0 - Yt0) / DxVert
                        YPer = yt01 * (NoLiniya - ArgX) + Yt0
                        If ShirOt <= YPer And YPer <= ShirDo Then
                            glKolPeres = glKolPeres + 1
                            If glKolPeres >= glShirPerN.Length Then ReDim Preserve glShirPerN(glKolPeres + 10)
                            glShirPerN(glKolPeres) = Fix(1e+08 * YPer) * 10000
                            If glShirPerN(glKolPeres) < 0 Then
                                glShirPerN(glKolPeres) = -(-glShirPerN(glKolPeres) + glKolPeres)
                            Else
                                glShirPerN(glKolPeres) = glShirPerN(glKolPeres) + glKolPeres
                            End If
                            glShirPerN(glKolPeres) = -glShirPerN(glKolPeres)
                            glPeresLin(0, glKolPeres) = YPer 'Широта пересечения
                            glPeresLin(1, glKolPeres) = glStrNaPL(n0)
                            If dd = 0 Then glPeresLin(2, glKolPeres) = "MC" Else glPeresLin(2, glKolPeres) = "IC"
                            ' The "2" marks the label that belongs to the line from set 1.
                            If NumVyK = 3 Then glPeresLin(2, glKolPeres) += "2"
                            glPeresLin(3, glKolPeres) = glStrNaPL(n1)
                            glPeresLin(4, glKolPeres) = GetStrAscDsc(NVK0, n1, xf(0, 0), xf(1, 0), NoLiniya)
                            glPeresLin(5, glKolPeres) = NoLiniya
                        End If
                    Next
                End If
            Next
            Yt0 = glPntAsc(0, n1, NVK0)
            If NumVyK = 3 Then
                ' Pairs across two sets are ordered, so every n0 is checked, not only those
                ' after n1.
                n0Nach = 0
            Else
                n0Nach = n1 + 1
            End If
            For n0 = n0Nach To glKolRPlT 'вспом.цикл по всем Звездам, имеющим график
                '------------- Границы грани (мин. и макс. из MC и IC) -------------
                xf(0, 1) = Math.Min(glMC_IC(0, n0, NVK1), glMC_IC(1, n0, NVK1))
                xf(1, 1) = Math.Max(glMC_IC(0, n0, NVK1), glMC_IC(1, n0, NVK1))
                '--------------------------------------------------------------------------------
                Yt0 = glPntAsc(0, n1, NVK0)
                Yt1 = glPntAsc(0, n0, NVK1)
                For Nst = 1 To glKPnAs
                    Yf0 = glPntAsc(Nst, n1, NVK0)
                    Yf1 = glPntAsc(Nst, n0, NVK1)
                    If (Yt0 <= Yt1 And Yf0 > Yf1) OrElse (Yt1 <= Yt0 And Yf1 > Yf0) Then
                        ArgX = glPntX(Nst - 1)
                        yt01 = (Yf0 - Yt0) / DxVert
                        yt11 = (Yf1 - Yt1) / DxVert
                        RznYt01 = Math.Abs(yt01 - yt11)
                        If RznYt01 >= 0.0000001 Then
                            NoLiniya = (Yt1 - Yt0) / (yt01 - yt11) + ArgX
                        Else
                            NoLiniya = ArgX + DxVert / 2.0
                        End If
                        If Math.Abs(NoLiniya - ArgX) > DxVert Then
                            NoLiniya = ArgX + DxVert / 2.0
                            Nst3 = Nst3 + 1
                        End If
                        YPer = yt01 * (NoLiniya - ArgX) + Yt0
                        If ShirOt <= YPer And YPer <= ShirDo Then
                            glKolPeres = glKolPeres + 1
                            If glKolPeres >= glShirPerN.Length Then ReDim Preserve glShirPerN(glKolPeres + 10)
                            glShirPerN(glKolPeres) = Fix(1e+08 * YPer) * 10000
                            If glShirPerN(glKolPeres) < 0 Then
                                glShirPerN(glKolPeres) = -(-glShirPerN(glKolPeres) + glKolPeres)
                            Else
                                glShirPerN(glKolPeres) = glShirPerN(glKolPeres) + glKolPeres
                            End If
                            glShirPerN(glKolPeres) = -glShirPerN(glKolPeres)
                            glPeresLin(0, glKolPeres) = YPer 'Широта пересечения
                            glPeresLin(1, glKolPeres) = glStrNaPL(n1)
                            glPeresLin(2, glKolPeres) = GetStrAscDsc(NVK0, n1, xf(0, 0), xf(1, 0), NoLiniya)
                            glPeresLin(3, glKolPeres) = glStrNaPL(n0)
                            glPeresLin(4, glKolPeres) = GetStrAscDsc(NVK1, n0, xf(0, 1), xf(1, 1), NoLiniya)
                            If NumVyK = 3 Then glPeresLin(4, glKolPeres) += "2"
                            glPeresLin(5, glKolPeres) = NoLiniya
                        End If
                    End If
                    Yt0 = Yf0
                    Yt1 = Yf1
                Next
            Next
        Next
    End Sub

    Public Sub GetStrShirPer(ByRef StrShirPer As String, ByRef PokazShir As Boolean)
        ' Drops the spare slots added during growth, so only entries 0..glKolPeres take part
        ' in the sort.
        ReDim Preserve glShirPerN(glKolPeres)
        Array.Sort(glShirPerN)
        Dim StrOneShir As String, NoPer2 As Short, n1, n2 As Short
        StrShirPer = ""
        For n1 = 0 To glKolPeres
            ' Recovers the glPeresLin column from the low four digits of the key, whatever
            ' sign the key has after sorting.
            NoPer2 = Math.Abs(glShirPerN(n1)) Mod 10000
            StrOneShir = ""
            ' Field layout: latitude (only when PokazShir), name "/", label "*", name "/",
            ' label. For example, "51N30 A/MC*B/As". Column 5, the longitude, is not shown.
            For n2 = 0 To 4
                If n2 = 0 And PokazShir Then
                    StrOneShir = StrOneShir & ShirToGrMin(glPeresLin(n2, NoPer2)) & " "
                ElseIf n2 Mod 2 = 1 Then
                    StrOneShir = StrOneShir & glPeresLin(n2, NoPer2).ToString & "/"
                ElseIf n2 = 2 Then
                    StrOneShir = StrOneShir & glPeresLin(n2, NoPer2).ToString & "*"
                ElseIf n2 = 4 Then
                    StrOneShir = StrOneShir & glPeresLin(n2, NoPer2).ToString
                End If
            Next
            ' Entries are joined with ", " and appear in sorted key order.
            If StrShirPer = "" Then
                StrShirPer = StrOneShir
            Else : StrShirPer = StrShirPer & ", " & StrOneShir
            End If
        Next
    End Sub
End Module
