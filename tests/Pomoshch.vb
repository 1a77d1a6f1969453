Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Helpers: Form1 as Sub Main builds it, its private parts, and answers to modal windows.</summary>
Public Module Pomoshch

    ''' <summary>A new Form1 shown as Application.Run shows it (Load runs), in the test output folder.</summary>
    Public Function NovayaForma() As Form1
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' Shared settings a test may have changed go back to their starting values.
        Array.Clear(Form1.glPL2K, 0, Form1.glPL2K.Length)
        SwEphCalc.glEcl1_Equ0 = 0
        glNumHomeSYS = 0
        Form1.glSmeshenVkl = False
        Form1.glClickBtnHoros = False
        Form1.glIn1AKGL2Per = 1
        Form1.glChk2Kar = False
        Form1.glGT_Naselen = 1000000
        Dim Forma As New Form1()
        Forma.Show()
        Application.DoEvents()
        Return Forma
    End Function

    ''' <summary>Puts the mouse where Form1's MouseMove and MouseDown read latitude Shir, longitude Dolg.</summary>
    Public Sub Mysh(ByVal Forma As Form1, ByVal Shir As Double, ByVal Dolg As Double)
        Dim Nastr As NastrParam = Pole(Of NastrParam)(Forma, "NastrParam")
        Dim Masst As Double = Forma.MashtRis.Value / 100, Koef As Double = Pole(Of Double)(Forma, "glKoefXY")
        Cursor.Position = New Point(CInt(Masst * (180 + Dolg) / Koef) + Forma.DesktopLocation.X + Forma.Panel1.Location.X + Forma.PictureBox1.Location.X - CInt(Nastr.Popr_X.Text),
                                    CInt(Masst * (90 - Shir) / Koef) + Forma.DesktopLocation.Y + Forma.Panel1.Location.Y + Forma.PictureBox1.Location.Y - CInt(Nastr.Popr_Y.Text))
    End Sub

    ''' <summary>A private field of Form1 (its NastrParam, SwEphCalc, ShirPeres ... windows).</summary>
    Public Function Pole(Of T)(ByVal Obj As Object, ByVal Imya As String) As T
        Return CType(Obj.GetType().GetField(Imya, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Obj), T)
    End Function

    ''' <summary>Calls a protected On... method, as the control does for its event.</summary>
    Public Sub Vyzvat(ByVal Obj As Object, ByVal Metod As String, ByVal ParamArray Args() As Object)
        Dim Tip As Type = Obj.GetType()
        Do Until Tip.GetMethod(Metod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly) IsNot Nothing
            Tip = Tip.BaseType
        Loop
        Tip.GetMethod(Metod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Invoke(Obj, Args)
    End Sub

    ''' <summary>Answers a file dialog with its Open/Save button, for the file name it was given.</summary>
    Public Sub Prinyat(ByVal Dialog As Form)
        Dialog.AcceptButton.PerformClick()
    End Sub

    ''' <summary>A key pressed in Kontrol, as the message loop hands it on: shortcuts first, then the control.</summary>
    Public Sub Klavisha(ByVal Kontrol As Control, ByVal Klav As Keys)
        Dim Soobshchenie As Message = Message.Create(Kontrol.Handle, &H100, New IntPtr(Klav), IntPtr.Zero)
        If Not Kontrol.PreProcessMessage(Soobshchenie) Then Vyzvat(Kontrol, "WndProc", Soobshchenie)
    End Sub

    ''' <summary>
    ''' Runs Deistvie, answering each modal window it opens (a message box or a dialog) with
    ''' Otvet; returns the texts of the message boxes shown, in order.
    ''' </summary>
    Public Function SModalnymi(ByVal Deistvie As Action, Optional ByVal Otvet As Action(Of Form) = Nothing) As List(Of String)
        Dim Teksty As New List(Of String)
        Dim Taimer As New Timer With {.Interval = 100}
        AddHandler Taimer.Tick, Sub()
                                    For Each F As Form In Application.OpenForms
                                        If F.Modal AndAlso F.Visible Then
                                            Dim PoleTeksta As FieldInfo = F.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            If PoleTeksta IsNot Nothing Then
                                                Teksty.Add(CStr(PoleTeksta.GetValue(F)))
                                                F.Close()
                                            ElseIf Otvet IsNot Nothing Then
                                                Otvet(F)
                                            Else
                                                F.Close()
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End Sub
        Taimer.Start()
        Try
            Deistvie()
        Finally
            Taimer.Stop()
        End Try
        Return Teksty
    End Function

End Module
