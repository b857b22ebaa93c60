' A Windows Forms dialog whose shown part sets the form up and declares its controls and fields:
' SQL commands and data adapters, a DataGrid, a print dialog, and a PrintDocument with the many
' fields that hold layout and page state for it. The constructor creates an en-US culture, builds
' the controls, then hands the finished form to MonoCompat.DataGridListReset. Dispose releases the
' designer's component container before the base form's own cleanup.
Imports ClsInsegna
Imports ClsDitta
Imports ClsCore
Imports ClsCliFor
Imports ClsUtil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initializers such as PrintDoc, Cfg and BrushStd run right after MyBase.New, so they
    ''' already exist when the rest of this body runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Aggiungere il parametro Culture necessario (ListSeparator, DecimalChar)
        ciEnUs = New System.Globalization.CultureInfo("en-US")

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Runs after InitializeComponent, so every designer control already exists when the form
        ' is passed in.
        MonoCompat.DataGridListReset.Attach(Me)

    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if releasing the component container
        ' throws.
        Try
            If disposing Then
                ' components stays Nothing when the designer added no components needing a
                ' container, so this check avoids a null call.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form.
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents CheckSavePaper As System.Windows.Forms.CheckBox
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents GroupSortRighe As System.Windows.Forms.GroupBox
    Friend WithEvents RadioNoSortRighe As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSortGruppoMod As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSortGruppoCol As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridOrdiniDetail As System.Windows.Forms.DataGrid
    Friend WithEvents butPDF As System.Windows.Forms.Button
    Friend WithEvents NumericNbrOfCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents labNbrOfCopies As System.Windows.Forms.Label
    Friend WithEvents daTabTipoMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DataGridTextBoxColumn24 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents GroupSelData As System.Windows.Forms.GroupBox
    Friend WithEvents butSelDataOk As System.Windows.Forms.Button
    Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents labData As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn25 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents RadioSortColModMis As System.Windows.Forms.RadioButton
    Friend WithEvents CheckQtaInTesta As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabCauParti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents butSelData As System.Windows.Forms.Button
    Friend WithEvents DataGridTextBoxColumn26 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents RadioRimanenzaLavoro As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOrdineLavoro As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOrdineConferma As System.Windows.Forms.RadioButton
    Friend WithEvents SqlSelectCommand8 As SqlClient.SqlCommand
    Friend WithEvents daTabVettori As SqlClient.SqlDataAdapter
    Friend WithEvents CheckFotoModello As CheckBox
    Friend WithEvents butNewOrdineFromView As Button

    Const SELEZCOL = 8

    ''' <summary>
    ''' Left at Integer's default of 0 until assigned.
    ''' </summary>
    Private _OrdineID As Integer
    Private VarCulture As String = "Deu"
    Private PackageCountry As String

    Private CliFilter As String = ""
    Private OptionFilter As String = ""
    Private ciEnUs As System.Globalization.CultureInfo
    Private DefaultCheckCli As Boolean
    Private drM As DataRow
    Private drCli As DataRow
    Private CliForLingua As String
    Private FormatPrezzi As String
    Private FormatTotali As String
    Private SalesPrintGraphics As Boolean
    Private ProductFieldWidthName As String = "OrdProductFieldWidth"
    Private IsTelefonoCliente As Boolean
    Private IsEmailCliente As Boolean

    Private Cfg As New Config.Config
    Private TotOrdineExpression As String

    ''' <summary>
    ''' Created with the form rather than on demand, so one PrintDocument instance and its
    ''' WithEvents bindings last for the form's lifetime.
    ''' </summary>
    Private WithEvents PrintDoc As Drawing.Printing.PrintDocument = New Drawing.Printing.PrintDocument
    Private CurrHeaderPage As Integer
    'You must always reference the data table that is displayed in the grid as the main table
    Private CurrRowMain As Integer
    ''' <summary>
    ''' CurrHeaderPage, CurrRowMain, CurrRowDetail and CurrPage have no initializer, so each starts
    ''' at 0.
    ''' </summary>
    Private CurrRowDetail As Integer
    Private CurrPage As Integer
    Private GrLineWidth As Single
    Private DocsIdToPrint As New ArrayList
    Private LogoMaxH As Single
    Private BrushStd As New SolidBrush(Color.Black)
    ''' <summary>
    ''' One As clause covers both names, so LineH and IntestazH are both Single; the same holds for
    ''' the font, format and string groups below.
    ''' </summary>
    Private LineH, IntestazH As Single
    Private FontStd, FontBold, FontIntestaz As Font
    Private FormatCenter, FormatRight As StringFormat
    Private PenStd As Pen
    Private PicturePath, DittaKeyNbr, DittaKey As String
    Private TblCompressa As DataTable
    Private PrintErrMsg As String
    ''' <summary>
    ''' Both NbrPrintErrMsg and MaxPrintErrMsg are Short, the 16-bit signed type.
    ''' </summary>
    Private NbrPrintErrMsg, MaxPrintErrMsg As Short
    Private IsPrezziIvati As Boolean
    Private IsDocsNomeCognome As Boolean = False
    Private VendPrtCodiceArt As Integer
    Private DefDetailLineH As Single
    ''' <summary>
    ''' Holds exactly two elements, indexes 0 and 1.
    ''' </summary>
    Private CustTestoDocDefOrdine() As String = {"", ""}

    Private Pagina As String

    ''' <summary>
    ''' VB bounds are upper indexes, so ProdFieldWidth(8) holds nine entries (0–8); the trailing As
    ''' String types ProdFieldName, CliBoxDesc and ProdFieldDesc, giving nine, two and nine strings.
    ''' </summary>
    Private ProdFieldWidth(8) As Single, ProdFieldName(8), CliBoxDesc(1), ProdFieldDesc(8) As String
    ''' <summary>
    ''' Three strings each, indexes 0–2.
    ''' </summary>
    Private ProdFieldDescAlt1(2), ProdFieldDescAlt2(2) As String
    ''' <summary>
    ''' Upper bounds 4, 3, 3, 2 and 2 give five, four, four, three and three strings.
    ''' </summary>
    Private HeadLine1Desc(4), HeadLine2Desc(3), HeadLine3Desc(3), HeadLine4Desc(2), FootDesc(2) As String
    ''' <summary>
    ''' Declared without bounds, so these three arrays stay Nothing until assigned.
    ''' </summary>
    Private ChkFitFieldIdx() As Integer
    Private ChkFitFieldName() As String
    Private ChkFitFieldWidth() As Single
    Private MailSubject, MailHeaderDesc As String
    Private HorMove As Boolean = False
    Private HorMoveDown As Boolean = False
    Private DGAltBackColor As Color
    Private OrdVisualPeriodo As Integer = 120
    Private OrdiniLogoPage As Boolean
    Private SaveDateTimeDa As Date
    Private SaveDateTimeA As Date
    Private IsDistributor As Boolean
    Private CfgDistributorID As Integer
    ''' <summary>
    ''' Set to False explicitly, which matches the Boolean default.
    ''' </summary>
    Private QueryPoolCli As Boolean = False
    Private AllDataReaded As Boolean = False
    Private ScontoActive As Integer
    Private ScontoProdFieldWidth As Single

    Private isPrtLogoNoBildMessage, isPrtWatersignNoBildMessage As Boolean
    Private bmTblMain As BindingManagerBase
    Private PdfCreaRequiredVersion As String
    Private PdfCreaRequiredPrinterName As String
    Private IsPdfEmailActive As Boolean
    Private PdfRootDirectory As String
    Private PDFReadyState As Boolean
    Private InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Typed as Object, so whatever it holds is reached through late binding.
    ''' </summary>
    Private InsegnaLayoutCombinaz As Object
    Private CurrInsegna As String = ""
    Private CurrLayout As String = "woodcarvings"
    ''' <summary>
    ''' Eight entries, indexes 0–7.
    ''' </summary>
    Private saveDGColumnWidth(7) As Integer
    ''' <summary>
    ''' Both arrays share the 0–8 index range of ProdFieldWidth, nine Single values each.
    ''' </summary>
    Private ProdFieldWidthWood(8), ProdFieldWidthUniv(8) As Single
    Private CondizioTxt As String
    ''' <summary>
    ''' All four flags start False.
    ''' </summary>
    Private SfondoBianco, SfondoRighe, SfondoRetino, SfondoWaterSign As Boolean
    Private ShowQuantita As Boolean
    Private ShowPrezzi As Boolean
    Private FotoModelloSize As Integer = 300

    ''' <summary>
    ''' These three fields are uninitialized: the Boolean starts False, the DataTable Nothing and
    ''' the Integer 0.
    ''' </summary>
    Private _CreatePDFonSave As Boolean
    Private _CustomOrdiniDetail As DataTable
    Private _CustomOrdiniCliID As Integer
End Class
