' Declares the designer-managed part of a Windows Forms form as a partial class. It holds grids,
' text boxes, combo boxes, option groups, print and font dialogs and buttons, plus a
' SqlConnection, a set of SqlDataAdapter and SqlCommand components, a typed dataset and two
' DataViews. Every control and component is a Friend WithEvents field, so handlers attach through
' Handles clauses and follow the field when it is reassigned. The private fields after the
' controls hold working state such as flags, format strings, a culture object, data rows, drawing
' resources and integer positions. None of them is initialized here, so each starts at its type's
' default value.
Imports System.Data.SqlClient
Imports ClientiFornitori
Imports Config
Imports Impostazioni
Imports ControlsDorribex
Imports System.Drawing.Printing
Imports PDFCreator

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The typed dataset keeps its loaded rows in memory for the life of the form; changes to them
    ''' reach the database only through an adapter's Update or an executed command.
    ''' </summary>
    Friend WithEvents DsFatture1 As Fatture.dsFatture
    ''' <summary>
    ''' SqlDataAdapter.Fill opens this connection itself when it is closed and closes it again
    ''' afterwards, but it leaves an already open connection open, so code that opens it explicitly
    ''' must also close it.
    ''' </summary>
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents GroupSpedizione As System.Windows.Forms.GroupBox
    Friend WithEvents labSpedCap As System.Windows.Forms.Label
    Friend WithEvents txbSpedProv As System.Windows.Forms.TextBox
    Friend WithEvents labSpedProv As System.Windows.Forms.Label
    Friend WithEvents txbSpedCap As System.Windows.Forms.TextBox
    Friend WithEvents txbSpedLoc As System.Windows.Forms.TextBox
    Friend WithEvents labSpedLoc As System.Windows.Forms.Label
    Friend WithEvents txbSpedInd As System.Windows.Forms.TextBox
    Friend WithEvents labSpedInd As System.Windows.Forms.Label
    Friend WithEvents txbSpedNome As System.Windows.Forms.TextBox
    Friend WithEvents labSpedNome As System.Windows.Forms.Label
    Friend WithEvents ComboPorto As System.Windows.Forms.ComboBox
    Friend WithEvents labPorto As System.Windows.Forms.Label
    Friend WithEvents txbPeso As System.Windows.Forms.TextBox
    Friend WithEvents labPeso As System.Windows.Forms.Label
    Friend WithEvents txbColli As System.Windows.Forms.TextBox
    Friend WithEvents labColli As System.Windows.Forms.Label
    Friend WithEvents ComboVettore As System.Windows.Forms.ComboBox
    Friend WithEvents labVettore As System.Windows.Forms.Label
    ''' <summary>
    ''' Fill appends rows to its target table; when that table has a primary key, rows with a
    ''' matching key are refreshed in place instead of being added twice.
    ''' </summary>
    Friend WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daFatture As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daFattureDetail As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' The legacy DataGrid lays out columns from a DataGridTableStyle only when the style's
    ''' MappingName matches the bound list's name, otherwise it generates default columns.
    ''' </summary>
    Friend WithEvents DataGridFatture As DataGrid
    ''' <summary>
    ''' A DataView filters and sorts the rows of one DataTable without copying them, so edits made
    ''' through the view change the underlying rows.
    ''' </summary>
    Friend WithEvents DataViewFatture As System.Data.DataView
    Friend WithEvents CheckCliente As System.Windows.Forms.CheckBox
    Friend WithEvents txbSelFatNum As System.Windows.Forms.TextBox
    Friend WithEvents labSelFatNum As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn2 As DataGridNoActiveCellColumn
    Friend WithEvents DataGridTextBoxColumn3 As DataGridNoActiveCellColumn
    Friend WithEvents DataGridTextBoxColumn4 As DataGridNoActiveCellColumn
    Friend WithEvents DataGridTextBoxColumn5 As DataGridNoActiveCellColumn
    Friend WithEvents DataGridTextBoxColumn6 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As DataGridTextBoxColumn
    ''' <summary>
    ''' With AllowNull left true, a DataGridBoolColumn check box cycles through a third DBNull state
    ''' besides checked and unchecked.
    ''' </summary>
    Friend WithEvents DataGridBoolColumn1 As DataGridBoolColumn
    Friend WithEvents DataGridBoolColumn2 As DataGridBoolColumn
    Friend WithEvents GroupPrtOptions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupPrtSfondo As System.Windows.Forms.GroupBox
    Friend WithEvents RadioSfondoRighe As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSfondoWaterSign As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSfondoRetino As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSfondoBianco As System.Windows.Forms.RadioButton
    Friend WithEvents GroupSetupPage As System.Windows.Forms.GroupBox
    Friend WithEvents butFontSetup As System.Windows.Forms.Button
    Friend WithEvents butPageSetup As System.Windows.Forms.Button
    Friend WithEvents butPreview As System.Windows.Forms.Button
    Friend WithEvents butStampa As System.Windows.Forms.Button
    Friend WithEvents labInizioTrasp As System.Windows.Forms.Label
    Friend WithEvents txbInizioTrasp As System.Windows.Forms.TextBox
    Friend WithEvents DataViewFattureDetail As System.Data.DataView
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabPorto As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daVettori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents CheckCompressione As System.Windows.Forms.CheckBox
    Friend WithEvents CheckFattAcc As System.Windows.Forms.CheckBox
    Friend WithEvents GroupCompressione As System.Windows.Forms.GroupBox
    Friend WithEvents RadioCompConMisCol As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCompSenzaMisCol As System.Windows.Forms.RadioButton
    Friend WithEvents labCopie As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn11 As DataGridTextBoxColumn
    Friend WithEvents GroupSort As System.Windows.Forms.GroupBox
    Friend WithEvents CheckCliPosBusta As System.Windows.Forms.CheckBox
    Friend WithEvents daTabIva As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daIntraStat As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand7 As SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand8 As SqlClient.SqlCommand
    Friend WithEvents DataGridComboBoxColumn1 As ControlsDorribex.DataGridComboBoxColumn
    Friend WithEvents daTabCauParti As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand9 As SqlClient.SqlCommand
    Friend WithEvents daTabPagamenti As SqlClient.SqlDataAdapter
    Friend WithEvents ComboAspettoColli As ComboBox
    Friend WithEvents labAspettoColli As Label
    Friend WithEvents SqlSelectCommand1 As SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand3 As SqlClient.SqlCommand
    Friend WithEvents RadioNoSortRighe As RadioButton
    Friend WithEvents RadioSortGruppoCol As RadioButton
    Friend WithEvents RadioSortGruppoMod As RadioButton
    Friend WithEvents DataGridFattureDetail As DataGrid
    Friend WithEvents DataGridTableStyle2 As DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn16 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn17 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn18 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn19 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn20 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn21 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn22 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn23 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn24 As DataGridTextBoxColumn
    Friend WithEvents ContextMenuFatture As ContextMenu
    Friend WithEvents daBanche As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand10 As SqlClient.SqlCommand
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept within Minimum and Maximum, so reading it as a count
    ''' needs a conversion; CInt rounds half to even, turning 2.5 into 2.
    ''' </summary>
    Friend WithEvents NumericNbrOfCopies As NumericUpDown
    Friend WithEvents RadioCompPrezzo As RadioButton
    Friend WithEvents daTabTipoMisure As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand11 As SqlClient.SqlCommand
    Friend WithEvents butStampaIndirizzi As Button
    Friend WithEvents butStampaEtichette As Button
    Friend WithEvents GroupSelData As GroupBox
    Friend WithEvents butSelDataOk As Button
    ''' <summary>
    ''' DateTimePicker.Value carries the time of day as well as the date, which matters whenever it
    ''' is compared with date-only values.
    ''' </summary>
    Friend WithEvents DateTimeA As DateTimePicker
    Friend WithEvents labDataDa As Label
    Friend WithEvents DateTimeDa As DateTimePicker
    Friend WithEvents labData As Label
    Friend WithEvents butSelData As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents SqlSelectCommand2 As SqlClient.SqlCommand
    Friend WithEvents DataGridTextBoxColumn25 As DataGridTextBoxColumn
    Friend WithEvents butPdfMail As Button
    Friend WithEvents butPacchiLista As Button
    Friend WithEvents DataGridBoolColumn3 As DataGridBoolColumn
    Friend WithEvents txbSpedTel As TextBox
    Friend WithEvents labSpedTel As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents labSpedNaz As Label
    Friend WithEvents lavSpedEmail As Label
    Friend WithEvents ComboSpedNaz As ComboBox
    ''' <summary>
    ''' This command changes the database only when executed, either directly with ExecuteNonQuery
    ''' or as an adapter's UpdateCommand during Update.
    ''' </summary>
    Friend WithEvents SqlUpdateCommand As SqlClient.SqlCommand
    Friend WithEvents DataGridTextBoxColumn26 As DataGridTextBoxColumn
    Friend WithEvents CheckArtInfo As CheckBox
    Friend WithEvents butHelpStampa As Button
    Friend WithEvents butPdfPdf As Button

    ''' <summary>
    ''' As a Const, every use is compiled to the literal 6 and cannot change at run time.
    ''' </summary>
    Private Const CLIFORIDCOL As Integer = 6
    ''' <summary>
    ''' Defaults to 0 until assigned.
    ''' </summary>
    Private _FatturaID As Integer
    Private _FattAccompagna As Boolean
    ''' <summary>
    ''' These String fields start as Nothing, so calling an instance method such as Trim on one
    ''' before assignment throws NullReferenceException.
    ''' </summary>
    Private PackageCountry As String
    Private LocCulture As String
    Private VarCulture As String
    ''' <summary>
    ''' Passing a CultureInfo to ToString or Parse makes separators follow that culture instead of
    ''' the machine's regional settings.
    ''' </summary>
    Private ciEnUs As System.Globalization.CultureInfo
    Private DefaultCheckCli As Boolean
    ''' <summary>
    ''' Format strings for ToString or String.Format; with a culture that groups by comma, N2
    ''' formats 1234.5 as 1,234.50.
    ''' </summary>
    Private FormatPrezzi As String
    Private FormatTotali As String
    Private CliForLingua As String
    Private CliForListino As String
    Private PrintGraphics As Boolean
    ''' <summary>
    ''' A held DataRow stays readable only while it remains in its table; after the table is cleared
    ''' or the row removed, reading its fields throws RowNotInTableException.
    ''' </summary>
    Private drM As DataRow
    Private drCli As DataRow
    Private drIntra As DataRow
    Private IsIntraStat As Boolean
    Private IsDichIntento As Boolean
    Private IsSplitPayment As Boolean
    Private TipoFatturaID As String
    Private IsNoNameRicevuta As Boolean
    Private IsBancaCliente As Boolean
    Private IsTelefonoCliente As Boolean
    Private IsEmailCliente As Boolean
    Private FattProgUnivoco As Boolean
    Private FattBordoIndirizzo As Boolean
    ''' <summary>
    ''' An array declared without bounds is Nothing until assigned, so reading Length or looping
    ''' over it before then throws.
    ''' </summary>
    Private ReverseChargeIDs() As String
    ''' <summary>
    ''' Decimal keeps base-ten values exact, so 0.1 plus 0.2 gives exactly 0.3; these fields start
    ''' at 0.
    ''' </summary>
    Private SplitPayTotDoc As Decimal
    Private SplitPayIva As Decimal
    Private IsPrezziIvati As Boolean
    Private IsPrezziIvatiNoIva As Boolean
    Private TotFatturaExpression As String
    ''' <summary>
    ''' Nothing until a DataTable is assigned.
    ''' </summary>
    Private TblCompressa As DataTable
    ''' <summary>
    ''' These integers keep their values for the life of the form, so anything that relies on them
    ''' starting from 0 needs them reset before each new run.
    ''' </summary>
    Private CurrHeaderPage As Integer
    Private CurrRowMain As Integer
    Private CurrRowDetail As Integer
    Private CurrPage As Integer
    ''' <summary>
    ''' Single matches the coordinate type of the GDI+ Graphics drawing overloads, so these sizes
    ''' pass to them without conversion.
    ''' </summary>
    Private GrLineWidth As Single
    Private LogoMaxH As Single
    Private LineH As Single
    Private IntestazH As Single
    ''' <summary>
    ''' Font, StringFormat and Pen wrap unmanaged GDI+ objects and implement IDisposable; replacing
    ''' one of these fields leaves the previous object alive until it is disposed or collected.
    ''' </summary>
    Private FontStd As Font
    Private FontBold As Font
    Private FontIntestaz As Font
    Private FormatCenter As StringFormat
    Private FormatRight As StringFormat
    Private PenStd As Pen
    Private PicturePath As String
    Private DittaKeyNbr As String
    Private DittaKey As String
    Private DefaultCompress As Boolean
    Private EsportatoreAutorizzatoTxt As String
    Private CondizioTxt As String
    Private FattPrtCodiceArt As Integer
    Private DefDetailLineH As Single
    Private FattDefPrinterName As String
    Private IsLogoDitta As Boolean
    Private FattLogoPage As Boolean
    ''' <summary>
    ''' If these three arrays are read with one shared index, all must be created with the same
    ''' length, or the shorter ones throw IndexOutOfRangeException.
    ''' </summary>
    Private ChkFitFieldIdx() As Integer
    Private ChkFitFieldName() As String
    Private ChkFitFieldWidth() As Single
    ''' <summary>
    ''' Color is a structure whose default is Color.Empty, which compares unequal to a colour built
    ''' with FromArgb even when every channel is 0.
    ''' </summary>
    Private DGAltBackColor As Color
    ''' <summary>
    ''' Position is the index of the current item in the bound list, -1 when the list is empty;
    ''' moving it changes the current row for every control bound through the same manager.
    ''' </summary>
    Private bmTblMain As BindingManagerBase
    Private IsDistributor As Boolean
    Private CfgDistributorID As Integer
    Private ScontoActive As Integer
    Private ScontoProdFieldWidth As Single
    ''' <summary>
    ''' DateTime fields default to DateTime.MinValue until assigned.
    ''' </summary>
    Private SaveDateTimeDa As DateTime
    Private SaveDateTimeA As DateTime
    ''' <summary>
    ''' ArrayList stores items as Object, so each read needs a cast, and Contains matches through
    ''' Equals, so strings match by value.
    ''' </summary>
    Private NazioniDichiarazExport As ArrayList
    Private PdfCreaRequiredVersion As String
    Private PdfCreaRequiredPrinterName As String
    Private IsPdfEmailActive As Boolean
    Private PdfRootDirectory As String
    Private NotifyCreaPdfCount As Integer
    Private InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Typed as Object, so it accepts any value, and its members are reachable only through a cast
    ''' or late binding.
    ''' </summary>
    Private InsegnaLayoutCombinaz As Object
    Private Const Contab_RoundValue As Integer = 3
    Private OssEnabled As Boolean
    Private _isFatturaElettronica As Boolean
    Private _isFattDiretta As Boolean
    Private _msgAvvisoFattDiretta As List(Of String)
    ''' <summary>
    ''' Both lists are Nothing until created; calling Add or Count on either before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private _msgBloccoFattDiretta As List(Of String)

End Class
