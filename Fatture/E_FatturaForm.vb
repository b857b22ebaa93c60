' Declares a Windows Forms window class that holds the form's controls and the private state kept
' between its event handlers. The DesignerGenerated attribute marks the class for the Windows
' Forms designer. The Friend WithEvents control fields let handler methods bind to control events
' through Handles clauses. No state field has an initializer, so until code assigns them the
' reference fields (lists, hashtables, rows, tables and images) are Nothing, the Boolean fields
' are False, the Date fields are Date.MinValue and the Integer field is 0.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control visible to the whole assembly, and WithEvents lets methods
    ''' subscribe to its events with Handles clauses, so renaming one of these fields breaks every
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown's Value is a Decimal that must stay between Minimum and Maximum, and
    ''' assigning outside that range throws, so code that needs whole numbers from these two
    ''' counters must convert them.
    ''' </summary>
    Friend WithEvents NumericMassiveEmailPause As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents NumericMassiveEmailCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericPdfCaricaPeriodo As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Each grid column field is typed by the kind of cell it shows: text columns, checkbox columns
    ''' whose cells hold true or false, and an image column whose cells hold Image values.
    ''' </summary>
    Friend WithEvents NumeroDataGridViewTextBoxColum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataDataGridViewTextBoxColum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsFattAccDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RagioneSocDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotFatturaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FEXmlNomeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AllegatoImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents FEtrasmessoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FEesitoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FA_trasmessoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ContabilizzatoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EmailPECDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OperatoreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagamentoIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScontoPagImpDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScontoPagDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butCancInviato As System.Windows.Forms.Button
    Friend WithEvents butSalvaModifiche As System.Windows.Forms.Button
    Friend WithEvents labCaptionFatture As System.Windows.Forms.Label
    Friend WithEvents GroupImpostEmail As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ComboSslTypeOrdinaria As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txbEmailPort As System.Windows.Forms.TextBox
    Friend WithEvents butEmailTestOrdinaria As System.Windows.Forms.Button
    Friend WithEvents labInfoImpost As System.Windows.Forms.Label
    Friend WithEvents txbEmailAccountPwd As System.Windows.Forms.TextBox
    Friend WithEvents txbEmailAccountServer As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txbEmailAccountUser As System.Windows.Forms.TextBox
    Friend WithEvents txbEmailAccountDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txbEmailAccountAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ComboImpostDefaultSMTPStd As System.Windows.Forms.ComboBox
    Friend WithEvents RadioSendPdf_PEC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSendPdf_Ordinaria As System.Windows.Forms.RadioButton
    Friend WithEvents txbCurrInsegna As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupImpostSendPDF As System.Windows.Forms.GroupBox
    Friend WithEvents CheckMassiveIncludeSdi As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label

    ''' <summary>
    ''' As a Const, the value is compiled into every place that reads it and cannot change at run
    ''' time.
    ''' </summary>
    Private Const PKGNAME As String = "Elriren"                         ' PACKAGE CFG

    ''' <summary>
    ''' Dim at class level declares Private fields, and these strings are Nothing rather than empty
    ''' until they are assigned.
    ''' </summary>
    Dim PackageCountry As String
    Dim LocCulture As String
    Dim VarCulture As String
    ''' <summary>
    ''' Stays Nothing until assigned, and parse or format calls given a Nothing provider fall back
    ''' to the thread's current culture.
    ''' </summary>
    Dim ciEnUs As System.Globalization.CultureInfo

    Dim F_Elettronica As E_Fattura.FatturaElettronica
    Dim Ricevuta As E_Fattura.Ricevute
    Dim IsDistributor As Boolean
    Dim SaveDateTimeDa As Date
    Dim SaveDateTimeA As Date
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim IsLoading As Boolean
    Dim DittaAnagrafe As List(Of String)
    ''' <summary>
    ''' These lists are Nothing until constructed, so calling Add on them first raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim ErrorMsg As List(Of String)
    Dim WarningMsg As List(Of String)
    ''' <summary>
    ''' A DataRow is a reference, so edits made through these fields change the row inside its own
    ''' table.
    ''' </summary>
    Dim CurrFattura As DataRow
    Dim CurrCliente As DataRow
    Dim CurrVettore As DataRow
    Dim PdfCreaRequiredVersion As String
    ''' <summary>
    ''' A Hashtable indexer returns Nothing for a missing key instead of throwing, and string keys
    ''' compare case-sensitively by default.
    ''' </summary>
    Dim hashNazioni As Hashtable
    Dim hashNazEU As Hashtable
    Dim TblNaturaIva As DataTable
    Dim TblRegimeFiscale As DataTable

    Dim DittaKeyNbr As String
    Dim InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Typed as Object, so any value fits, and its members can be reached only by casting or by
    ''' late binding.
    ''' </summary>
    Dim InsegnaLayoutCombinaz As Object
    Dim hashRegimeFiscale As Hashtable
    Dim hashNaturaIva As Hashtable
    Dim hashTipoDocumento As Hashtable
    ''' <summary>
    ''' An ArrayList stores items as Object, so each item read back needs a cast to its real type.
    ''' </summary>
    Dim arrFileEsitiXml As ArrayList
    Dim DDTdesc As String
    Dim FE_FormatPrezzi As String
    Dim FE_RoundValue As Integer
    ''' <summary>
    ''' Image objects hold GDI+ resources that are released only when Dispose is called.
    ''' </summary>
    Dim XmlImage As Image
    Dim XmlPdfImage As Image
    Dim arrXmlClienti As ArrayList
    Dim arrXmlFileInfo As ArrayList
    Dim arrXmlPdf As ArrayList

End Class
