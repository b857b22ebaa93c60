' Declares the designer-managed parts of a Windows Forms window: its controls, SQL Server data
' adapters and commands, typed datasets, data views and binding sources, along with the private
' fields that carry its state between event handlers. The WithEvents fields let handlers elsewhere
' in the partial class attach through Handles clauses. The plain private fields (mode flags,
' cached customer settings, lookup tables, message lists) are shared by every method of the class.
' Apart from the constants, no field is given a value here, so each Boolean starts False, each
' number 0 and each reference Nothing until other code assigns it.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Math
Imports Impostazioni
Imports TabVendite
Imports SelGenericDoc
Imports ClientiFornitori
Imports GetPrezzi
Imports Config
Imports Stat
Imports ContabFatture
Imports StampaEtichette
Imports OutlookImport
Imports DocDataNumLibero
Imports System.Data.SqlTypes
Imports ControlsDorribex
Imports CliForQuery
Imports E_Fattura

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until assigned; components registered with this container are disposed
    ''' together with it, so they do not need separate cleanup.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field can be named in a Handles clause; assigning a different control to the
    ''' field moves those handlers to the new object, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents ComboPagamID As ComboBox
    Friend WithEvents ComboAgente As ComboBox
    Friend WithEvents labAgente As Label
    Friend WithEvents labPagamID As Label
    Friend WithEvents ComboOperatore As ComboBox
    Friend WithEvents txbClienteID As TextBox
    Friend WithEvents labClienteID As Label
    Friend WithEvents txbDocData As TextBox
    Friend WithEvents labDocData As Label
    Friend WithEvents GroupOptions As GroupBox
    Friend WithEvents CheckCliente As CheckBox
    Friend WithEvents GroupSpedizione As GroupBox
    Friend WithEvents ComboPorto As ComboBox
    Friend WithEvents labPorto As Label
    Friend WithEvents txbPeso As TextBox
    Friend WithEvents labPeso As Label
    Friend WithEvents txbColli As TextBox
    Friend WithEvents labColli As Label
    Friend WithEvents ComboVettore As ComboBox
    Friend WithEvents labVettore As Label
    Friend WithEvents GroupSelArt As GroupBox
    Friend WithEvents ComboProdCat As ComboBox
    Friend WithEvents butLVImageLarge As Button
    Friend WithEvents butLVDetail As Button
    Friend WithEvents ListViewArt As ListView
    Friend WithEvents pibFoto As PictureBox
    Friend WithEvents butSelArtOK As Button
    Friend WithEvents ComboColore As ComboBox
    Friend WithEvents ComboMisura As ComboBox
    Friend WithEvents ComboGruppo As ComboBox
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents BelvevikNumPad1 As BelvevikNumPad
    Friend WithEvents MainMenu1 As MainMenu
    Friend WithEvents DataGridFatture As BelvevikDataGrid
    Friend WithEvents labDocTipo As Label
    Friend WithEvents txbScad1 As TextBox
    Friend WithEvents labScad1 As Label
    Friend WithEvents GroupScadenze As GroupBox
    Friend WithEvents labScadData1 As Label
    Friend WithEvents txbDataScad1 As TextBox
    Friend WithEvents txbDataScad2 As TextBox
    Friend WithEvents labDataScad2 As Label
    Friend WithEvents txbScad2 As TextBox
    Friend WithEvents labScad2 As Label
    Friend WithEvents txbDataScad3 As TextBox
    Friend WithEvents labDataScad3 As Label
    Friend WithEvents txbScad3 As TextBox
    Friend WithEvents labScad3 As Label
    Friend WithEvents txbDocNum As TextBox
    Friend WithEvents DataGridFattureDetail As BelvevikDataGrid
    ''' <summary>
    ''' A single connection object; every adapter or command pointed at it shares it, so opening or
    ''' closing it affects all of them at once.
    ''' </summary>
    Friend WithEvents SqlConn As SqlConnection
    Friend WithEvents daClienti As SqlDataAdapter
    ''' <summary>
    ''' DsFatture1 and DsFatture, declared further down, are two fields of the same typed dataset
    ''' class; they can hold different instances, so rows filled into one are not visible through
    ''' the other unless both reference the same object.
    ''' </summary>
    Friend WithEvents DsFatture1 As Global.Fatture.dsFatture
    Friend WithEvents daTabArtGruppi As SqlDataAdapter
    Friend WithEvents SqlSelectCommand4 As SqlCommand
    ''' <summary>
    ''' A DataView filters and sorts the rows of its table without copying them, so edits made
    ''' through the view change the underlying table rows directly.
    ''' </summary>
    Friend WithEvents DataViewGruppi As DataView
    Friend WithEvents ImageSmall As ImageList
    Friend WithEvents ImageLarge As ImageList
    Friend WithEvents DataViewFatture As DataView
    Friend WithEvents daOperatori As SqlDataAdapter
    Friend WithEvents SqlSelectCommand6 As SqlCommand
    Friend WithEvents daAgenti As SqlDataAdapter
    Friend WithEvents SqlSelectCommand8 As SqlCommand
    Friend WithEvents daVettori As SqlDataAdapter
    Friend WithEvents daTabPorto As SqlDataAdapter
    Friend WithEvents SqlSelectCommand10 As SqlCommand
    Friend WithEvents daBolleDetail As SqlDataAdapter
    Friend WithEvents daBolle As SqlDataAdapter
    Friend WithEvents SqlSelectCommand12 As SqlCommand
    Friend WithEvents DataGridTableStyle1 As DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle2 As DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn7 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn16 As DataGridTextBoxColumn
    Friend WithEvents GroupIntra As GroupBox
    Friend WithEvents labPiva As Label
    Friend WithEvents txbPiva As TextBox
    Friend WithEvents labImponibile As Label
    Friend WithEvents labNatTrans As Label
    Friend WithEvents ComboNatTrans As ComboBox
    Friend WithEvents labNomenclComb As Label
    Friend WithEvents txbMassaNetta As TextBox
    Friend WithEvents labMassaNetta As Label
    Friend WithEvents labProvOrig As Label
    Friend WithEvents txbImponibile As TextBox
    Friend WithEvents labPaeseDest As Label
    Friend WithEvents ComboPaeseDest As ComboBox
    Friend WithEvents GroupTotali As GroupBox
    Friend WithEvents ComboCodiceIva As ComboBox
    Friend WithEvents labTotIva As Label
    Friend WithEvents labTotImponibile As Label
    Friend WithEvents labDescIva As Label
    Friend WithEvents labDescImp As Label
    Friend WithEvents LabTotFattura As Label
    Friend WithEvents labDescTotFatt As Label
    Friend WithEvents DataGridTextBoxColumn17 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn18 As DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn19 As DataGridTextBoxColumn
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GroupFattura As GroupBox
    Friend WithEvents labDataA As Label
    Friend WithEvents DateTimeA As DateTimePicker
    Friend WithEvents labDataDa As Label
    Friend WithEvents DateTimeDa As DateTimePicker
    Friend WithEvents txbDocID As TextBox
    Friend WithEvents daTabIva As SqlDataAdapter
    Friend WithEvents daCodiciEU As SqlDataAdapter
    Friend WithEvents SqlSelectCommand15 As SqlCommand
    Friend WithEvents SqlSelectCommand14 As SqlCommand
    Friend WithEvents SqlCommand1 As SqlCommand
    Friend WithEvents ContextMenuFatture As ContextMenu
    Friend WithEvents daTabCauParti As SqlDataAdapter
    Friend WithEvents SqlSelectCommand16 As SqlCommand
    Friend WithEvents SqlSelectCommand9 As SqlCommand
    Friend WithEvents labBancaID As Label
    Friend WithEvents ComboBancaID As ComboBox
    Friend WithEvents txbOSS As TextBox
    Friend WithEvents txbDocNumPrefix As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents DataGridTextBoxColumn21 As DataGridTextBoxColumn
    Friend WithEvents LabPaeseOrig As Label
    Friend WithEvents DsFatture As Global.Fatture.dsFatture
    ''' <summary>
    ''' Two binding sources of the same name pattern; each keeps its own current position, so moving
    ''' one does not move controls bound through the other.
    ''' </summary>
    Friend WithEvents TabNazioniBindingSource As BindingSource
    Friend WithEvents ComboPaeseOrigine As ComboBox
    Friend WithEvents TabNazioniBindingSource1 As BindingSource
    Friend WithEvents ToolBarButton14 As ToolBarButton
    Friend WithEvents FattureAutoTableAdapter1 As dsFattureTableAdapters.FattureAutoTableAdapter
    Friend WithEvents PianoFattDetailTableAdapter1 As dsFattureTableAdapters.PianoFattDetailTableAdapter
    Friend WithEvents ComboNomencComb As System.Windows.Forms.ComboBox
    Friend WithEvents IntraStatBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' LASTDETAILCOL and CONTOIDCOL both equal 11, so the two names refer to the same index; they
    ''' are separate constants, and changing one leaves the other at 11.
    ''' </summary>
    Private Const LASTDETAILCOL = 11
    Private Const DESCMISCOL = 4
    Private Const PREZZOCOL = 7
    Private Const CONTOIDCOL = 11
    Private LocCulture As String
    Private VarCulture As String
    Private CliForLingua As String
    Private CliForListino As String
    Private CliForMisDesc As String
    ''' <summary>
    ''' Single keeps about seven significant digits, so a value saved here and later compared with a
    ''' Double or Decimal can differ in the last places.
    ''' </summary>
    Private SaveSconto As Single
    Private ScontoActive As Integer
    Private FattProgUnivoco As Boolean
    Private ChkDocDataNumLibero As Boolean
    ''' <summary>
    ''' A DataRow reference stays bound to its original row; if that row is deleted, reading its
    ''' fields throws, and if the table is refilled this still points to the old row.
    ''' </summary>
    Private drTPag As DataRow
    Private NoBild As String
    Private SelectedFatturaID As Integer
    ''' <summary>
    ''' Same rule as drTPag: this row reference does not follow a refill of its table and must be
    ''' refreshed along with SelectedFatturaID.
    ''' </summary>
    Private SelectedDrMain As DataRow
    Private CompoInAllMisure As Boolean
    Private ArtDescInitialWidth As Integer
    Private DocColInitalWidth As Integer
    Private FormInitialWidth As Integer
    Private DaTipoDocumento As String
    Private LabelA5TelNo As Boolean
    Private FormatPrezziTot As String
    ''' <summary>
    ''' IsInEditMode, IsInEditInputMode, IsLoading and IsNewMainRow all start False when the form is
    ''' created, so any handler that reads them before they are set sees the not-editing,
    ''' not-loading state.
    ''' </summary>
    Private IsInEditMode As Boolean
    Private IsInEditInputMode As Boolean
    Private IsLoading As Boolean
    Private IsNewMainRow As Boolean
    Private IsIntraStat As Boolean
    Private IsScadenze As Boolean
    Private AllCategorie As String
    Private AllMisure As String
    Private AllColori As String
    Private TipoFatturaID As String
    ''' <summary>
    ''' Until assigned this is Nothing; a formatting or parsing call given a Nothing provider falls
    ''' back to the current thread culture, not en-US.
    ''' </summary>
    Private ciEnUs As CultureInfo
    Private SaveComboCodiceIva As String
    Private CliCash As Integer
    Private CashListino As String
    Private IsPrezziIvati As Boolean 'andrebbero messi globali e trattati nel successivo GetPrezzi
    Private SaveListViewArtWidth As Integer
    Private SaveGroupSelArtWidth As Integer
    Private RifBolleOnClose As Boolean 'rifrisca la griglia bolle in uscita da fatturazione
    Private IntraPeriodo As String
    Private ProformaToFattura As Boolean
    Private IsLoadingGruppo As Boolean
    Private MagActive As Boolean
    Private IsNewArtItem As Boolean
    Private OssEnabled As Boolean
    Private OssIvaID As String
    Private OssNazione As String
    Private DichIntento As String 'x skip in SetNewProg e nella substroutine DichIntento
    Private LastCellColNbr As Integer
    Private GetP As GetPrezzi.GetPrezzi

    ''' <summary>
    ''' Nothing until an instance is created; any call through it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private BelvevikMsg As BelvevikMessages

    ''' <summary>
    ''' TblProdCat, TblMisure and TblColori start as Nothing and must be created or filled before
    ''' rows are read from them.
    ''' </summary>
    Private TblProdCat As DataTable
    Private TblMisure As DataTable
    Private TblColori As DataTable

    Private TblCopiaRighe As System.Data.DataTable

    ''' <summary>
    ''' A default Hashtable compares string keys case-sensitively, and reading a missing key returns
    ''' Nothing instead of throwing, so a lookup result must be tested for Nothing.
    ''' </summary>
    Private hashNazioni As System.Collections.Hashtable 'hash per riconoscere i paesi UE by Codice

    Private TipoAttribIvaConti As String

    Private DefPagamentoID As String
    Private DefBancaID As String

    ''' <summary>
    ''' A binding manager's Position marks the current row for every control bound through it, so
    ''' changing Position moves all of those controls together.
    ''' </summary>
    Private bmTblMain As BindingManagerBase

    Private IsCliWithPool As Boolean

    Private IsDistributor As Boolean
    Private CfgDistributorID As Integer
    Private PoolCliListino As String

    Private IsContabDatev As Boolean

    Private SaveProvvigColW As Integer

    Private InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Declared As Object, so member calls on these two fields are resolved at run time and any
    ''' mismatch only shows as a run-time error.
    ''' </summary>
    Private InsegnaLayoutCombinaz As Object
    Private InsegnaLayoutBanche As Object
    Private InsegnaLayoutFromCliente As Boolean

    Private isFatturaElettronica As Boolean 'resta a True x creazione file Digitale...contabilizz disattivata
    Private isFatturaAutomatica As Boolean 'resta a True x creazione Fatture in sequenza automatica da Bolle/Preventivi/Pagamenti

    Private FE_FileXmlCartella As String
    ''' <summary>
    ''' A Const is fixed at compile time and copied into each use, so this value is the same for
    ''' every form instance and cannot be changed while running.
    ''' </summary>
    Private Const FE_RoundValue As Integer = 4
    ''' <summary>
    ''' msgAvviso and msgBlocco stay Nothing until a new List is assigned; adding to either before
    ''' that throws a NullReferenceException.
    ''' </summary>
    Private msgAvviso As List(Of String)
    Private msgBlocco As List(Of String)

    ''' <summary>
    ''' ArrayList stores elements as Object and Contains compares with Equals, so a String and an
    ''' Integer with the same digits do not match each other.
    ''' </summary>
    Private ArrIntraNomCombCodServizio As ArrayList
    Private ArrIntraContiCessBeniServizi As ArrayList

End Class
