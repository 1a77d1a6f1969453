' Declares public control fields for the partial Form1 class. Because they are WithEvents, each
' can be wired to handlers through Handles clauses, and each stays Nothing until a control is
' assigned to it.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    'Declarations
    '#############################################################################################################################
#Region "Form.Designer"

    ''' <summary>
    ''' Being Public, these fields can be read or replaced by code outside the form.
    ''' </summary>
    Public WithEvents glShir_geolat As System.Windows.Forms.TextBox
    Public WithEvents glDolg_geolon As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves any Handles-bound handlers from the old
    ''' control to the new one.
    ''' </summary>
    Public WithEvents GorGTNasel As System.Windows.Forms.NumericUpDown
    Public WithEvents txbDataVr2 As System.Windows.Forms.TextBox
    Public WithEvents chk1Karta As System.Windows.Forms.CheckBox
    Public WithEvents chk2Karta As System.Windows.Forms.CheckBox
    Public WithEvents mnuPLACE2 As System.Windows.Forms.MenuItem
    Public WithEvents mnuExit As System.Windows.Forms.MenuItem
    Public WithEvents BtnSmeshen As System.Windows.Forms.Button
    Public WithEvents cmbSistKoor As System.Windows.Forms.ComboBox

#End Region
'#############################################################################################################################

End Class
