Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	
	'      glPL2K(NomPL - 1) = 0 или 1 - не выводить/выводить линию Прогрессий. = 2 - не выводить/выводить линию Солнечных Дуг
	'      glPL2K(NomPL - 1) = 3 - не выводить/выводить доп линии, Ascen=0, MC=25 тек Пл. для 2-ой карты
	
	' ищет Линии на заданных широте-долготе.
	' /// PerS1_2Kartamy=0 - "Рассчитывать линии по Всем картам",... MC_IC0 для 2-ой карты не выводить
	' /// PerS1_2Kartamy=1 - "Рассчитывать линии по Первой карте",...
	' /// PerS1_2Kartamy=2 - "Рассчитывать линии по Второй карте",... MC_IC0 для 2-ой карты не выводить
	' /// PerS1_2Kartamy=3 - "Рассчитывать линии по 2-ой карте, для 1-ой - только восх-закат", MC_IC0 для 2-ой карты не выводить
	' /// StrTip1=0 - строка подходящих линий у "инф.указателя" по восходам/закатам, кульминациям прямых и обратных дирекций
	' /// StrTip1=1 - подходящая строка для интерпретации: " $цУр1As пр." или " цПл1MC д/0"
	' /// На входе - широта-долгота; на выходе - подходящие строки StrLinVOrbe, KolLinVOrbe
	Public Sub PoiskLinijVOrbe(ByVal PerS1_2Kartamy As Short, ByVal Shir As Double, ByVal Dolg As Double, ByVal Orbis As Double, ByVal StrTip1 As Short, ByRef StrLinVOrbe As String, ByRef KolLinVOrbe As Short)
		Dim MinMax As Short
		Dim MinRast As Double
		Dim iNach, iKon As Short
		Dim NomVyvKart, NomPl, i, j, iVG As Short
		Dim TochkaShDl, PntPntX As PointF
		Dim V1, V2 As PointF
		Dim PntX_Asc1, PntX_Asc2 As Double
		Dim RastOtr, TekDl, RastT As Double
		Dim MH_VG As Double
		Dim TekDlNad, TekDlMC As Double
		Dim tekStrAscDsc, tekStrMHVG As String
		Dim sh As Short
		Dim MassH() As String = New String() {"h10", "h04"}
		Dim MassMasIC() As String = New String() {"MC", "IC"}
		
		
		' X is longitude and Y latitude, so distances come out in degrees like Orbis.
		TochkaShDl = New PointF(Dolg, Shir)
		PntPntX = New PointF(7, 7)
		KolLinVOrbe = 0
		RastT = SwEphCalc.glPntX(1) - SwEphCalc.glPntX(0)
		Select Case PerS1_2Kartamy
			Case 0
				Nach_Kon_NomerVyvKarty()
				iNach = glKonNVK
				iKon = glNachNVK
			Case 1
				iNach = 1
				iKon = 1
			Case 2
				iNach = 0
				iKon = 0
			Case 3
				iNach = 1
				iKon = 0
			Case Else
				MsgBox("PerS1_2Kartamy Not between 0 and 3", MsgBoxStyle.Critical, "ERROR in PoiskLinijVOrbe")
				mnuExit.PerformClick()
		End Select
		' Index 1 is the first chart and 0 the second, so the loop runs downward; in case 0 the
		' check boxes decide whether it covers 1 to 1, 0 to 0 or 1 to 0.
		For NomVyvKart = iNach To iKon Step -1
			For NomPl = 0 To SwEphCalc.glKolRPlT
				If FunVyvoditTekPL(NomVyvKart, NomPl) Then
					For sh = 0 To 1
						' MC/IC lines are vertical, so only the longitude gap counts, the shorter way
						' round; sh 0 is MC, 1 is IC.
						If System.Math.Abs(ZnOt_180Do180(Dolg - SwEphCalc.glMC_IC(sh, NomPl, NomVyvKart))) <= Orbis Then
							'Корректировка строки подходящих линий у "инф.указателя" по восходам/ закатам, кульминациям прямых и обратных дирекций
							KolLinVOrbe = KolLinVOrbe + 1
							If StrTip1 = 1 Then
								StrLinVOrbe = StrLinVOrbe & " " & SwEphCalc.glStrNaPL(NomPl)
								If NomVyvKart = 0 Then
									If glPL2K(NomPL) = 1 Then
										StrLinVOrbe = StrLinVOrbe & glStrProgr
									ElseIf glPL2K(NomPL) = 2 Then 
										StrLinVOrbe = StrLinVOrbe & glStrDirek
									End If
								End If
								StrLinVOrbe = StrLinVOrbe & "/" & MassMasIC(sh)
								If NomVyvKart = 0 Then StrLinVOrbe = StrLinVOrbe & "2"
							Else
								' Keys like "@p03h10" (planet index 2, MC) must match the "@"
								' header lines of Lines.txt read by GetInterpLines.
								StrLinVOrbe = StrLinVOrbe & " " & "@p" & Format(NomPl + 1, "00") & MassH(sh)
							End If
						End If
					Next sh
					
					' Running minimum of the distance to the rising/setting curve; 777 only seeds
					' it, and the first smaller segment distance replaces it.
					MinRast = 777
					' Curve samples sit RastT degrees apart. iVG and MinMax are 1-based segment
					' numbers covering Dolg ± Orbis, and MinMax gets an extra 1 so the segment
					' holding the right edge is tested too. Across ±180 MinMax counts on by one
					' turn and j is the segment number within the turn.
					iVG = Fix((ZnOt_180Do180(Dolg - Orbis) + 180) / RastT) + 1
					MinMax = Fix((ZnOt_180Do180(Dolg + Orbis) + 180) / RastT) + 1 + 1
					If MinMax < iVG Then MinMax = MinMax + SwEphCalc.glKPnAs + 1
					For i = iVG To MinMax
						j = (i - 1) Mod (SwEphCalc.glKPnAs + 1) + 1
						If j <= SwEphCalc.glKPnAs Then
							TekDl = SwEphCalc.glPntX(j - 1)
							PntX_Asc1 = SwEphCalc.glPntAsc(j - 1, NomPl, NomVyvKart)
							PntX_Asc2 = SwEphCalc.glPntAsc(j, NomPl, NomVyvKart)
						Else
							TekDl = SwEphCalc.glPntX(SwEphCalc.glKPnAs)
							PntX_Asc1 = SwEphCalc.glPntAsc(SwEphCalc.glKPnAs, NomPl, NomVyvKart)
							PntX_Asc2 = SwEphCalc.glPntAsc(0, NomPl, NomVyvKart)
						End If
						' The segment is measured on the side of ±180 where the cursor is.
						TekDlNad = Dolg + ZnOt_180Do180(TekDl - Dolg) + RastT
						V1 = New PointF(TekDlNad - RastT, PntX_Asc1)
						V2 = New PointF(TekDlNad, PntX_Asc2)
						RastOtr = Distance_Point_to_Otrezok(TochkaShDl, V1, V2, PntPntX)
						If RastOtr < MinRast Then
							MinRast = RastOtr
							TekDlMC = TekDl
						End If
					Next i
					' One hit per planet and chart, however many segments lie in orb; TekDlMC is
					' the left end of the nearest segment and decides As or Ds.
					If MinRast <= Orbis Then
						KolLinVOrbe = KolLinVOrbe + 1
						MH_VG = System.Math.Min(SwEphCalc.glMC_IC(0, NomPl, NomVyvKart), SwEphCalc.glMC_IC(1, NomPl, NomVyvKart))
						Dim Max_MH_VG As Double = System.Math.Max(SwEphCalc.glMC_IC(0, NomPl, NomVyvKart), SwEphCalc.glMC_IC(1, NomPl, NomVyvKart))
						tekStrAscDsc = GetStrAscDsc(NomVyvKart, NomPl, MH_VG, Max_MH_VG, TekDlMC)
						If StrTip1 = 1 Then
							StrLinVOrbe = StrLinVOrbe & " " & SwEphCalc.glStrNaPL(NomPl)
							If NomVyvKart = 0 Then
								If glPL2K(NomPL) = 1 Then
									StrLinVOrbe = StrLinVOrbe & glStrProgr
								ElseIf glPL2K(NomPL) = 2 Then 
									StrLinVOrbe = StrLinVOrbe & "дирек."
								End If
							End If
							StrLinVOrbe = StrLinVOrbe & "/" & tekStrAscDsc
							If NomVyvKart = 0 Then StrLinVOrbe = StrLinVOrbe & "2"
						Else
							' h01 marks an As line, h07 any other result of GetStrAscDsc.
							If (tekStrAscDsc = "As") Then
								tekStrMHVG = "h01"
							Else
								tekStrMHVG = "h07"
							End If
							StrLinVOrbe = StrLinVOrbe & " " & "@p" & Format(NomPl + 1, "00") & tekStrMHVG
						End If
					End If
				End If
			Next NomPl
		Next NomVyvKart
	End Sub
	
	
	' Цвета линий планет SUN..NDE.
	Dim glColorPL() As Color = {Color.DarkOrange, Color.SlateGray, Color.Green, Color.DeepPink, Color.Red, Color.Blue, Color.SaddleBrown, Color.DarkCyan, Color.Purple, Color.DarkRed, Color.Olive}
	
	' Карта: линии карт и планет, выбранных Nach_Kon_NomerVyvKarty и FunVyvoditTekPL, города, столицы,
	' страны. Градусы в пиксели - как в mnuPereezd: x = масштаб*(180 + долгота)/glKoefXY,
	' y = масштаб*(90 - широта)/glKoefXY.
	Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
		Dim Masst As Double = CDbl(MashtRis.Value) / 100.0#
		Dim NomVyvKart, NomPl As Short
		Dim i As Integer
		Dim Tochki(SwEphCalc.glKPnAs + 1) As PointF
		Dim ShriftPL As New Font("Arial", 8)
		Dim Zanyato As New List(Of RectangleF)
		Dim Niz As Single = 180 * Masst / glKoefXY
		If SwEphCalc.glPntX(1) - SwEphCalc.glPntX(0) > 0 AndAlso (chk1Karta.Checked OrElse chk2Karta.Checked) Then
			Nach_Kon_NomerVyvKarty()
			For NomVyvKart = glKonNVK To glNachNVK Step -1
				' Толщина: по картам (glPrivTolshLK = 1) или по числу выводимых карт (0).
				Dim Tolsh As Decimal = NastrParam.nudTolshOb.Value
				If (glPrivTolshLK = 1 AndAlso NomVyvKart = 0) OrElse (glPrivTolshLK = 0 AndAlso glKonNVK <> glNachNVK) Then Tolsh = NastrParam.nudTolshUv.Value
				For NomPl = 0 To SwEphCalc.glKolRPlT
					If FunVyvoditTekPL(NomVyvKart, NomPl) Then
						Dim Cvet As Color = glColorPL(NomPl)
						If NomVyvKart = 0 AndAlso NastrParam.pcbColor2K.BackColor.ToArgb <> Control.DefaultBackColor.ToArgb Then Cvet = NastrParam.pcbColor2K.BackColor
						Dim Pero As New Pen(Cvet, Tolsh)
						Dim Kist As New SolidBrush(If(glBWsimvPlanet = 1, Color.Black, Cvet))
						Dim XMC As Single = (180 + SwEphCalc.glMC_IC(0, NomPl, NomVyvKart)) * Masst / glKoefXY
						Dim XIC As Single = (180 + SwEphCalc.glMC_IC(1, NomPl, NomVyvKart)) * Masst / glKoefXY
						e.Graphics.DrawLine(Pero, XMC, 0, XMC, Niz)
						e.Graphics.DrawLine(Pero, XIC, 0, XIC, Niz)
						e.Graphics.DrawString(SwEphCalc.glStrNaPL(NomPl), ShriftPL, Kist, XMC + 1, 2 + 12 * NomVyvKart)
						e.Graphics.DrawString(SwEphCalc.glStrNaPL(NomPl), ShriftPL, Kist, XIC + 1, Niz - 14 - 12 * NomVyvKart)
						' Кривая восхода-заката; последняя точка соединяется с нулевой на +180.
						For i = 0 To SwEphCalc.glKPnAs
							Tochki(i) = New PointF((180 + SwEphCalc.glPntX(i)) * Masst / glKoefXY, (90 - SwEphCalc.glPntAsc(i, NomPl, NomVyvKart)) * Masst / glKoefXY)
						Next
						Tochki(i) = New PointF(360 * Masst / glKoefXY, Tochki(0).Y)
						e.Graphics.DrawLines(Pero, Tochki)
					End If
				Next NomPl
			Next NomVyvKart
		End If
		
		' Города и столицы; номер строки world_t.txt - в младших шести цифрах ключа NaselG.
		For i = 0 To glKolNP
			Dim NomG As Integer = -NaselG(i) Mod 1000000
			Dim Stolica As Boolean = KoorShDol(2, NomG) = 1
			If Int(-NaselG(i) / 1000000) >= glGT_Naselen AndAlso If(Stolica, ChBStolitcy.Checked, ChBGoroda.Checked) Then
				Dim X As Single = (180 + KoorShDol(1, NomG) / 100) * Masst / glKoefXY
				Dim Y As Single = (90 - KoorShDol(0, NomG) / 100) * Masst / glKoefXY
				e.Graphics.FillRectangle(If(Stolica, Brushes.Red, Brushes.Black), X - 2, Y - 2, 4, 4)
				Nadpis(e.Graphics, ShriftPL, NazvG(glRus0_Eng1, NomG), X + 3, Y - 6, Zanyato)
			End If
		Next
		If ChBPokazStrany.Checked Then
			For i = 0 To glKolSO
				Dim X As Single = (180 + (CInt(gKoSO(1, i)) + gKoSO(3, i)) / 200) * Masst / glKoefXY
				Dim Y As Single = (90 - (CInt(gKoSO(0, i)) + gKoSO(2, i)) / 200) * Masst / glKoefXY
				Nadpis(e.Graphics, ShriftPL, gNazSO(glRus0_Eng1, i), X, Y, Zanyato)
			Next
		End If
	End Sub
	
	' Refresh() после изменений перерисовывает и карту: PictureBox1 лежит в Panel1, а Mono обновляет
	' только прямые дочерние элементы формы.
	Public Overrides Sub Refresh()
		MyBase.Refresh()
		PictureBox1.Refresh()
	End Sub
	
	' Надпись на карте; с "Контролем" (ChBKontrolN) надпись, задевающая уже выведенную, пропускается.
	Private Sub Nadpis(ByVal g As Graphics, ByVal Shrift As Font, ByVal Tekst As String, ByVal X As Single, ByVal Y As Single, ByVal Zanyato As List(Of RectangleF))
		Dim Ramka As New RectangleF(New PointF(X, Y), g.MeasureString(Tekst, Shrift))
		If ChBKontrolN.Checked AndAlso Zanyato.Exists(Function(r) r.IntersectsWith(Ramka)) Then Exit Sub
		Zanyato.Add(Ramka)
		g.DrawString(Tekst, Shrift, Brushes.Black, X, Y)
	End Sub
	
	Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
		Dim Dolg, Shir As Double
		Dim XRisPlus, YRisPlus As Integer
		Dim MasStrShirok, MasStrDolgot As String
		Dim MasStrLinii As String = ""
		Dim KolLinVOrbe As Short = 0
		
		Try
			' Screen position minus the form, panel and picture offsets, plus the user
			' corrections; non-numeric correction text throws and the handler exits without
			' updating the status bar.
			XRisPlus = MousePosition.X - Me.DesktopLocation.X - Panel1.Location.X - PictureBox1.Location.X + CInt(NastrParam.Popr_X.Text)
			YRisPlus = MousePosition.Y - Me.DesktopLocation.Y - Panel1.Location.Y - PictureBox1.Location.Y + CInt(NastrParam.Popr_Y.Text)
		Catch AnyException As System.Exception
			MsgBox("Exception  Koor ### " & vbNewLine & AnyException.Message)
			XRisPlus = 0
			YRisPlus = 0
			Exit Sub
		End Try
		
		Dim Masst_Ris As Double = CDbl(MashtRis.Value) / 100.0#
		' glKoefXY is degrees per pixel at 100 %. With glKoefXY = 0.5 and scale 100, Y = 180 gives
		' latitude 0 and X = 360 gives longitude 0.
		Shir = 90 - glKoefXY * YRisPlus / Masst_Ris
		Dolg = glKoefXY * XRisPlus / Masst_Ris - 180.0#
		MasStrShirok = SwEphCalc.OutDeg(Shir)
		MasStrDolgot = SwEphCalc.OutDeg(Dolg)
		LBL_StatusBar1.Text = "Широта=" & MasStrShirok & " Долгота=" & MasStrDolgot
		If chk1Karta.Checked OrElse chk2Karta.Checked Then
			'ищет Линии на заданных широте-долготе.
			PoiskLinijVOrbe(0, Shir, Dolg, NastrParam.nudOrbKursora.Value, 1, MasStrLinii, KolLinVOrbe)
			LBL_StatusBar1.Text = LBL_StatusBar1.Text & MasStrLinii
		End If
		
		If NastrParam.chbRisPlusik.Checked Then
			LBL_StatusBar1.Text = LBL_StatusBar1.Text & " (X=" & XRisPlus.ToString & " Y=" & YRisPlus.ToString & ") DeskLoc=" & DesktopLocation.ToString & " PanLoc=" & Panel1.Location.ToString & " PicBoxLoc=" & PictureBox1.Location.ToString
		End If
		
		If e.Button = Windows.Forms.MouseButtons.Left Then
			Me.Cursor = Cursors.SizeAll
			' AutoScrollPosition reads back negative, hence the sign flip; the drag start moves
			' each time so every move scrolls only by the latest delta.
			Panel1.AutoScrollPosition = New Point(-Panel1.AutoScrollPosition.X + glBegMX - MousePosition.X, -Panel1.AutoScrollPosition.Y + glBegMY - MousePosition.Y)
			glBegMX = MousePosition.X
			glBegMY = MousePosition.Y
		Else
			Me.Cursor = Cursors.Cross
			' Houses are recomputed on every move, only while that window is in the Normal state.
			If SwEphCalc.WindowState = FormWindowState.Normal Then
				SwEphCalc.SwEphCalc_House(Shir, Dolg)
				SwEphCalc.Refresh()
			End If
		End If
	End Sub
	
	Public Sub GetInterpLines(ByRef StrLinVOrbe As String, ByRef StrInterpLin As String)
		Dim tmpStr As String
		Dim YesKopirLin As Boolean
		Dim TextFajl As System.IO.StreamReader
		
		
		' Without Lines.txt, StrInterpLin is left unchanged.
		If System.IO.File.Exists("Lines.txt") = False Then
			Exit Sub
		End If
		TextFajl = New System.IO.StreamReader("Lines.txt", System.Text.Encoding.Default)
		YesKopirLin = False
		Do
			tmpStr = TextFajl.ReadLine
			If tmpStr Is Nothing Then Exit Do
			If Mid(tmpStr, 1, 1) = "@" Then
				' The whole header line must occur inside StrLinVOrbe; the text after it is copied
				' until the next "@" line.
				If InStr(StrLinVOrbe, tmpStr) Then
					YesKopirLin = True
				Else
					YesKopirLin = False
				End If
			Else
				If YesKopirLin Then
					StrInterpLin = StrInterpLin & tmpStr
					' No line break is added while the collected text is still blank, so leading
					' empty lines are dropped.
					If Trim(StrInterpLin) <> "" Then StrInterpLin = StrInterpLin & Chr(13) & Chr(10)
				End If
			End If
		Loop While tmpStr IsNot Nothing
		TextFajl.Close()
	End Sub
	
	
	Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
		Dim Dolg, Shir As Double
		Dim XRisPlus, YRisPlus As Integer
		Dim StrLinVOrbe, InterpLin As String
		Dim KolLinVOrbe As Short
		StrLinVOrbe = ""
		InterpLin = ""
		KolLinVOrbe = 0
		
		' Stored for every button so a later left-drag in MouseMove has a start point.
		glBegMX = MousePosition.X
		glBegMY = MousePosition.Y
		
		If e.Button = Windows.Forms.MouseButtons.Right Then
			' Non-numeric correction text is reported as in MouseMove, and the click is skipped.
			Try
				XRisPlus = MousePosition.X - Me.DesktopLocation.X - Panel1.Location.X - PictureBox1.Location.X + CInt(NastrParam.Popr_X.Text)
				YRisPlus = MousePosition.Y - Me.DesktopLocation.Y - Panel1.Location.Y - PictureBox1.Location.Y + CInt(NastrParam.Popr_Y.Text)
			Catch AnyException As System.Exception
				MsgBox("Exception  Koor ### " & vbNewLine & AnyException.Message)
				Exit Sub
			End Try
			Dim Masst_Ris As Double = CDbl(MashtRis.Value) / 100.0#
			Shir = 90 - glKoefXY * YRisPlus / Masst_Ris
			Dolg = glKoefXY * XRisPlus / Masst_Ris - 180.0#
			If glIn1AKGL2Per = 1 Then
				PoiskLinijVOrbe(0, Shir, Dolg, NastrParam.nudOrbLinij.Value, 0, StrLinVOrbe, KolLinVOrbe)
				If KolLinVOrbe > 0 Then
					GetInterpLines(StrLinVOrbe, InterpLin)
					If Trim(InterpLin) <> "" Then
						MsgBox(InterpLin, MsgBoxStyle.Information, "Интерпретация линий восходов-закатов/кульминаций")
					End If
				End If
			Else
				SwEphCalc.SwEphCalc_House(Shir, Dolg)
				InterpPereezda(Shir, Dolg)
			End If
		End If
	End Sub
	
	Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub MenuImageSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuImageSave.Click
		SaveFileDialog1.Filter = "Images|*.JPG"
		If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
		If SaveFileDialog1.FileName = "" Then Exit Sub
		' Always saved as JPEG, whatever extension was typed.
		PictureBox1.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Jpeg)
	End Sub
	
	
	' /// Интерпретация текущего пересчёта стрелок на заданные Широту и Долготу.
	Private Sub InterpPereezda(ByVal Shir As Double, ByVal Dolg As Double)
		Dim tekDegr As Double
		Dim PP2P As System.IO.StreamWriter
		Dim TextFajl As System.IO.StreamReader
		Dim fout As System.IO.StreamWriter
		Dim kol As Integer
		Dim StrP As String
		Dim i As Integer
		Dim Zn As Short
		Dim StrSvodn As String
		
		' создать файл P.IN
		PP2P = New System.IO.StreamWriter("P.IN", False, System.Text.Encoding.Default)
		PP2P.WriteLine("[CARD1]")
		For Zn = 0 To SwEphCalc.glKolRPlT 'все планеты
			tekDegr = SwEphCalc.glPlanetPoloch(0, Zn, 1)
			' Splits ecliptic longitude into a 1-based sign number and degrees within it: 135.5
			' gives sign 05 and 15.5.
			kol = Fix(tekDegr / 30.0#) + 1
			tekDegr = tekDegr - 30 * (kol - 1)
			' Format follows the current culture; the file gets a decimal point either way.
			StrSvodn = Format(SwEphCalc.glPlanetPoloch(1, Zn, 1), "#0.000000 ").Replace(",", ".")
			PP2P.WriteLine("P" & Format(Zn + 1, "00") & "=" & Format(kol, "00 ") & SwEphCalc.OutDegGrMinPo2zn(tekDegr) & " " & StrSvodn)
		Next Zn
		For i = 1 To 12 'дома
			tekDegr = SwEphCalc.glCuspEcl(i, 1)
			' Negative cusps are wrapped into 0..360 before the sign split.
			If tekDegr < 0.0# Then tekDegr = tekDegr + 360.0#
			kol = Fix(tekDegr / 30.0#) + 1
			tekDegr = tekDegr - 30 * (kol - 1)
			PP2P.WriteLine("H" & Format(i, "00") & "=" & Format(kol, "00 ") & SwEphCalc.OutDegGrMinPo2zn(tekDegr))
		Next i
		' P.IN must be closed before PERE.EXE runs so its contents are on disk; what PERE.EXE prints
		' goes to Pereez.txt, waiting up to 50 seconds.
		PP2P.Close()
		Dim Pere As Process = Process.Start(New ProcessStartInfo("PERE.EXE") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.Default})
		Dim PereVyvod As System.Threading.Tasks.Task(Of String) = Pere.StandardOutput.ReadToEndAsync()
		System.IO.File.WriteAllText("Pereez.txt", If(PereVyvod.Wait(50000), PereVyvod.Result, ""), System.Text.Encoding.Default)
		
		' Pereez.txt is empty when PERE.EXE printed nothing within the wait.
		TextFajl = New System.IO.StreamReader("Pereez.txt", System.Text.Encoding.Default)
		fout = New System.IO.StreamWriter("Pereezd.txt", False, System.Text.Encoding.Default)
		fout.WriteLine("Дата и время GMT = " & DateTimePicker1.Text)
		fout.WriteLine("Координаты выбранного места: широта=" & SwEphCalc.OutDeg(Shir) & "; долгота=" & SwEphCalc.OutDeg(Dolg))
		Do
			StrP = TextFajl.ReadLine
			If StrP Is Nothing Then Exit Do
			fout.WriteLine(StrP)
		Loop While StrP IsNot Nothing
		TextFajl.Close()
		fout.Close()
		' Waits with no timeout, so the form is blocked until Notepad is closed.
		kol = Shell("Notepad   Pereezd.txt", AppWinStyle.MaximizedFocus, True, - 1)
		
	End Sub
	
	Private Sub mnuPereezd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPereezd.Click
		Dim x As Graphics
		Dim r As Rectangle
		Dim myPen As Pen
		Dim myPoint As Point
		Dim mySize As Size
		
		Dim Masst_Ris As Double = CDbl(MashtRis.Value) / 100.0#
		
		' Inverse of the MouseMove mapping; the point is then moved 2 px up and left so the 5x5
		' square surrounds it.
		myPoint.X = Masst_Ris * ((180 + glDolg_lon) / glKoefXY) - 1
		myPoint.Y = Masst_Ris * ((90 - glShir_lat) / glKoefXY) - 1
		myPen = New Pen(Color.Red, 1)
		mySize.Width = 5
		mySize.Height = 5
		myPoint.X = myPoint.X - 2
		myPoint.Y = myPoint.Y - 2
		r = New Rectangle(myPoint, mySize)
		
		' Drawn on the control surface, not into PictureBox1.Image, so a repaint clears it and the
		' saved picture lacks it.
		x = PictureBox1.CreateGraphics()
		x.DrawRectangle(myPen, r)
		x.Dispose() : myPen.Dispose()
		
		SwEphCalc.SwEphCalc_House(glShir_lat, glDolg_lon)
		InterpPereezda(glShir_lat, glDolg_lon)
	End Sub
	
	Public Sub Nach_Kon_NomerVyvKarty()
		glNachNVK = 1
		If chk2Karta.Checked Then
			' Both of the first two planet positions at zero is taken as no second chart loaded;
			' the box is then unchecked.
			If SwEphCalc.glPlanetPoloch(0, 0, 0) = 0.0# And SwEphCalc.glPlanetPoloch(0, 1, 0) = 0.0# Then
				chk2Karta.Checked = False
			Else
				glNachNVK = 0
				glKonNVK = 0
			End If
		End If
		If chk1Karta.Checked Then
			glKonNVK = 1
		End If
	End Sub
	
	Public Shared Function FunVyvoditTekPL(ByVal NumVyK As Short, ByVal nPl As Short) As Boolean
		' The first chart is always shown; a second-chart planet is hidden when its glPL2K entry
		' is 3.
		If NumVyK = 1 OrElse glPL2K(nPl) <> 3 Then
			FunVyvoditTekPL = True
		Else
			FunVyvoditTekPL = False
		End If
	End Function
	
End Class
