' Shows a table of latitude intersections for one of two charts and lets the user narrow the
' latitude range around a chosen settlement. ShirotnPeres has IskShPeresLin fill the shared
' SwEphCalc arrays for the range in the two spin boxes, sorts the results and shows them in five
' columns through a temporary file. LoadGoroda fills the settlement list, and IzmNasPunktOrbis
' reads the chosen entry's coordinates back out of its text to set the range to its latitude plus
' or minus the orbis. Closing only hides the form.
Partial Public Class ShirPeres

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        'Добавьте код инициализации после вызова InitializeComponent
    End Sub

    ''' <summary>
    ''' Decimal degrees read from the selected entry, north and east positive; each parse overwrites
    ''' them.
    ''' </summary>
    Dim ShirDesGr As Double = 333
    Dim DolgDesGr As Double = 333

    Sub ShirotnPeres()

        Dim Fail As IO.StreamWriter
        Dim Max_Index, Index, J, I As Int16
        Dim Stroka As String
        Dim PeresAtlN(2, 1) As Single
        Dim ShagDolg As Single
        Dim PachkaStrok() As String
        Dim StrokiPeres() As String
        Dim KolP_v_Str As Int16
        KolP_v_Str = 5
        ' Room for 351 entries, indices 0 to 350, from five per row times seventy rows.
        ReDim StrokiPeres(KolP_v_Str * 70)
        ReDim PachkaStrok(KolP_v_Str * 70)

        ReDim SwEphCalc.glShirPerN(KolP_v_Str * 70)
        ' After IskShPeresLin this count is used as the index of the last result, so -1 means
        ' none.
        SwEphCalc.glKolPeres = -1

        Index = 0
        ShagDolg = SwEphCalc.glPntX(1) - SwEphCalc.glPntX(0)
        ' Without a positive grid step along X the old table stays and the form is not shown.
        If ShagDolg < 0.00000001 Then Exit Sub

        Dim NomerKarty As Int16
        ' Chart 1 gives number 1 and chart 2 gives 0; with neither box set the number stays 0 and
        ' the title is unchanged.
        If Form1.glChk1Kar = True Then
            NomerKarty = 1
            Me.Text = "Широтные пересечения 1-й карты"
        ElseIf Form1.glChk2Kar = True Then
            NomerKarty = 0
            Me.Text = "Широтные пересечения 2-й карты"
        End If

        IskShPeresLin(NomerKarty, CDbl(nudShirOt.Value), CDbl(nudShirDo.Value))

        ' Keeps only the results found, so the sort sees no trailing entries; a count of -1 leaves
        ' the array empty.
        ReDim Preserve SwEphCalc.glShirPerN(SwEphCalc.glKolPeres)
        Array.Sort(SwEphCalc.glShirPerN)

        For I = 0 To SwEphCalc.glKolPeres
            ' The sort order follows the whole value, while the last four decimal digits of its
            ' magnitude pick the glPeresLin column that holds this result.
            J = Math.Abs(SwEphCalc.glShirPerN(I)) Mod 10000
            Stroka = ""
            ' Builds "latitude a/b * c/d" from rows 0 to 4 of that column, with row 0 in degrees
            ' and minutes.
            For Index = 0 To 4
                If Index = 0 Then
                    Stroka = Stroka & ShirToGrMin(SwEphCalc.glPeresLin(Index, J)) & " "
                ElseIf Index Mod 2 = 1 Then
                    Stroka = Stroka & SwEphCalc.glPeresLin(Index, J).ToString & "/"
                ElseIf Index = 2 Then
                    Stroka = Stroka & SwEphCalc.glPeresLin(Index, J).ToString & " * "
                ElseIf Index = 4 Then
                    Stroka = Stroka & SwEphCalc.glPeresLin(Index, J).ToString
                End If
            Next
            StrokiPeres(I) = Stroka
        Next
        ' The file is overwritten each time and then loaded back into the text box as plain text.
        Fail = New IO.StreamWriter("shir_per.tmp", False)
        ' Rows for five columns filled column by column: with glKolPeres 11, Fix(2.2)+1 gives 3
        ' rows and row 0 takes results 0, 3, 6, 9. With no results this is 1, so one empty line is
        ' written.
        Max_Index = Fix(SwEphCalc.glKolPeres / KolP_v_Str) + 1

        For Index = 0 To Max_Index - 1
            PachkaStrok(Index) = ""
            For I = 0 To KolP_v_Str - 1
                If Index + I * Max_Index <= SwEphCalc.glKolPeres Then
                    PachkaStrok(Index) = PachkaStrok(Index) & "   " & StrokiPeres(Index + I * Max_Index)
                End If
            Next
            Fail.WriteLine(PachkaStrok(Index))
        Next
        Fail.Close()
        RichTextBox1.LoadFile("shir_per.tmp", RichTextBoxStreamType.PlainText)
        RichTextBox1.Refresh()
        Me.Show()
    End Sub

    Private Sub nudShirOt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudShirOt.ValueChanged
        ShirotnPeres()
    End Sub

    Private Sub nudShirDo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudShirDo.ValueChanged
        ShirotnPeres()
    End Sub

    Private Sub btnPeresech_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPeresech.Click
        ShirotnPeres()
        ' Rebuilds the table first, then the settlement list.
        LoadGoroda()
    End Sub

    Private Sub FormShirPeres_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close keeps this form and its controls for the next Show.
        Me.Visible = False
        e.Cancel = True
    End Sub

#Region "АВТОПОИСК ОРБИСА"

    Sub LoadGoroda()

        Dim I, J As Integer
        Dim KoliG As Int32
        Dim NazvNasPunkta As String
        Dim Nazvaniya(-1), DolgGrStr, ShirGrStr As String

        J = -1
        cmbGoroda.Items.Clear()
        For I = 0 To Form1.glKolNP
            ' Negates the stored population figure, divides by a million and floors with Int
            ' before comparing it with the threshold text read as a number.
            KoliG = Int(-Form1.NaselG(I) / 1000000)
            If KoliG >= Val(Form1.glGT_Naselen) Then
                NazvNasPunkta = Form1.NazvG(Form1.glRus0_Eng1, I)
                ' Coordinates are stored times 100. The formatted text ends each entry, and
                ' IzmNasPunktOrbis parses it back, so the two must keep the same layout.
                ShirGrStr = ShirToGrMin(Form1.KoorShDol(0, I) / 100)
                DolgGrStr = DolgToGrMin(Form1.KoorShDol(1, I) / 100)
                NazvNasPunkta = NazvNasPunkta & " " & ShirGrStr & " " & DolgGrStr
                J = J + 1
                ' Grows the array by one per match; with no match the list stays empty.
                If J >= Nazvaniya.Length Then ReDim Preserve Nazvaniya(J)
                Nazvaniya(J) = NazvNasPunkta
            End If
        Next
        Array.Sort(Nazvaniya)
        cmbGoroda.Items.AddRange(Nazvaniya)

    End Sub

    Public Sub IzmNasPunktOrbis()
        Dim A1 As Double
        Dim A2 As Double
        Dim Poiskovaya_Stroka As String

        Poiskovaya_Stroka = cmbGoroda.SelectedItem

        If Poiskovaya_Stroka = Nothing Then Exit Sub
        ' If the box was unchecked, this raises CheckedChanged, which runs this method once more
        ' in full before the lines below go on.
        chbGorod.Checked = True

        Dim PosDolg, PosShir As Int16
        Dim DolgPodStroka, DolgNap, ShirNap As String

        PosDolg = InStrRev(Poiskovaya_Stroka, " ")
        ' Reads the last token as three degree digits, a direction letter and two minute digits:
        ' "037E37" gives 37 + 37/60 = 37.6167, negated for W.
        DolgPodStroka = Mid(Poiskovaya_Stroka, PosDolg + 1, 6)
        A1 = Val(Mid(DolgPodStroka, 1, 3))
        DolgNap = Mid(DolgPodStroka, 4, 1)
        A2 = Val(Mid(DolgPodStroka, 5, 2))
        DolgDesGr = A1 + A2 / 60

        If DolgNap = "W" Then
            DolgDesGr = -DolgDesGr
        End If


        ' The latitude token comes just before it: two digits, a letter and two digits, so "55N45"
        ' gives 55.75, negated for S.
        PosShir = InStrRev(Poiskovaya_Stroka, " ", PosDolg - 1)
        DolgPodStroka = Mid(Poiskovaya_Stroka, PosShir + 1, 5)
        A1 = Val(Mid(DolgPodStroka, 1, 2))
        ShirNap = Mid(DolgPodStroka, 3, 1)
        A2 = Val(Mid(DolgPodStroka, 4, 2))
        ShirDesGr = A1 + A2 / 60

        If ShirNap = "S" Then
            ShirDesGr = -ShirDesGr
        End If

        ' Each assignment raises ValueChanged, so the table is rebuilt twice. Both values are held
        ' within -90..90, the range of the boxes, e.g. latitude 75 with orbis 30 gives 90.
        nudShirOt.Value = Math.Max(ShirDesGr - nudOrbisShir.Value, nudShirOt.Minimum)
        nudShirDo.Value = Math.Min(ShirDesGr + nudOrbisShir.Value, nudShirDo.Maximum)

    End Sub

    Private Sub cmbGoroda_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGoroda.SelectedIndexChanged
        IzmNasPunktOrbis()
    End Sub

    Private Sub nudOrbisShir_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOrbisShir.ValueChanged
        ' Re-centres on the selected settlement; with nothing selected nothing changes.
        IzmNasPunktOrbis()
    End Sub

    Private Sub chbGorod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbGorod.CheckedChanged
        ' Unchecking restores the range -60 to 70, and each bound that changes rebuilds the table.
        If chbGorod.Checked = False Then
            nudShirOt.Value = -60
            nudShirDo.Value = 70
        Else
            IzmNasPunktOrbis()
        End If
    End Sub

#End Region

End Class
