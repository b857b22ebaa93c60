' Holds the form's working state as fields with starting values, and builds and tears down the
' form. The constructor calls CfgCulture, then stores an en-US culture, then runs
' InitializeComponent; Dispose frees the designer's component container before the base form.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Runtime.InteropServices.ComTypes

Partial Public Class BolleForm
	Inherits System.Windows.Forms.Form

#Region "Declarations"
	Dim DescFldName As String = "DescMod"

	''' <summary>
	''' Starts at -1, outside the 0-based index range, so no row counts as selected.
	''' </summary>
	Dim HitRow As Integer = -1

	Dim CliFilter As String = ""
	Dim OptionFilter As String = ""
	Dim DefaultRadioBolle As String = "All"

	Dim ciEnUs As System.Globalization.CultureInfo

	Private IsControlShifted As Boolean = False
	Private IsSkipToField As Boolean = False
	Private NextColNbr As Integer = 1
	Private FormDiffWidth As Integer = 0
	Private IsCodTesto As Short = 0


	Private IsPREDIST As Boolean = False
	Private IsPRECOMM As Boolean = False
	Private IsPRETRASP As Boolean = False
	Private IsPRECASH As Boolean = False

	Private Cfg As New Config.Config
	Private Ctl As New Config.Control
	Private IsCliWithPool As Boolean = False
	Private DocEditPeriodo As Integer = 120
	Private DistributorID As Integer = 0
	Private QueryPoolCli As Boolean = False

	Private CurrInsegna As String = ""
	Private CurrLayout As String = "woodcarvings"

	Private InitialInsegnaLayout As String = ""

	''' <summary>
	''' VB gives the upper bound, so this array holds six widths, indexes 0 to 5.
	''' </summary>
	Dim saveDGColumnWidth(5) As Integer

	''' <summary>
	''' Both arrays hold four entries, indexes 0 to 3.
	''' </summary>
	Dim saveControlsLocationX(3) As Integer
	Dim saveControlsWidth(3) As Integer

	' No Vendite Def Art
	Private VenditeQdefArt As Integer = 0
	Private SkipVenditeQdefArt As Boolean = False
#End Region	' Declarations

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Public Sub New()
		CfgCulture()
		' A fixed en-US culture that does not follow the user's regional settings.
		ciEnUs = New System.Globalization.CultureInfo("en-US")
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			' Only managed components are freed, and only on an explicit Dispose call.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Placed in Finally so the base form is disposed even if freeing components throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

End Class
