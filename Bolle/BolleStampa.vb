Imports System.Globalization
Imports System.IO
Imports Config
Imports ClientiFornitori
Imports Ordini


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CheckTraspConPrezzo As System.Windows.Forms.CheckBox
    Friend WithEvents RadioDaFatturare As System.Windows.Forms.RadioButton
    Friend WithEvents pibBollePreparate As System.Windows.Forms.PictureBox
    Friend WithEvents GroupPreparatoOptions As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePreparatoA As System.Windows.Forms.DateTimePicker
    Friend WithEvents labPreparatoA As System.Windows.Forms.Label
    Friend WithEvents DateTimePreparatoDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents labPreparatoDa As System.Windows.Forms.Label
    Friend WithEvents RadioPreparatoUnset As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPreparatoSetAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPreparatoSetNoFatt As System.Windows.Forms.RadioButton
    Friend WithEvents butPDF As System.Windows.Forms.Button
    Friend WithEvents butPackageList As System.Windows.Forms.Button
    Friend WithEvents butStampaEtichette As System.Windows.Forms.Button
    Friend WithEvents txbSpedTel As System.Windows.Forms.TextBox
    Friend WithEvents labSpedTel As System.Windows.Forms.Label
    Friend WithEvents ComboSpedNaz As System.Windows.Forms.ComboBox
    Friend WithEvents lavSpedEmail As System.Windows.Forms.Label
    Friend WithEvents txbSpedEmail As System.Windows.Forms.TextBox
    Friend WithEvents labSpedNaz As System.Windows.Forms.Label
    Friend WithEvents CheckFotoModello As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private lines below.
    ''' </summary>
    Dim PkgCountry As String

    Private _BollaID As Integer

    Private LocCulture As String    'culture attuale controlPanel
    ''' <summary>
    ''' CultureInfo rejects an unknown culture name with an exception, so this string must hold a
    ''' valid name before a CultureInfo is built from it.
    ''' </summary>
    Private VarCulture As String    'culture necessaria per stampare bolle in varie lingue

    Private ciEnUs As CultureInfo

    Private TipoBollaID As String
    Private FattProgUnivoco As Boolean

    Private TotBollaExpression As String


    ''' <summary>
    ''' PrintDocument raises PrintPage once per page, so a position that must carry over to the next
    ''' page has to live in a field like this, not in a local. These counters must be reset before
    ''' each print or preview run, or a second run resumes where the first stopped.
    ''' </summary>
    Private CurrHeaderPage As Integer
    Private CurrRow As Integer
    Private CurrRowMain As Integer
    Private CurrRowDetail As Integer
    Private CurrPage As Integer

    Private GrLineWidth As Single                   'spessore linee grafiche di tabella

#Region " Variables for print management"

    Private LogoMaxH As Single
    Private LineH As Single
    Private IntestazH As Single

    Private FontStd As Font
    Private FontBold As Font
    Private FontIntestaz As Font
    ''' <summary>
    ''' Both names take the StringFormat type; this is two separate fields, not one shared instance.
    ''' </summary>
    Private FormatCenter, FormatRight As StringFormat
    Private PenStd As Drawing.Pen
    Private FattDefPrinterName As String
    Private CompoInAllMisure As Boolean

    Private PwdNumber As Integer
    Private Pwd1 As String
    Private Pwd2 As String
    Private Pwd3 As String

    Private VendPrtCodiceArt As Integer
    Private DefDetailLineH As Single

    Private FormatPrezzi As String
    Private FormatTotali As String
    Private CliForLingua As String

    Private FattPrintGraphics As Boolean
    Private SalesPrintGraphics As Boolean
    Private PrintGraphics As Boolean        'flag indicante se usare o no grafica: variabile d'appoggio

    Private drM As DataRow              'dataRow usato per riferimento all'ordine esportazione
    Private drCli As DataRow            'dataRow usato per riferimento cliente

    Private PicturePath As String
    Private DittaKeyNbr As String
    Private DittaKey As String
    Private TblCompressa As DataTable

    Private PrintErrMsg As String
    ''' <summary>
    ''' Short holds at most 32767, so a counter of this type must stay within that range.
    ''' </summary>
    Private NbrPrintErrMsg As Short
    Private MaxPrintErrMsg As Short

    Private ListaDdtRowFilter As String

    Private BolTraspLogoPage As Boolean

    Private IsTelefonoCliente As Boolean
    Private IsEmailCliente As Boolean

    Private ChkFitFieldIdx() As Integer
    Private ChkFitFieldName() As String
    Private ChkFitFieldWidth() As Single

    ''' <summary>
    ''' DateTime fields start at DateTime.MinValue, so a comparison before they are first assigned
    ''' sees that value rather than an unset marker.
    ''' </summary>
    Private SaveDateTimeDa As DateTime      'valori temporanei per controllo buttSetTotFatt
    Private SaveDateTimeA As DateTime

    Private ListaDdtDesc As String
    Private TotListaDesc As String
    Private TotColliDesc As String

    Private LinePos() As Single                     'array con coordinate linee grafiche e propie coordinate

    Private HeaderDesc() As String          'array of multilanguage DescFld in PROD BOLLA
    Private FldMapName() As String          'used to substitute recordSource field names in PROD BOLLA
        'associata alle descrizioni dei campi Intestazione con eventuali traduz automatiche!!!
#End Region

    Private DGAltBackColor As Color

    Private IsDistributor As Boolean        'tipo Distributor abilitato x clientila
    Private CfgDistributorID As Integer
    Private ScontoActive As Integer             'flag impostazione di stampa DescScontoResi
    Private ScontoProdFieldWidth As Single   'width aggiuntivo prod per colonna sconto e resi

    Private bmTblMain As BindingManagerBase

    Private PdfCreaRequiredVersion As String        'versione richiesta programma PDFCreator (latest 0.9.8)
    Private PdfCreaRequiredPrinterName As String    'nome stampante fisica usata da PDFCreator

    Private IsPdfEmailActive As Boolean         'flag x invio email con allegato pdf
    Private PdfRootDirectory As String

    Private PDFReadyState As Boolean    'variabile per gestione redirect file PDF

    Private InsegnaLayoutEnabled As Boolean     'indica se sia utilizzabile la selez modulo/insegna/layout
    ''' <summary>
    ''' Declared As Object, so any indexing or member access on it is late-bound and compiles only
    ''' with Option Strict Off; a value of the wrong shape fails at run time, not at build time.
    ''' </summary>
    Private InsegnaLayoutCombinaz As Object     'array donde estrarre insegna e layout da procedure stampa

End Class
