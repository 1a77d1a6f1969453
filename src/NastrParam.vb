''' <summary>
''' Moves settings between this dialog's controls, shared fields on Form1 and AstroKart, and the
''' Settings section of the INI file named by Form1.sAstroGeoINIFile. ZagrParamINI reads each key
''' into a shared field and then into its control. The change handlers copy each control back into
''' its field as soon as the user edits it, so those fields follow the controls. BtnSaveConf_Click
''' writes the fields, and some control texts, back to the INI. Both exit buttons set
''' Form1.glTrebPereshet before closing, so edits reach the shared fields even when the INI is not
''' written.
''' </summary>
Public Class NastrParam
    Inherits System.Windows.Forms.Form

    Private openFileName As String
    Private folderName As String

    Private fileOpened As Boolean = False

    ''' <summary>
    ''' Lets the user pick a folder. On OK it stores the folder in Form1.glPath_Uranus and shows it
    ''' in TxtBoxPathUran; on Cancel nothing changes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        FolderBrowserDialog1.Description = "Выберите папку URANUS:"
        ' Starting at MyComputer lets browsing begin at the drive level.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.ShowNewFolderButton = False
        Dim diagrez As DialogResult = FolderBrowserDialog1.ShowDialog()
        If diagrez = DialogResult.OK Then
            Form1.glPath_Uranus = FolderBrowserDialog1.SelectedPath
            TxtBoxPathUran.Text = Form1.glPath_Uranus
            ' While fileOpened is False, OpenFileDialog1 is pointed at the new folder and its old
            ' file name is cleared, so the next open dialog starts there.
            If Not fileOpened Then
                OpenFileDialog1.InitialDirectory = Form1.glPath_Uranus
                OpenFileDialog1.FileName = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every setting under Settings. Popr_X, Popr_Y and the four numeric boxes are taken
    ''' from control text; the other values come from shared fields that the change handlers have
    ''' already synced from their controls.
    ''' </summary>
    Private Sub BtnSaveConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveConf.Click
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "Popr_X", Popr_X.Text)

        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "Popr_Y", Popr_Y.Text)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "Path_Uranus", Form1.glPath_Uranus)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "OrbKursora", nudOrbKursora.Text)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "OrbLinij", nudOrbLinij.Text)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "OrbCCG", nudOrbCCG.Text)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "TolshOb", nudTolshOb.Text)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "TolshUv", nudTolshUv.Text)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "PrivTolshLK", Form1.glPrivTolshLK)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "ProgrBystrPL", Form1.glProgrBystrPL)
        ' The colour is stored as a signed ARGB integer, which ZagrParamINI turns back into a
        ' colour with Color.FromArgb.
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "Color2K", pcbColor2K.BackColor.ToArgb)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glTranz2Ks", Form1.glTranz2Ks)

        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glPeriodIzm2K", Form1.glPeriodIzm2K)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glVelichIzm2K", Form1.glVelichIzm2K)

        ' Entries 0 to 10 of glPL2K each get their own key. This order must match ZagrParamINI and
        ' the cmb1 to cmb11 handlers, where cmbN maps to index N-1.
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glSUN2K", Form1.glPL2K(0))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glMON2K", Form1.glPL2K(1))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glMER2K", Form1.glPL2K(2))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glVEN2K", Form1.glPL2K(3))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glMRS2K", Form1.glPL2K(4))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glJUP2K", Form1.glPL2K(5))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glSAT2K", Form1.glPL2K(6))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glURN2K", Form1.glPL2K(7))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glNEP2K", Form1.glPL2K(8))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glPLT2K", Form1.glPL2K(9))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glNDE2K", Form1.glPL2K(10))
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "NumHomeSYS", AstroKart.glNumHomeSYS)
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "BWsimvPlanet", Form1.glBWsimvPlanet)

        ' The value is recomputed from the radio button just before it is written, using the same
        ' 1/2 rule as rdbInterp1_CheckedChanged.
        If rdbInterp1.Checked Then
            Form1.glIn1AKGL2Per = 1
        Else
            Form1.glIn1AKGL2Per = 2
        End If
        Form1.WriteINI(Form1.sAstroGeoINIFile, "Settings", "glIn1AKGL2Per", Form1.glIn1AKGL2Per)
        Me.WindowState = FormWindowState.Maximized
        Me.WindowState = FormWindowState.Normal

        ' BtnClose_Click raises the same flag, so it is set whether or not the INI was written.
        Form1.glTrebPereshet = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the shared fields and controls from the INI; the last argument of each sGetINI call is
    ''' the default for that key. When the file is absent, the controls keep their designer values
    ''' and only the path fallback below runs.
    ''' </summary>
    Public Sub ZagrParamINI()
        If System.IO.File.Exists(Form1.sAstroGeoINIFile) Then
            Popr_X.Text = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "Popr_X", "0")
            Popr_Y.Text = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "Popr_Y", "0")
            nudOrbKursora.Text = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "OrbKursora", "1.00")
            nudOrbLinij.Text = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "OrbLinij", "8.00")
            nudOrbCCG.Text = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "OrbCCG", "1.00")
            ' These two assign Value rather than Text, so the string returned for TolshOb and
            ' TolshUv must convert to a Decimal inside the control's range.
            nudTolshOb.Value = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "TolshOb", "2.5")
            nudTolshUv.Value = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "TolshUv", "1.2")
            ' PrivTolshLK is kept as 1 or 0; any value other than 1 unchecks the box. A real
            ' change of Checked also runs chbPrivTolshLK_CheckedChanged, which rewrites the field
            ' and the two labels.
            Form1.glPrivTolshLK = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "PrivTolshLK", 1)
            If Form1.glPrivTolshLK = 1 Then
                chbPrivTolshLK.Checked = True
            Else
                chbPrivTolshLK.Checked = False
            End If

            Form1.glProgrBystrPL = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "ProgrBystrPL", True)
            chbProgrBystrPL.Checked = Form1.glProgrBystrPL
            ' The default is DefaultBackColor's ARGB, so a missing key gives the same colour as
            ' clicking pcbColor2K or Button2.
            pcbColor2K.BackColor = System.Drawing.Color.FromArgb(Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "Color2K", System.Windows.Forms.Control.DefaultBackColor.ToArgb))
            Form1.glTranz2Ks = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glTranz2Ks", 5)
            ' The stored index must lie within the combo's item range, or assigning SelectedIndex
            ' throws. The assignment also fires cmbTranz2Ks_SelectedIndexChanged, which writes the
            ' same value back into the field.
            cmbTranz2Ks.SelectedIndex = Form1.glTranz2Ks
            Form1.glPath_Uranus = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "Path_Uranus", "")
            TxtBoxPathUran.Text = Form1.glPath_Uranus

            Form1.glPeriodIzm2K = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glPeriodIzm2K", 2)
            cmbPeriod.SelectedIndex = Form1.glPeriodIzm2K
            Form1.glVelichIzm2K = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glVelichIzm2K", 1)
            nudVelichIzm2K.Value = Form1.glVelichIzm2K

            Form1.glIn1AKGL2Per = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glIn1AKGL2Per", 1)
            ' Only 1 and 2 are handled. Any other stored value leaves both radio buttons as they
            ' were, while glIn1AKGL2Per keeps that value until rdbInterp1 changes state.
            Select Case Form1.glIn1AKGL2Per
                Case 1
                    rdbInterp1.Checked = True
                    rdbInterp2.Checked = False
                Case 2
                    rdbInterp1.Checked = False
                    rdbInterp2.Checked = True
            End Select

            ' The first five entries default to 1 and the remaining six to 0. Each assignment to
            ' cmbN.SelectedIndex has the same range rule as cmbTranz2Ks.
            Form1.glPL2K(0) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glSUN2K", 1)
            cmb1.SelectedIndex = Form1.glPL2K(0)
            Form1.glPL2K(1) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glMON2K", 1)
            cmb2.SelectedIndex = Form1.glPL2K(1)
            Form1.glPL2K(2) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glMER2K", 1)
            cmb3.SelectedIndex = Form1.glPL2K(2)
            Form1.glPL2K(3) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glVEN2K", 1)
            cmb4.SelectedIndex = Form1.glPL2K(3)
            Form1.glPL2K(4) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glMRS2K", 1)
            cmb5.SelectedIndex = Form1.glPL2K(4)
            Form1.glPL2K(5) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glJUP2K", 0)
            cmb6.SelectedIndex = Form1.glPL2K(5)
            Form1.glPL2K(6) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glSAT2K", 0)
            cmb7.SelectedIndex = Form1.glPL2K(6)
            Form1.glPL2K(7) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glURN2K", 0)
            cmb8.SelectedIndex = Form1.glPL2K(7)
            Form1.glPL2K(8) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glNEP2K", 0)
            cmb9.SelectedIndex = Form1.glPL2K(8)
            Form1.glPL2K(9) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glPLT2K", 0)
            cmb10.SelectedIndex = Form1.glPL2K(9)
            Form1.glPL2K(10) = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "glNDE2K", 0)
            cmb11.SelectedIndex = Form1.glPL2K(10)
            ' The house-system index lives on AstroKart, not Form1, both here and in the save and
            ' change handlers.
            AstroKart.glNumHomeSYS = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "NumHomeSYS", 0)
            cmbSystDomov.SelectedIndex = AstroKart.glNumHomeSYS

            Form1.glBWsimvPlanet = Form1.sGetINI(Form1.sAstroGeoINIFile, "Settings", "BWsimvPlanet", 0)
            If Form1.glBWsimvPlanet = 1 Then
                chbBWsimvP.Checked = True
            Else
                chbBWsimvP.Checked = False
            End If

        Else
            ' Without an INI file, a non-blank path already in memory is kept. A blank or
            ' whitespace-only path is replaced by whatever TxtBoxPathUran currently holds.
            If Trim(Form1.glPath_Uranus) = "" Then

                Form1.glPath_Uranus = TxtBoxPathUran.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing the INI. Because the change handlers have already updated the shared
    ''' fields, edits still take effect for the running program.
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.WindowState = FormWindowState.Maximized
        Me.WindowState = FormWindowState.Normal
        Form1.glTrebPereshet = True
        Me.Close()
    End Sub


    Private Sub btnColor2K_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor2K.Click
        ColorDialog1.Color = pcbColor2K.BackColor
        ColorDialog1.FullOpen = True
        ' The dialog result is ignored. On Cancel, ColorDialog1.Color still holds the colour
        ' seeded from pcbColor2K above, so the swatch stays the same.
        ColorDialog1.ShowDialog()
        pcbColor2K.BackColor = ColorDialog1.Color

    End Sub

    ''' <summary>
    ''' Clicking the swatch resets it to the default colour, exactly as Button2 does.
    ''' </summary>
    Private Sub pcbColor2K_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbColor2K.Click
        pcbColor2K.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    Private Sub cmbTranz2Ks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTranz2Ks.SelectedIndexChanged
        Form1.glTranz2Ks = cmbTranz2Ks.SelectedIndex
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        pcbColor2K.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    ''' <summary>
    ''' Stores 1 or 0 to match the INI convention, where only 1 checks the box. It also relabels the
    ''' two rows: per-chart labels when checked, chart-count labels when not.
    ''' </summary>
    Private Sub chbPrivTolshLK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbPrivTolshLK.CheckedChanged
        If chbPrivTolshLK.Checked = True Then
            Form1.glPrivTolshLK = 1
            lblKarta1.Text = "1-я карта -"
            lblKarta2.Text = "2-я карта -"
        Else
            Form1.glPrivTolshLK = 0
            lblKarta1.Text = "одна карта"
            lblKarta2.Text = "две карты "
        End If
    End Sub

    Private Sub cmbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedIndexChanged
        Form1.glPeriodIzm2K = cmbPeriod.SelectedIndex
    End Sub

    ''' <summary>
    ''' The field follows the up-down control live, so BtnSaveConf_Click saves the current value.
    ''' </summary>
    Private Sub nudVelichIzm2K_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudVelichIzm2K.ValueChanged
        Form1.glVelichIzm2K = nudVelichIzm2K.Value
    End Sub

    ''' <summary>
    ''' rdbInterp2 has no handler here. Its selection is recorded as 2 when rdbInterp1 becomes
    ''' unchecked.
    ''' </summary>
    Private Sub rdbInterp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbInterp1.CheckedChanged
        If rdbInterp1.Checked = True Then
            Form1.glIn1AKGL2Per = 1
        Else
            Form1.glIn1AKGL2Per = 2
        End If
    End Sub

    ''' <summary>
    ''' The field follows the checkbox live, so BtnSaveConf_Click writes the current state.
    ''' </summary>
    Private Sub chbProgrBystrPL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbProgrBystrPL.CheckedChanged
        Form1.glProgrBystrPL = chbProgrBystrPL.Checked
    End Sub

    ''' <summary>
    ''' The eleven combo handlers map cmb1 to cmb11 one-to-one onto glPL2K(0) to glPL2K(10).
    ''' </summary>
    Private Sub cmb1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb1.SelectedIndexChanged
        Form1.glPL2K(0) = cmb1.SelectedIndex
    End Sub

    Private Sub cmb2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb2.SelectedIndexChanged
        Form1.glPL2K(1) = cmb2.SelectedIndex
    End Sub

    Private Sub cmb3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb3.SelectedIndexChanged
        Form1.glPL2K(2) = cmb3.SelectedIndex
    End Sub


    Private Sub cmb4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb4.SelectedIndexChanged
        Form1.glPL2K(3) = cmb4.SelectedIndex
    End Sub

    Private Sub cmb5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb5.SelectedIndexChanged
        Form1.glPL2K(4) = cmb5.SelectedIndex
    End Sub

    Private Sub cmb6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb6.SelectedIndexChanged
        Form1.glPL2K(5) = cmb6.SelectedIndex
    End Sub

    Private Sub cmb7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb7.SelectedIndexChanged
        Form1.glPL2K(6) = cmb7.SelectedIndex
    End Sub

    Private Sub cmb8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb8.SelectedIndexChanged
        Form1.glPL2K(7) = cmb8.SelectedIndex
    End Sub

    Private Sub cmb9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb9.SelectedIndexChanged
        Form1.glPL2K(8) = cmb9.SelectedIndex
    End Sub

    Private Sub cmb10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb10.SelectedIndexChanged
        Form1.glPL2K(9) = cmb10.SelectedIndex
    End Sub

    Private Sub cmb11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb11.SelectedIndexChanged
        Form1.glPL2K(10) = cmb11.SelectedIndex
    End Sub

    Private Sub glShir2geolat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles glShir2geolat.TextChanged
        ' Commas are turned into dots before parsing, so "55,30" becomes "55.30". Assigning Text
        ' re-raises this event once; the inner pass finds no comma, leaves the text as it is and
        ' parses it.
        glShir2geolat.Text = glShir2geolat.Text.Replace(",", ".")
        Form1.glShir2lat = Form1.StrGrMinToValDesGrad(glShir2geolat.Text)
        ' The combined string is rebuilt from both the stored latitude and the stored longitude
        ' whenever either box changes, so it always pairs the latest two values.
        Form1.glShDolg2Str = AstroKart.ShirToGrMin(Form1.glShir2lat) + " " + AstroKart.DolgToGrMin(Form1.glDolg2lon)
    End Sub

    Private Sub glDolg2geolon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles glDolg2geolon.TextChanged
        glDolg2geolon.Text = glDolg2geolon.Text.Replace(",", ".")
        ' Same handling as the latitude box: commas become dots, then the text is parsed into
        ' glDolg2lon before the combined string is rebuilt.
        Form1.glDolg2lon = Form1.StrGrMinToValDesGrad(glDolg2geolon.Text)
        Form1.glShDolg2Str = AstroKart.ShirToGrMin(Form1.glShir2lat) + " " + AstroKart.DolgToGrMin(Form1.glDolg2lon)
    End Sub


    ''' <summary>
    ''' The house-system field follows the combo live, and BtnSaveConf_Click saves it as NumHomeSYS.
    ''' </summary>
    Private Sub cmbSystDomov_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSystDomov.SelectedIndexChanged
        AstroKart.glNumHomeSYS = cmbSystDomov.SelectedIndex
    End Sub

    ''' <summary>
    ''' Stores 1 or 0, matching the load rule where only 1 checks the box.
    ''' </summary>
    Private Sub chbBWsimvP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbBWsimvP.CheckedChanged
        If chbBWsimvP.Checked = True Then
            Form1.glBWsimvPlanet = 1
        Else
            Form1.glBWsimvPlanet = 0
        End If
    End Sub

    ''' <summary>
    ''' Stores 1 or 0. Neither ZagrParamINI nor BtnSaveConf_Click reads or writes this value, so it
    ''' lasts only as long as Form1's field.
    ''' </summary>
    Private Sub chbEkvatorDirek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbEkvatorDirek.CheckedChanged
        If chbEkvatorDirek.Checked = True Then
            Form1.glEkvatorDirek = 1
        Else
            Form1.glEkvatorDirek = 0
        End If
    End Sub
End Class
