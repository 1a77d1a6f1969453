' Stand-in for PERE.EXE, the maker's relocation interpreter (not part of the sources).
' Reads P.IN as InterpPereezda writes it (P01..P11 = sign, degree°minute' of each planet;
' H01..H12 = the house cusps) and writes to standard output the house each planet falls in by
' those cusps.
Imports System.IO

Module PERE
    ReadOnly PlanetNames() As String = {"SUN", "MON", "MER", "VEN", "MRS", "JUP", "SAT", "URN", "NEP", "PLT", "NDE"}

    ' "05 15°30' ..." (sign 1..12, degree, minute) to ecliptic longitude 0..360.
    Function Longitude(ByVal value As String) As Double
        Dim Znak As Integer = CInt(value.Substring(0, 2))
        Dim Grad As Integer = CInt(value.Substring(3, 2))
        Dim Minuta As Integer = CInt(value.Substring(value.IndexOf("°") + 1, 2))
        Return (Znak - 1) * 30 + Grad + Minuta / 60.0
    End Function

    Function Main() As Integer
        Dim Planets As New List(Of Double), Cusps As New List(Of Double)
        For Each Line As String In File.ReadAllLines("P.IN", System.Text.Encoding.Default)
            If Line.Length > 5 AndAlso Line(3) = "=" Then
                If Line(0) = "P" Then Planets.Add(Longitude(Line.Substring(4)))
                If Line(0) = "H" Then Cusps.Add(Longitude(Line.Substring(4)))
            End If
        Next
        If Cusps.Count <> 12 Then
            Console.Error.WriteLine("P.IN: 12 house cusps expected")
            Return 1
        End If
        Console.WriteLine("Планеты в домах выбранного места:")
        For p As Integer = 0 To Planets.Count - 1
            For h As Integer = 0 To 11
                ' A house runs from its cusp to the next one, across 0° where it wraps.
                Dim Width As Double = (Cusps((h + 1) Mod 12) - Cusps(h) + 360) Mod 360
                Dim Offset As Double = (Planets(p) - Cusps(h) + 360) Mod 360
                If Offset < Width Then
                    Console.WriteLine(PlanetNames(p Mod PlanetNames.Length) & " в " & (h + 1) & "-м доме")
                    Exit For
                End If
            Next
        Next
        Return 0
    End Function
End Module
