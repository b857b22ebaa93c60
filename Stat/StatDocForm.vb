' Declares the fields of a Windows Forms form, and they fall into three groups. The first holds
' filter controls: two DateTimePickers, several combo boxes and text boxes, check boxes and two
' sets of radio buttons. The second is a data layer of one SqlConnection, seven SqlDataAdapters
' with seven SqlCommands, three DataViews and two DataGrid controls styled through
' DataGridTableStyle column mappings. The third holds print-layout state such as fonts, string
' formats, page counters and column-fit arrays. Controls and components are declared WithEvents so
' handlers can attach through Handles clauses, while the plain Dim fields start at their type
' defaults (Nothing, False or zero) until assigned.
Imports System.Globalization
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class StatDocForm
	Inherits System.Windows.Forms.Form

#Region "Var Declaration"
	''' <summary>
	''' Not declared WithEvents, so no Handles clause can target it; by designer convention it
	''' collects non-visual components so they are disposed along with the form.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Because the field is WithEvents, assigning a different GroupBox to it moves any
	''' Handles-clause handlers to the new instance, and assigning Nothing detaches them.
	''' </summary>
	Private WithEvents GroupPeriodo As System.Windows.Forms.GroupBox
	Private WithEvents GroupSelOptions As System.Windows.Forms.GroupBox
	Private WithEvents labDataDa As System.Windows.Forms.Label
	Private WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
	Private WithEvents labDataA As System.Windows.Forms.Label
	Private WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
	Private WithEvents ComboCliente As System.Windows.Forms.ComboBox
	Private WithEvents labAgente As System.Windows.Forms.Label
	Private WithEvents labGruppo As System.Windows.Forms.Label
	Private WithEvents ComboFornitore As System.Windows.Forms.ComboBox
	Private WithEvents ComboAgente As System.Windows.Forms.ComboBox
	Private WithEvents labArticolo As System.Windows.Forms.Label
	Private WithEvents txbModID As System.Windows.Forms.TextBox
	Private WithEvents butSelPeriodoOk As System.Windows.Forms.Button
	''' <summary>
	''' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards, but leaves an
	''' already open connection open, so the connection's state before a fill decides whether it
	''' stays open.
	''' </summary>
	Private WithEvents SqlConn As System.Data.SqlClient.SqlConnection
	Private WithEvents daSelOrdFornitori As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
	''' <summary>
	''' A DataView filters and sorts the rows of its DataTable without copying them, so edits made
	''' through the view land in the underlying table, and changing RowFilter or Sort rebuilds only
	''' the view's index.
	''' </summary>
	Private WithEvents DataViewOrdiniDetail As System.Data.DataView
	Private WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Private WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
	Private WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents daFornitori As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
	Private WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
	Private WithEvents ComboGruppo As System.Windows.Forms.ComboBox
	Private WithEvents txbColID As System.Windows.Forms.TextBox
	Private WithEvents txbMisID As System.Windows.Forms.TextBox
	Private WithEvents labClienti As System.Windows.Forms.Label
	Private WithEvents labFornitore As System.Windows.Forms.Label
	Private WithEvents butEndQuery As System.Windows.Forms.Button
	''' <summary>
	''' A table style applies to the DataGrid only when its MappingName matches the name of the
	''' bound table or list. Each column style's MappingName must likewise match a column name, or
	''' that column is not shown with this style.
	''' </summary>
	Private WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
	Private WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn15 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn16 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents labPosizioni As System.Windows.Forms.Label
	''' <summary>
	''' Radio buttons with AutoCheck set that share one parent container uncheck each other, so at
	''' most one of these three stays checked within that container.
	''' </summary>
	Private WithEvents RadioAll As System.Windows.Forms.RadioButton
	Private WithEvents RadioDaEvadere As System.Windows.Forms.RadioButton
	Private WithEvents RadioEvaso As System.Windows.Forms.RadioButton
	Private WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents GroupPrtOptions As System.Windows.Forms.GroupBox
	Private WithEvents CheckPerCliente As System.Windows.Forms.CheckBox
	Private WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
	Private WithEvents labNbrOfCopies As System.Windows.Forms.Label
	''' <summary>
	''' NumericUpDown.Value is a Decimal, and setting it below Minimum or above Maximum throws
	''' ArgumentOutOfRangeException instead of clamping.
	''' </summary>
	Private WithEvents NumericNbrOfCopies As System.Windows.Forms.NumericUpDown
	Private WithEvents DataGridComboBoxColumn1 As ControlsDorribex.DataGridComboBoxColumn
	Private WithEvents DataGridComboBoxColumn2 As ControlsDorribex.DataGridComboBoxColumn
	''' <summary>
	''' This second trio of radio buttons behaves exclusively in the same way, but only among
	''' buttons in the same parent as each other.
	''' </summary>
	Private WithEvents RadioRigheImporti As System.Windows.Forms.RadioButton
	Private WithEvents RadioSoloImporti As System.Windows.Forms.RadioButton
	Private WithEvents RadioSoloRighe As System.Windows.Forms.RadioButton
	Private WithEvents GroupSetupPage As System.Windows.Forms.GroupBox
	Private WithEvents butFontSetup As System.Windows.Forms.Button
	Private WithEvents butPageSetup As System.Windows.Forms.Button
	Private WithEvents butStandard As System.Windows.Forms.Button
	Private WithEvents FontDialog1 As System.Windows.Forms.FontDialog
	Private WithEvents labMisura As System.Windows.Forms.Label
	Private WithEvents LabColore As System.Windows.Forms.Label
	Private WithEvents DsStat1 As Stat.dsStat
	Private WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	''' <summary>
	''' A ToolBar raises a single ButtonClick event for all of its buttons, and a handler tells them
	''' apart through the Button property of its event arguments.
	''' </summary>
	Private WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Private WithEvents ImageTools As System.Windows.Forms.ImageList
	Private WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
	Private WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
	Private WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
	Private WithEvents MenuOrdini As System.Windows.Forms.MenuItem
	Private WithEvents MenuFatture As System.Windows.Forms.MenuItem
	Private WithEvents MenuArchivio As System.Windows.Forms.MenuItem
	Private WithEvents daSelStatFatture As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
	Private WithEvents DataViewFattureDetail As System.Data.DataView
	Private WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
	Private WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn17 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn21 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn22 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn23 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn24 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn25 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn26 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn27 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn28 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn30 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn31 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
	Private WithEvents DataGridTextBoxColumn33 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridComboBoxColumn3 As ControlsDorribex.DataGridComboBoxColumn
	Private WithEvents daTabPagamenti As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
	Private WithEvents GroupSelFattOptions As System.Windows.Forms.GroupBox
	Private WithEvents labPagamenti As System.Windows.Forms.Label
	Private WithEvents ComboPagamenti As System.Windows.Forms.ComboBox
	Private WithEvents DataGridComboBoxColumn4 As ControlsDorribex.DataGridComboBoxColumn
	Private WithEvents GroupSelOrdOptions As System.Windows.Forms.GroupBox
	Private WithEvents CheckPreparato As System.Windows.Forms.CheckBox
	Private WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
	Private WithEvents txbPwd As System.Windows.Forms.TextBox
	Private WithEvents DataViewStampa As System.Data.DataView
	Private WithEvents MenuImpostazioni As System.Windows.Forms.MenuItem
	Private WithEvents PanelTotali As System.Windows.Forms.Panel
	Private WithEvents labTotQuantita As System.Windows.Forms.Label
	Private WithEvents labTotInfo1 As System.Windows.Forms.Label
	Private WithEvents labTotImporto As System.Windows.Forms.Label
	Private WithEvents labTotProvvQEvaso As System.Windows.Forms.Label
	Private WithEvents labInfoTotProvvQE As System.Windows.Forms.Label
	Private WithEvents Label1 As System.Windows.Forms.Label
	Private WithEvents daTabAgenti As System.Data.SqlClient.SqlDataAdapter
	Private WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
	Private WithEvents butAbort As System.Windows.Forms.Button
	Private WithEvents DataGridOrdiniDetail As System.Windows.Forms.DataGrid
	Private WithEvents MenuExcelexport As System.Windows.Forms.MenuItem
	Private WithEvents txbDescUnica As System.Windows.Forms.TextBox
	Private WithEvents labDescUnica As System.Windows.Forms.Label
	Private WithEvents ComboNazioneCli As System.Windows.Forms.ComboBox
	Private WithEvents labNazioneCli As System.Windows.Forms.Label
	Private WithEvents DataGridTextBoxColumn29 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridTextBoxColumn32 As System.Windows.Forms.DataGridTextBoxColumn
	Private WithEvents DataGridFattureDetail As System.Windows.Forms.DataGrid
	Private WithEvents labTotImportoSco As System.Windows.Forms.Label

	''' <summary>
	''' Class-level Dim fields are Private, and these two Boolean flags both start False until
	''' assigned.
	''' </summary>
	Dim _StatOrdini As Boolean
	Dim _StatFatture As Boolean

	''' <summary>
	''' Both strings on this line start as Nothing, so string methods called on them before
	''' assignment throw NullReferenceException.
	''' </summary>
	Dim LocCulture As String, VarCulture As String

	Dim Category As String

	''' <summary>
	''' Starts at zero, and each of the three string fields below starts as Nothing.
	''' </summary>
	Dim PwdNumber As Integer
	Dim Pwd1 As String
	Dim Pwd2 As String
	Dim Pwd3 As String

	Dim PkgLevel As String

	Dim DescFldName As String

	''' <summary>
	''' CultureInfo comes from the System.Globalization import at the top; the field stays Nothing
	''' until an instance is assigned.
	''' </summary>
	Dim ciEnUs As CultureInfo

	''' <summary>
	''' Declared WithEvents, so Handles clauses on this form can react to the other form's events
	''' while this field refers to it, and reassigning the field moves those handlers to the new
	''' instance.
	''' </summary>
	Dim WithEvents Impost As Impostazioni.ImpostazioniForm

	Dim NoBild As String
	Dim AllClientiDesc As String
	Dim AllFornitoriDesc As String
	Dim AllAgentiDesc As String
	Dim AllNazioniDesc As String
	Dim AllGruppiDesc As String
	Dim AllPagamenti As String

	Dim IsLoading As Boolean

	Dim TipoDocumento As String
	Dim ListinoAcquisto As String
	Dim CompoInAllMisure As Boolean

	'Filtri Visualizzazione

#Region "Stampa"

	''' <summary>
	''' As fields rather than locals, these counters keep their values between calls and from one
	''' run to the next until code assigns them again.
	''' </summary>
	Dim CurrRowDetail As Integer
	Dim CurrPage As Integer

	Dim GrLineWidth As Single

	'Collezione Identificativi documenti da stampare

	'Logo
	Dim LogoMaxH As Single
	'Brush Standard
	Dim LineH As Single

	'Spazio per intestazione
	Dim IntestazH As Single

	'Font
	Dim FontStd As Font
	''' <summary>
	''' Font objects, like the Pen declared below, hold GDI+ resources and implement IDisposable.
	''' </summary>
	Dim FontBold As Font
	Dim FontIntestaz As Font

	'StringFormat
	Dim FormatCenter As StringFormat
	''' <summary>
	''' StringFormat also implements IDisposable, and its alignment defaults to Near until set.
	''' </summary>
	Dim FormatRight As StringFormat
	'Pen Standard
	Dim PenStd As Pen

	Dim PicturePath As String

	Dim DittaKey As String

	Dim PrintErrMsg As String

	''' <summary>
	''' Int16 covers -32768 to 32767; with VB's default overflow checking, adding 1 to a value of
	''' 32767 throws OverflowException rather than wrapping to -32768.
	''' </summary>
	Dim NbrPrintErrMsg As Int16
	Dim MaxPrintErrMsg As Int16

	Dim FormatPrezzi As String
	Dim FormatTotali As String

	Dim CompCliente As Integer
	Dim CompOrdine As Integer
	''' <summary>
	''' Declared without bounds, the array is Nothing until assigned or ReDim'd, so reading its
	''' Length or an element before that throws NullReferenceException.
	''' </summary>
	Dim HeaderDesc() As String
	Dim VendPrtCodiceArt As Integer

	Dim DefDetailLineH As Integer
	Dim Pagina As String

	''' <summary>
	''' All three arrays are Nothing until assigned or ReDim'd. ReDim without Preserve resets every
	''' element to its default, so ReDim Preserve is needed to keep earlier entries when an array is
	''' resized.
	''' </summary>
	Dim ChkFitFieldIdx() As Integer
	Dim ChkFitFieldName() As String
	Dim ChkFitFieldWidth() As Single

#End Region
	''' <summary>
	''' Windows Forms controls are tied to the thread that created their handles, so work running on
	''' this thread must reach the form's controls through Invoke or BeginInvoke.
	''' </summary>
	Dim BackgroundThread As System.Threading.Thread
	Dim IsAgente As Boolean

#End Region

End Class
