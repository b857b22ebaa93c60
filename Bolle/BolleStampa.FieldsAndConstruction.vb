' Holds the state of a form that prints documents: text filters, two print documents, a list of
' document ids to print, arrays of field widths and captions, and flags. The constructor sets up
' culture values before building controls, and Dispose frees designer components, then the base
' form.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer

	Dim CliFilter As String = ""

	Dim OptionFilter As String = ""


	Dim IsControlShifted As Boolean = False

#Region "Variables DECLARATIONS"

	Dim DescFldName As String = "DescMod"

	Dim Cfg As New Config.Config
	''' <summary>
	''' WithEvents lets Handles clauses in this class bind to this document's events.
	''' </summary>
	Private WithEvents PrintDoc As New PrintDocument
	Private WithEvents PrintDocListaDdt As New PrintDocument
	Dim DocsIdToPrint As New ArrayList
	Dim BrushStd As New SolidBrush(Color.Black)

	Dim ListinoPubblico As String = ""

	Dim _IsPwd As Boolean = False
	Dim IsLoading As Boolean = False

	Dim DocVisualPeriodo As Integer = 120

	''' <summary>
	''' Upper bound 8 gives nine entries, indexes 0 through 8; the Copy, Wood and Univ width arrays
	''' and ProdFieldDesc share that size.
	''' </summary>
	Dim ProdFieldWidth(8) As Single
	Dim ProdFieldWidthCopy(8) As Single

	Dim CliBoxDesc(1) As String

	Dim ProdFieldDesc(8) As String
	Dim HeadLine1Desc(2) As String
	Dim HeadLine2Desc(3) As String
	Dim SpedLine1Desc(2) As String
	Dim SpedLine2Desc(3) As String
	Dim SpedLine3Desc(3) As String

	Dim IsDocsNomeCognome As Boolean = False
	Dim HorMove As Boolean = False
	Dim HorMoveDown As Boolean = False
	Dim QueryPoolCli As Boolean = False

	Dim AllDataReaded As Boolean = False

	Dim CurrInsegna As String = ""
	Dim CurrLayout As String = "woodcarvings"

	Dim saveDGColumnWidth(6) As Integer

	Dim ProdFieldWidthWood(8) As Single
	Dim ProdFieldWidthUniv(8) As Single

	Dim FotoModelloSize As Integer = 300


#End Region

	''' <summary>
	''' CfgCulture and ciEnUs run before InitializeComponent, so they are in place before the
	''' designer code runs.
	''' </summary>
	Public Sub New()
		CfgCulture()
		ciEnUs = New CultureInfo("en-US")
		InitializeComponent()
	End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if releasing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
