' Lists the entries found by IskShPeresLin for the latitude band nudShirOt..nudShirDo, and the
' chart lines that pass within an orb of a chosen place. It writes both to the text file
' shir_per.tmp and shows that file in RichTextBox1. Choosing a city or changing an orb goes
' through IzmNasPunktOrbis, which parses the place into the shared ShirDesGr and DolgDesGr, sets
' the band and calls ShirotnPeres. ShirotnPeres writes one table per card and then calls
' PoiskInterpLinij, which builds codes with PoiskLinijVOrbe and fetches their texts from Lines.txt
' through GetInterpLines. Nach_Kon_NomerVyvKarty runs first in each pass, because it sets the card
' range that the loop and glNumVyvK follow.
Option Strict Off
Option Explicit On
Public Class PoGorodam

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The card range walked by ShirotnPeres runs from glKonNVK down to glNachNVK; glNumVyvK holds
    ''' the card being handled, which PoiskInterpLinij reads.
    ''' </summary>
    Private glKonNVK As Short, glNachNVK As Short, glNumVyvK As Short
    ''' <summary>
    ''' The current place in decimal degrees, with south and west negative. It is shared, so it
    ''' outlives one form instance, and it starts at 55.75, 37.6167.
    ''' </summary>
    Public Shared ShirDesGr As Double = 55.75
    Public Shared DolgDesGr As Double = 37.6167

    Public Sub ShirotnPeres()
        Dim NomerLin As Short, KolVSt As Short, KolSt As Short, StroPer As String
        Dim I3 As Short, i3max As Short, KolVPer As Short, NomerK As Short
        Dim BuforOutput() As String, BuforLine() As String
        ' Five entries are written per output row.
        KolVPer = 5
        ReDim BuforOutput(350), BuforLine(350)
        ' There is room for 351 entries, and a glKolPeres of -1 means none have been found yet.
        ReDim glShirPerN(350)
        glKolPeres = -1

        NomerLin = 0
        ' This difference is the longitude grid step. PoiskLinijVOrbe divides by it, so a zero
        ' step ends the pass before anything is written.
        If glPntX(1) - glPntX(0) < 0.00000001 Then Exit Sub
        Nach_Kon_NomerVyvKarty()
        For NomerK = glKonNVK To glNachNVK Step -1
            glNumVyvK = NomerK
            IskShPeresLin(NomerK, nudShirOt.Value, nudShirDo.Value)
            ' Trims the array to the filled count, so the sort does not mix in unused zero slots.
            ReDim Preserve glShirPerN(glKolPeres)
            Array.Sort(glShirPerN)
            For KolVSt = 0 To glKolPeres
                ' Mod 10000 of the absolute sort key recovers the column of glPeresLin for this
                ' entry.
                KolSt = Math.Abs(glShirPerN(KolVSt)) Mod 10000
                StroPer = ""
                ' Builds "latitude a/b * c/d" from rows 0 to 4 of that column.
                For I3 = 0 To 4
                    If I3 = 0 Then
                        StroPer = StroPer & ShirToGrMin(glPeresLin(0, KolSt)) & " "
                    ElseIf I3 Mod 2 = 1 Then
                        StroPer = StroPer & glPeresLin(I3, KolSt).ToString & "/"
                    ElseIf I3 = 2 Then
                        StroPer = StroPer & glPeresLin(I3, KolSt).ToString & " * "
                    ElseIf I3 = 4 Then
                        StroPer = StroPer & glPeresLin(I3, KolSt).ToString
                    End If
                Next I3
                BuforOutput(KolVSt) = StroPer
            Next KolVSt
            Dim SW2 As IO.StreamWriter

            ' With both cards, card 1 comes first and starts a new file, and card 0 is then
            ' appended under its header. A single card always starts a new file.
            If NomerK = 1 OrElse glKonNVK = glNachNVK Then
                SW2 = New IO.StreamWriter("shir_per.tmp", False)
            Else
                SW2 = New IO.StreamWriter("shir_per.tmp", True)
                SW2.WriteLine("Card 1 + card 2:")
            End If
            ' Rows needed for five columns: 12 entries (glKolPeres 11) give Fix(2.2) + 1 = 3 rows.
            i3max = Fix(glKolPeres / KolVPer) + 1
            For KolVSt = 0 To i3max - 1
                BuforLine(KolVSt) = ""
                For NomerLin = 0 To KolVPer - 1
                    ' Entries run down each column: with 3 rows, row 0 gets entries 0, 3, 6 and 9,
                    ' and row 2 gets 2, 5, 8 and 11.
                    If KolVSt + NomerLin * i3max <= glKolPeres Then
                        BuforLine(KolVSt) = BuforLine(KolVSt) & "   " & BuforOutput(KolVSt + NomerLin * i3max)
                    End If
                Next NomerLin
                SW2.WriteLine(BuforLine(KolVSt))
            Next KolVSt
            SW2.WriteLine()
            SW2.Close()
            ' Called only after Close, because it reopens the same file to append interpretation
            ' text for the card in glNumVyvK.
            Call PoiskInterpLinij()
        Next NomerK
        ' The file is shown only once every card in the range has been written.
        RichTextBox1.LoadFile("shir_per.tmp", RichTextBoxStreamType.PlainText)
        RichTextBox1.Refresh()
        Me.Show()
    End Sub

    ''' <summary>
    ''' A change to either bound rebuilds the whole output.
    ''' </summary>
    Private Sub nudShirOt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudShirOt.ValueChanged
        Call ShirotnPeres()
    End Sub

    Private Sub nudShirDo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudShirDo.ValueChanged
        Call ShirotnPeres()
    End Sub


    Private Sub FormPoGorodam_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Hides the form instead of closing it, so the form keeps its chosen city and orbs for the
        ' next Show.
        Me.Visible = False
        e.Cancel = True
    End Sub
    '*------------------------------------------------------------------------------------------*

    Public Sub LoadGoroda()
        Dim BuforGorNas(-1) As String
        Dim Gorod As Integer, KoliG As Integer, StrokaG As String, NomerG As Integer
        NomerG = -1
        Me.cmbGoroda.Items.Clear()
        For Gorod = 0 To Form1.glKolNP
            ' Int rounds down, so a NaselG of -2500000 gives 2, which is then compared with
            ' glGT_Naselen.
            KoliG = Int(-Form1.NaselG(Gorod) / 1000000)
            If KoliG >= Val(Form1.glGT_Naselen) Then
                StrokaG = Form1.NazvG(Form1.glRus0_Eng1, Gorod)
                ' Coordinates are stored in hundredths of a degree, so 5575 becomes 55.75 before
                ' formatting.
                StrokaG &= " " & ShirToGrMin(Form1.KoorShDol(0, Gorod) / 100) & " " & DolgToGrMin(Form1.KoorShDol(1, Gorod) / 100)
                NomerG = NomerG + 1
                ' The buffer grows by one slot only when the next entry needs it.
                If NomerG >= BuforGorNas.Length Then ReDim Preserve BuforGorNas(NomerG)
                BuforGorNas(NomerG) = StrokaG
            End If
        Next Gorod
        ' Sorting the whole string orders by name. The coordinates stay the last two
        ' space-separated tokens, which IzmNasPunktOrbis reads back.
        Array.Sort(BuforGorNas)
        Me.cmbGoroda.Items.AddRange(BuforGorNas)
    End Sub

    Public Sub IzmNasPunktOrbis()
        Dim StrokaGor As String, Shirota As Double, Dolgota As Double
        Dim SH As Short, SD As Short
        Dim StrKoord As String
        StrokaGor = Me.cmbGoroda.Text
        ' With no city chosen yet, the current place (at first 55N45 037E37) is read back.
        If StrokaGor = "" Then StrokaGor = ShirToGrMin(ShirDesGr) & " " & DolgToGrMin(DolgDesGr)
        ' Longitude is the last token, read as three degree digits, E or W, then two minute
        ' digits, so 074W00 gives -74.
        SD = InStrRev(StrokaGor, " ")
        StrKoord = Mid(StrokaGor, SD + 1, 6)
        Shirota = Val(Mid(StrKoord, 1, 3))
        Dim BkvShD As String = Mid(StrKoord, 4, 1)
        Dolgota = Val(Mid(StrKoord, 5, 2))
        DolgDesGr = Shirota + Dolgota / 60
        If BkvShD = "W" Then 'Западная долгота
            DolgDesGr = -DolgDesGr
        End If

        ' Latitude is the token before it, read as two degree digits, N or S, then two minute
        ' digits, so 33S52 gives -33.8667.
        SH = InStrRev(StrokaGor, " ", SD - 1)
        StrKoord = Mid(StrokaGor, SH + 1, 5)
        Shirota = Val(Mid(StrKoord, 1, 2))
        Dim BkvShS As String = Mid(StrKoord, 3, 1)
        Dolgota = Val(Mid(StrKoord, 4, 2))
        ShirDesGr = Shirota + Dolgota / 60

        If BkvShS = "S" Then 'Южная широта
            ShirDesGr = -ShirDesGr
        End If
        ' Each assignment raises ValueChanged and recomputes, and the call below recomputes once
        ' more. Both values are held within -90..90, the range of the boxes, so a city at 89.5 and
        ' an orb of 1 give 88.5..90.
        Me.nudShirOt.Value = Math.Max(ShirDesGr - Me.nudOrbisShir.Value, Me.nudShirOt.Minimum)
        Me.nudShirDo.Value = Math.Min(ShirDesGr + Me.nudOrbisShir.Value, Me.nudShirDo.Maximum)
        Call ShirotnPeres()
    End Sub

    Private Sub cmbGoroda_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGoroda.SelectedIndexChanged
        Call Me.IzmNasPunktOrbis()
    End Sub

    ''' <summary>
    ''' A change to either orb reparses the selected city, so the new orb takes effect at once.
    ''' </summary>
    Private Sub nudOrbisShir_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOrbisShir.ValueChanged
        Call Me.IzmNasPunktOrbis()
    End Sub

    Private Sub nudOrbLinij_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOrbLinij.ValueChanged
        Call Me.IzmNasPunktOrbis()
    End Sub

    Public Sub GetInterpLines(ByRef StrLinVOrbe As String, ByRef StrInterpLin As String)
        '"Lines.txt" Стартовые строки в файле Lines.txt должны начинаться с @
        Dim StrokaLin As String, PrimLin As Boolean
        ' Without Lines.txt nothing is added, and StrInterpLin stays as it was passed in.
        If System.IO.File.Exists("Lines.txt") = True Then
            Dim SR As IO.StreamReader = New IO.StreamReader("Lines.txt", System.Text.Encoding.Default)
            PrimLin = False
            Do
                StrokaLin = SR.ReadLine()
                If StrokaLin Is Nothing Then Exit Do
                ' A header line turns collection on when its whole text occurs anywhere in
                ' StrLinVOrbe, e.g. @p03h10 within " @p01h04 @p03h10", and turns it off otherwise.
                If Mid(StrokaLin, 1, 1) = "@" Then
                    If InStr(StrLinVOrbe, StrokaLin) <> 0 Then
                        PrimLin = True
                    Else
                        PrimLin = False
                    End If
                ElseIf PrimLin = True Then
                    StrInterpLin &= StrokaLin
                    ' Line breaks are added only once some non-blank text is held, so blank lines
                    ' before the first text are dropped.
                    If Trim(StrInterpLin) <> "" Then
                        StrInterpLin &= vbCrLf
                    End If
                End If
            Loop Until StrokaLin Is Nothing
            SR.Close()
        End If
    End Sub
    Public Sub PoiskInterpLinij()
        Dim KolLinVOrbe As Short, StrLinVOrbe As String, StrInterpLin As String
        KolLinVOrbe = 0
        StrInterpLin = ""
        StrLinVOrbe = ""
        ' Type 0 asks for @pNNhXX codes, the same form as the headers in Lines.txt; the orb comes
        ' from nudOrbLinij.
        PoiskLinijVOrbe(glNumVyvK, ShirDesGr, DolgDesGr, nudOrbLinij.Value, 0, StrLinVOrbe, KolLinVOrbe)
        If KolLinVOrbe > 0 Then
            GetInterpLines(StrLinVOrbe, StrInterpLin)
            If Trim(StrInterpLin) <> "" Then
                Dim SW2 As New IO.StreamWriter("shir_per.tmp", True, System.Text.Encoding.Default)
                ' Only card 0 text gets a heading; card 1 text follows its crossing table
                ' directly.
                If glNumVyvK = 0 Then
                    SW2.WriteLine()
                    SW2.WriteLine("Интерпретация линий 2-й карты:")
                End If
                SW2.WriteLine(StrInterpLin)
                SW2.Close()
            Else
                ' Shown when some lines lie within the orb but Lines.txt gave no non-blank text
                ' for them.
                MsgBox("Не найдено линий восхода-заката/кульминаций," & vbCrLf & "попадающих в заданный орбис от выбранного города")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Euclidean distance, used here with longitude as X and latitude as Y, both in degrees.
    ''' </summary>
    Function d_mechdu_t(ByVal u As PointF, ByVal v As PointF) As Double
        'Расстояние между двумя точками
        Return Math.Sqrt((u.X - v.X) ^ 2 + (u.Y - v.Y) ^ 2)
    End Function

    Function dot_scal_pr(ByVal u As PointF, ByVal v As PointF) As Double
        'Скалярное произведение векторов
        Return u.X * v.X + u.Y * v.Y
    End Function

    ''' <summary>
    ''' Only a projection strictly between the ends counts; otherwise the result is 777 and PKrR is
    ''' left as it was. For P0 (0,0) and P1 (2,0), P (1,1) gives r 0.5, nearest point (1,0) and
    ''' distance 1, while P (3,1) gives c1 6 &gt;= c2 4, so 777.
    ''' </summary>
    Function Distance_Point_to_Otrezok(ByVal P As PointF, ByVal P0 As PointF, ByVal P1 As PointF, ByRef PKrR As PointF) As Double
        'Расстояние от точки P до отрезка (P0,P1)
        'P - точка,
        'P0, P1 - концы отрезка,
        'PKrR - Ближайшая точка отрезка (P0,P1) к точке P

        Dim r, c1, c2 As Double, PKrR1 As PointF
        Dim v As PointF, w As PointF
        v = New PointF(P1.X - P0.X, P1.Y - P0.Y)
        w = New PointF(P.X - P0.X, P.Y - P0.Y)
        Distance_Point_to_Otrezok = 777 'Надо присвоить большую величину
        c1 = dot_scal_pr(w, v)
        If c1 <= 0 Then Exit Function
        c2 = dot_scal_pr(v, v)
        If c2 <= c1 Then Exit Function
        r = c1 / c2
        PKrR1 = New PointF(P0.X + r * v.X, P0.Y + r * v.Y)
        Distance_Point_to_Otrezok = Math.Abs(d_mechdu_t(P, PKrR1))
        PKrR = PKrR1
    End Function

    Public Sub PoiskLinijVOrbe(ByVal NumVyK As Short, ByVal Shir As Double, ByVal Dolg As Double, ByVal Orbis As Double, ByVal StrTip1 As Short, ByRef StrLinVOrbe As String, ByRef KolLinVOrbe As Short)
        'Поиск линий, проходящих в орбисе нв градусах широты,долготы, отличном от нуля
        'StrTip1=0 Стандартная строка для интерпретации линий,StrTip1=1-Упрощенная
        Dim NomerLin As Short
        Dim I3 As Short
        Dim STasds As String

        Dim MassH() As String, McIc() As String

        Dim ShirDolP1 As PointF
        Dim ShirDolMinP2 As PointF
        Dim ShirDolP As PointF
        Dim Npx0 As Double, Kpx0 As Double, MinRast As Double, shirascmax As Double
        Dim Start, j As Short

        'РАССТОЯНИЕ ОТ ТОЧКИ ДО ОТРЕЗКА
        Dim shirasP0, shirasP1, minshirasP1P0 As Double, RastOtr As Double
        Dim RazlX As Double, Ppr As System.Drawing.PointF

        ReDim MassH(1)
        MassH(0) = "h10"
        MassH(1) = "h04"
        ReDim McIc(1)
        McIc(0) = "MC"
        McIc(1) = "IC"

        ShirDolP = New PointF(Dolg, Shir)
        Ppr = New PointF(7, 7)
        KolLinVOrbe = 0
        RazlX = glPntX(1) - glPntX(0)

        ' Also sets the shared card number that other methods read.
        glNumVyvK = NumVyK

        For NomerLin = 0 To glKolRPlT
            If Form1.FunVyvoditTekPL(NumVyK, NomerLin) = True Then
                For I3 = 0 To 1 'Цикл по Мс/Ic
                    If Math.Abs(ZnOt_180Do180(Dolg - glMC_IC(I3, NomerLin, NumVyK))) <= Orbis Then
                        KolLinVOrbe += 1
                        If StrTip1 = 1 Then
                            StrLinVOrbe = StrLinVOrbe & " " & glStrNaPL(NomerLin) & "/" & McIc(I3)
                            If NumVyK = 0 Then StrLinVOrbe = StrLinVOrbe & "2"
                        Else
                            StrLinVOrbe = StrLinVOrbe & " @p" & Format(NomerLin + 1, "00") & MassH(I3)
                        End If
                    End If
                Next
                'РАССТОЯНИЕ ОТ ТОЧКИ ДО ОТРЕЗКА
                MinRast = 777 'присвоение большой величины
                ' These are one-based grid columns covering Dolg ± Orbis. If the two shifted sums
                ' are 216.6 and 218.6 with RazlX 1, Npx0 is 217 and Kpx0 is 220, one column past
                ' the far end.
                Npx0 = Fix((ZnOt_180Do180(Dolg - Orbis) + 180) / RazlX) + 1
                Kpx0 = Fix((ZnOt_180Do180(Dolg + Orbis) + 180) / RazlX) + 1 + 1
                ' Across ±180 the end counts on by one turn; j is the segment within the turn.
                If Kpx0 < Npx0 Then Kpx0 = Kpx0 + glKPnAs + 1
                ' The loop bounds are fixed on entry, so reusing Npx0 below to keep the best
                ' segment's start longitude does not change the range.
                For Start = Npx0 To Kpx0
                    ' With glKPnAs 359, Npx0 359 and Kpx0 3 become 359..363. Start 360 gives j
                    ' 360, the closing segment from the last point back to point 0, and Start 361
                    ' gives j 1.
                    j = (Start - 1) Mod (glKPnAs + 1) + 1
                    If j <= glKPnAs Then
                        shirasP0 = glPntX(j - 1)
                        shirasP1 = glPntAsc(j - 1, NomerLin, NumVyK)
                        minshirasP1P0 = glPntAsc(j, NomerLin, NumVyK)
                    Else
                        shirasP0 = glPntX(glKPnAs)
                        shirasP1 = glPntAsc(glKPnAs, NomerLin, NumVyK)
                        minshirasP1P0 = glPntAsc(0, NomerLin, NumVyK)
                    End If
                    ' The segment is measured on the side of ±180 where the city is.
                    shirascmax = Dolg + ZnOt_180Do180(shirasP0 - Dolg) + RazlX
                    ShirDolP1 = New PointF(shirascmax - RazlX, shirasP1)
                    ShirDolMinP2 = New PointF(shirascmax, minshirasP1P0)
                    ' A segment whose projection misses it returns 777 and so never wins.
                    RastOtr = Distance_Point_to_Otrezok(ShirDolP, ShirDolP1, ShirDolMinP2, Ppr)
                    If RastOtr < MinRast Then
                        MinRast = RastOtr
                        Npx0 = shirasP0
                    End If
                Next
                ' The As/Ds choice uses the two MC/IC longitudes as bounds, plus the start
                ' longitude of the closest segment.
                If MinRast <= Orbis Then
                    KolLinVOrbe += 1
                    shirascmax = Math.Min(glMC_IC(0, NomerLin, NumVyK), glMC_IC(1, NomerLin, NumVyK))
                    shirasP1 = Math.Max(glMC_IC(0, NomerLin, NumVyK), glMC_IC(1, NomerLin, NumVyK))
                    STasds = GetStrAscDsc(NumVyK, NomerLin, shirascmax, shirasP1, Npx0)
                    If StrTip1 = 1 Then
                        StrLinVOrbe = StrLinVOrbe & " " & glStrNaPL(NomerLin) & "/" & STasds
                        If NumVyK = 0 Then StrLinVOrbe = StrLinVOrbe & "2"
                    Else
                        ' As maps to h01, and anything else maps to h07.
                        If STasds = "As" Then
                            STasds = "h01"
                        Else 'Ds
                            STasds = "h07"
                        End If
                        StrLinVOrbe = StrLinVOrbe & " @p" & Format(NomerLin + 1, "00") & STasds
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Card 0 is used only when glChk2Kar is set and glPlanetPoloch(0,0,0) and
    ''' glPlanetPoloch(0,1,0) are not both 0. glChk1Kar makes card 1 the end of the range. If
    ''' neither applies, glKonNVK keeps its earlier value (0 at first), and with glNachNVK 1 the
    ''' loop in ShirotnPeres then handles no card.
    ''' </summary>
    Public Sub Nach_Kon_NomerVyvKarty()
        'Определение Нач_кон номеров вывод

        glNachNVK = 1
        If Form1.glChk2Kar = True AndAlso (glPlanetPoloch(0, 0, 0) = 0 And (glPlanetPoloch(0, 1, 0) = 0)) = False Then
            glNachNVK = 0
            glKonNVK = 0
        End If

        If Form1.glChk1Kar = True Then glKonNVK = 1
    End Sub

End Class
