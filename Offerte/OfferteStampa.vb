Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OfferteStampa
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even when disposing the component
        ' container throws.
        Try
            ' disposing is True only on an explicit Dispose call, so the container is released
            ' only then; it is Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These columns are declared WithEvents so that handlers in the partial class can subscribe to
    ''' each column's events through Handles clauses.
    ''' </summary>
    Friend WithEvents OrdineIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OperatoreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AgenteIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PoolCliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OffertaIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MisIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescModDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescMisDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescColDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantitaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrezzoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScontoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QEvasoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProvvigioneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckFotoModello As System.Windows.Forms.CheckBox

    Dim LocCulture As String
    ''' <summary>
    ''' VarCulture starts as "Deu", while the other culture and country strings stay Nothing until
    ''' they are assigned.
    ''' </summary>
    Dim VarCulture As String = "Deu"
    Dim PkgCountry As String
    Dim CliFilter As String = ""
    Dim OptionFilter As String = ""
    ''' <summary>
    ''' A new Config instance is built for every form instance, because field initializers run as
    ''' part of construction.
    ''' </summary>
    Private Cfg As New Config.Config()
    Private TblCompressa As DataTable 'non serializzato

    ''' <summary>
    ''' WithEvents lets the class handle the print document's events, such as PrintPage, with
    ''' Handles clauses. The document exists from construction on.
    ''' </summary>
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' These counters are fields, so unlike locals they keep their values between calls to the
    ''' form's methods. All of them start at 0.
    ''' </summary>
    Dim CurrHeaderPage As Integer
    Dim CurrRowMain As Integer
    Dim CurrRowDetail As Integer
    Dim CurrPage As Integer
    Dim GrLineWidth As Single

    ''' <summary>
    ''' This is an untyped ArrayList, so its items come back as Object and need a cast when they are
    ''' read.
    ''' </summary>
    Dim DocIdxToPrint As New ArrayList
    Dim LogoMaxH As Single 'Picture Max Height

    Dim BrushStd As New SolidBrush(Color.Black)
    Dim LineH As Single  'line Height
    Dim IntestazH As Single  'Intestazione Height
    ''' <summary>
    ''' The fonts, string formats and pen start as Nothing and must be assigned before any drawing
    ''' code uses them.
    ''' </summary>
    Dim FontStd As Font
    Dim FontBold As Font
    Dim FontIntestaz As Font
    Dim FontBrush As New SolidBrush(Color.Black)
    Dim FormatCenter As StringFormat
    Dim FormatRight As StringFormat
    Dim PenStd As Pen
    Dim PicturePath As String
    Dim DittaKeyNbr As String
    Dim DittaKey As String
    Dim OffVisualPeriodo As Integer
    Dim IsPrezziIvati As Boolean
    Dim drM As DataRow
    Dim drCli As DataRow
    Dim CliForLingua As String
    Dim FormatPrezzi As String
    Dim FormatTotali As String
    Dim IsDocsNomeCognome As Boolean = False

    ' Check Sfondi 
    ' -----------------
    Dim isSfondoBianco As Boolean
    Dim isSfondoRighe As Boolean
    Dim isSfondoRetino As Boolean
    Dim isSfondoWaterSign As Boolean
    ' -----------------

    ' Dialoghi con i text della pagina in base alle lingue
    Dim Pagina As String
    ''' <summary>
    ''' A VB array declared with bound 8 has nine slots, indices 0 through 8. Likewise,
    ''' CliBoxDesc(1) holds two slots and HeadLine1Desc(4) holds five.
    ''' </summary>
    Dim ProdFieldWidth(8) As Single
    Dim ProdFieldName(8) As String

    Dim CliBoxDesc(1) As String
    Dim ProdFieldDesc(8) As String
    Dim ProdFieldDescAlt1(2) As String
    Dim ProdFieldDescAlt2(2) As String
    Dim HeadLine1Desc(4) As String
    Dim HeadLine2Desc(2) As String
    Dim HeadLine3Desc(3) As String
    Dim FootDesc(1) As String
    ' Dialoghi con i text della pagina in base alle lingue FINE

    Dim ChkFitFieldIdx() As Integer
    ''' <summary>
    ''' Declared without bounds, these three arrays are Nothing until they are sized with ReDim or
    ''' assigned.
    ''' </summary>
    Dim ChkFitFieldName() As String
    Dim ChkFitFieldWidth() As Single
    Dim VendPrtCodiceArt As Integer
    Dim DefDetailLineH As Single
    Dim SalesPrintGraphics As Boolean
    Dim IsTelefonoCliente As Boolean
    Dim IsEmailCliente As Boolean
    Dim OfferteLogoPage As Boolean
    ''' <summary>
    ''' Both Date fields hold Date's default value until they are assigned.
    ''' </summary>
    Dim SaveDateTimeDa As Date
    Dim SaveDateTimeA As Date
    Dim IsDistributor As Boolean
    Dim CfgDistributorID As Integer
    ''' <summary>
    ''' QueryPoolCli and AllDataReaded are set to False explicitly; the other Boolean fields also
    ''' start False by default.
    ''' </summary>
    Dim QueryPoolCli As Boolean = False
    Dim AllDataReaded As Boolean = False
    Dim ScontoActive As Integer
    Dim ScontoProdFieldWidth As Single

    Dim InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Without an As clause, this field is typed Object and starts as Nothing.
    ''' </summary>
    Dim InsegnaLayoutCombinaz
    Dim CurrInsegna As String = ""
    ''' <summary>
    ''' CurrLayout starts as "woodcarvings", while CurrInsegna starts as an empty string rather than
    ''' Nothing.
    ''' </summary>
    Dim CurrLayout As String = "woodcarvings"
    Dim saveDGDescModColumnWidth As Integer
    ''' <summary>
    ''' Both arrays have the same nine slots, 0 through 8, as ProdFieldWidth.
    ''' </summary>
    Dim ProdFieldWidthWood(8) As Single
    Dim ProdFieldWidthUniv(8) As Single

    ' Di seguito le impostazioni di PDFCreator
    ' ---------------------------------------------------------------------
    Dim PdfCreaRequiredVersion As String
    Dim PdfCreaRequiredPrinterName As String
    ' ---------------------------------------------------------------------
    Dim IsPdfEmailActive As Boolean
    Dim PdfRootDirectory As String
    Dim PDFReadyState As Boolean

    Dim FotoModelloSize As Integer = 300

    ''' <summary>
    ''' In VB the field initializers above, such as Cfg, PrintDoc and the brushes, run before this
    ''' body, so they already exist when InitializeComponent builds the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
