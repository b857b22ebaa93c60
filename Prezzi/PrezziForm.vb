' Holds the controls and private state of a Windows Forms window for prices and price lists:
' database commands and adapters, grids and their styles for export, Word automation objects, and
' fields for printing, selection and export settings. Because the class is Partial, every field
' here is shared by all declarations of PrezziForm. Many fields keep state between calls, such as
' page counters, printed heights, the current font and the Word objects. The Word fields form a
' chain in which a Range belongs to a Document and a Document belongs to an Application.
Imports Config
Imports ModelliMisure
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The designer pattern uses this container to track the components that are created with the
    ''' form so they can be disposed together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents lets Handles clauses in any part of this class bind to these objects'
    ''' events, and assigning a new instance to one of these fields moves those Handles
    ''' subscriptions to the new object.
    ''' </summary>
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents MenuPrezziElab As System.Windows.Forms.MenuItem
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents CheckBordi As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A DataView filters and sorts its DataTable without copying rows, so a change to its
    ''' RowFilter or Sort reaches every control bound to this view.
    ''' </summary>
    Friend WithEvents DataViewForPriceSheet As System.Data.DataView
    Friend WithEvents CheckCompoPrezzo0NoMsg As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCompoPrezzo0NoMsgExp As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents txbColorTabPrezziHeader As System.Windows.Forms.TextBox
    Friend WithEvents GroupColori As System.Windows.Forms.GroupBox
    Friend WithEvents butStandardColori As System.Windows.Forms.Button
    Friend WithEvents txbColorGruppiHeader As System.Windows.Forms.TextBox
    Friend WithEvents txbColorTabPrezziDesc As System.Windows.Forms.TextBox
    Friend WithEvents daSelPrezziQuery As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents labColMisureWidth As System.Windows.Forms.Label
    Friend WithEvents txbColPrezziWidth As System.Windows.Forms.TextBox
    Friend WithEvents labColPrezziWidth As System.Windows.Forms.Label
    Friend WithEvents txbColMisModWidth As System.Windows.Forms.TextBox
    Friend WithEvents CheckSheetMisInch As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMisInch As System.Windows.Forms.CheckBox
    Friend WithEvents CheckFotoTabOnly As System.Windows.Forms.CheckBox
    Friend WithEvents GroupLayoutOptions As System.Windows.Forms.GroupBox
    Friend WithEvents butStandardLayoutOptions As System.Windows.Forms.Button
    Friend WithEvents SqlSelectCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents butStandardExportOptions As System.Windows.Forms.Button
    Friend WithEvents CheckNoPageNbr As System.Windows.Forms.CheckBox
    Friend WithEvents txbModID As System.Windows.Forms.TextBox
    Friend WithEvents lanInfoMisura As System.Windows.Forms.Label
    Friend WithEvents DataGridExport As System.Windows.Forms.DataGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labTotRighe As System.Windows.Forms.Label
    Friend WithEvents labTotRigheEffettive As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGridTableStyle takes effect only when its MappingName matches the name of the table
    ''' bound to the grid; otherwise the grid shows its default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents labInfo1Export As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a Decimal and is always kept between Minimum and Maximum.
    ''' </summary>
    Friend WithEvents NumericSplitExport As System.Windows.Forms.NumericUpDown
    Friend WithEvents labPrezziSplitConut As System.Windows.Forms.Label
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents GroupSelListino As System.Windows.Forms.GroupBox
    Friend WithEvents labCliente As System.Windows.Forms.Label
    Friend WithEvents ComboExpCliente As System.Windows.Forms.ComboBox
    Friend WithEvents labExpAnno As System.Windows.Forms.Label
    Friend WithEvents labInfo2Export As System.Windows.Forms.Label
    Friend WithEvents SqlSelectCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ClientiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ComboAnno As System.Windows.Forms.ComboBox
    Friend WithEvents labSelAnno As System.Windows.Forms.Label
    Friend WithEvents ComboLingua As System.Windows.Forms.ComboBox
    Friend WithEvents labLingua As System.Windows.Forms.Label
    Friend WithEvents ComboListePrezzi As System.Windows.Forms.ComboBox
    Friend WithEvents labListePrezzi As System.Windows.Forms.Label
    Friend WithEvents ComboListino As System.Windows.Forms.ComboBox
    Friend WithEvents labSelListino As System.Windows.Forms.Label
    Friend WithEvents MenuStampaListini As System.Windows.Forms.MenuItem
    Friend WithEvents Check3LangDesc As System.Windows.Forms.CheckBox
    Friend WithEvents CheckExpNoProprieta As System.Windows.Forms.CheckBox
    Friend WithEvents CheckWordMoreOfferte As System.Windows.Forms.CheckBox
    Friend WithEvents ComboExpVisibilita As System.Windows.Forms.ComboBox
    Friend WithEvents RadioSelVisibilita As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridPrezziExport As System.Windows.Forms.DataGrid
    Friend WithEvents butShowImportData As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle4 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents butExportPath As System.Windows.Forms.Button
    Friend WithEvents labExportPath As System.Windows.Forms.Label
    Friend WithEvents txbExportPath As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents butOpenImportData As System.Windows.Forms.Button
    Friend WithEvents CheckWordTable As System.Windows.Forms.CheckBox
    Friend WithEvents Check3LangCol As System.Windows.Forms.CheckBox
    Friend WithEvents labInfoModID As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents butPageSetupPriceList As System.Windows.Forms.Button
    Friend WithEvents TabProductPictures As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioFormatJpg As System.Windows.Forms.RadioButton
    Friend WithEvents LinkBelvevikCloud As System.Windows.Forms.LinkLabel
    Friend WithEvents butExportCloud As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckExpModInfoDeu As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

#End Region

    Private BelvevikMsg As BelvevikMessages

    ''' <summary>
    ''' These constants are fixed at compile time; ALLFORID is negative (-1), and ALLGRUPPIID is the
    ''' one-character string "!" rather than a number.
    ''' </summary>
    Private Const FORNITOSTDLAV As Integer = 0
    Private Const FLDSEP As String = ";"
    Private Const ALLFORID As Integer = -1

    Private Const ALLGRUPPIID As String = "!"
    ''' <summary>
    ''' Declared Single, and 5 is represented exactly in that type, so equality tests against
    ''' another Single holding 5 succeed.
    ''' </summary>
    Private Const DATAEXPORTVERSION As Single = 5


    ''' <summary>
    ''' These are COM objects, and holding them keeps them alive. A Range is usable only while its
    ''' Document is open, and Word keeps running until Quit is called on the Application.
    ''' </summary>
    Private WordApp As Microsoft.Office.Interop.Word.Application
    Private WordDoc As Microsoft.Office.Interop.Word.Document
    Private WordRange As Microsoft.Office.Interop.Word.Range

    ''' <summary>
    ''' The culture name strings are kept apart from the CultureInfo object below, so both forms of
    ''' the culture stay available.
    ''' </summary>
    Private LocCulture As String
    Private VarCulture As String
    ''' <summary>
    ''' A CultureInfo passed to ToString or Parse decides the decimal separator, e.g. 1234.5 formats
    ''' as "1234,5" under it-IT and as "1234.5" under en-US.
    ''' </summary>
    Private LocCultureInfo As System.Globalization.CultureInfo
    Private DittaKey As String
    Private DittaKeyNbr As String

    Private NoBild As String
    Private PicturePath As String
    Private ConnectionStr As String
    Private DefListino As String
    Private PibFotoX As Integer
    Private PibFotoY As Integer
    Private PriceList As Boolean        ' se è true è stampa listino, false stampa foglio prezzi

    Private FieldMis As String
    Private CompoInAllMisure As Boolean
    Private DefMidSize As Integer

    'Variabili per Stampa
    Private CurrHeaderPage As Integer
    ''' <summary>
    ''' As fields, these values survive between calls. Until they are assigned, the Integer and
    ''' Single fields start at 0, the Booleans at False and the Strings at Nothing, and values left
    ''' by one run remain for the next.
    ''' </summary>
    Private CurrListiniDetail As Integer
    Private CurrRow As Integer
    Private CurrPage As Integer
    Private TipoStampa As String
    Private StampatoH As Single
    Private IsGruppoPrinted As Boolean
    Private IsSelectedDetail As Boolean
    Private IsToFormFeed As Boolean   ' indica se è necessario fare un FormFeed per passare alla pagina successiva
    Private IsPriceList As Boolean    ' indica se è in corso la stampa di un foglio prezzi (true) o di un listino (false)
    Private PrtErr As String          ' inidica se c'è stato un errore durante la stampa
    Private DefQueryGruppo As String

    Private Is3LangDesc As Boolean
    Private Is3LangCol As Boolean

    Private LinguaIdx As Integer
    Private CurrImage As Boolean

    ''' <summary>
    ''' A RectangleF field starts as RectangleF.Empty, so all four Single values are 0 until the
    ''' field is assigned.
    ''' </summary>
    Private LastFotoRectF As RectangleF
    Private LastPrezziRectF As RectangleF

    Private CurrMargins As MarginiMM
    Private LogoMaxH As Single
    Private InterlineX As Integer
    Private InterlineY As Integer
    ''' <summary>
    ''' Zoom starts at 0 as a Single field, so any size multiplied by it before it is assigned comes
    ''' out as 0.
    ''' </summary>
    Private Zoom As Single

    Private IsRetroToPrint As Boolean
    Private IsRetroChecked As Boolean

    'Variabili selezioni
    Private IsUserFoto As Boolean
    ''' <summary>
    ''' The year is held as a String, so comparisons on it are textual: "2024" and "2024 " differ.
    ''' </summary>
    Private Anno As String
    Private ExpAnno As String
    Private SubFieldDesc As Integer
    Private AllCategorie As String
    Private AllFornitori As String
    Private AllGruppi As String
    Private SelectedLingua As String
    Private SelectedExpLingua As String

    ''' <summary>
    ''' Starts False, like every Boolean field here.
    ''' </summary>
    Private IsLoading As Boolean
    Private SelResolution As String
    Private SelFotoColID As String

    Private SelListinoFont As String  'Usato Solo per chiedere se aggiornare il font
    ''' <summary>
    ''' A Font wraps a GDI handle and implements IDisposable, so replacing this reference leaves the
    ''' old Font in place until it is disposed.
    ''' </summary>
    Private CurrFont As Font

    'PrintListini
    Private ListaPrezziSpec As String
    'PrintPrezziListiniDetail
    Private ListaPrezziSpecEccezione As String
    Private TblPrezzi As ModMisTable

    Private FormatPrezziTot As String

    Private ErrMsgCount As Integer

    ''' <summary>
    ''' Unlike the other grid table styles, this one is Private and not WithEvents, so no Handles
    ''' clause can bind to its events.
    ''' </summary>
    Private DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Private TblPInfo As TblPrezziInfo
    ''' <summary>
    ''' The type is qualified by its namespace because the namespace and the class share the name
    ''' GetPrezzi.
    ''' </summary>
    Private GetP As GetPrezzi.GetPrezzi
    ''' <summary>
    ''' A DataTable held in a field keeps its rows until it is cleared or replaced.
    ''' </summary>
    Private TabRisoluzioni As System.Data.DataTable

    Private SheetMargins As String

    ''' <summary>
    ''' Starts as Nothing, like every String field here, until it is assigned.
    ''' </summary>
    Private DevFolderPath As String

End Class
