Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports Config
Imports GetPrezzi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In the designer pattern, this is the container that tracks non-visual components so they can
    ''' be disposed together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to these fields through Handles clauses, and assigning a new
    ''' object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents DescMisDGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescColDGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantitaDGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrezzoDGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoDGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GruppoDGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoA1DGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoA2DGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoA3DGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoA4DGVCliColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckNoColoriArt As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The command and adapter come from System.Data.SqlClient, so they work only against SQL
    ''' Server connections.
    ''' </summary>
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents Panel1 As Panel
    Friend WithEvents labRowsCount As Label
    Friend WithEvents labInfoRowsCount As Label
    Friend WithEvents labDiffImporti As Label
    Friend WithEvents labInfoDiffImporti As Label

    Private LocCulture As String
    Private VarCulture As String
    Private Category As String
    Private ciEnUs As System.Globalization.CultureInfo
    Private ArcElab As ArchivioElab
    ''' <summary>
    ''' Until it is assigned, this Boolean starts as False, and the Integer fields below start at 0.
    ''' </summary>
    Private IsLoading As Boolean
    Private SelAnnoGen As Integer
    ''' <summary>
    ''' ArrayList is untyped, so its elements come back as Object and must be cast by whoever reads
    ''' them.
    ''' </summary>
    Private ArrDocumentiGen As ArrayList
    Private ArrClientiGen As ArrayList
    Private ArrListePrezziGen As ArrayList
    Private ArrGruppiGen As ArrayList
    Private ArrColoriGen As ArrayList
    Private ArrNazioniGen As ArrayList
    Private AllDocumenti As String
    Private AllClienti As String
    Private AllListePrezzi As String
    Private AllGruppi As String
    Private AllColori As String
    Private AllNazioni As String
    Private SelectCliente As String
    ''' <summary>
    ''' Until they are assigned, these Date fields hold Date.MinValue, which is midnight on 1
    ''' January of year 1.
    ''' </summary>
    Private DataInizioGen As Date
    Private DataFineGen As Date
    Private SelAnnoClienti As Integer
    Private ArrRaggrupArt As ArrayList
    Private CompoLoadedCount As Integer
    Private ArrClientiClienti As ArrayList
    Private ArrGruppiClienti As ArrayList
    Private ArrColoriClienti As ArrayList
    Private SaveRagioneSocDGVCliColumnW As Integer
    Private SaveSelArcClientiBindingSourceSort As String
    Private ValutaCliente As String
    Private SelAnnoArticoli As Integer
    Private ArrGruppiArticoli As ArrayList
    Private ArrColoriArticoli As ArrayList
    Private SaveSelArcArticoliBindingSourceSort As String
    Private TipoStampa As String
    ''' <summary>
    ''' This field is declared without WithEvents, so Handles clauses cannot attach to this
    ''' BindingSource's events.
    ''' </summary>
    Private PrintDocBindingSource As BindingSource
    Private FormatTotali As String
    ''' <summary>
    ''' Font, StringFormat and Pen all implement IDisposable.
    ''' </summary>
    Private FontStd As Font
    Private FontBold As Font
    Private FontIntestaz As Font
    Private FormatCenter As StringFormat
    Private FormatRight As StringFormat
    Private CurrRow As Integer
    Private CurrPage As Integer
    Private GrLineWidth As Single
    Private LineH As Single
    Private IntestazH As Single
    Private PenStd As Pen
    Private Pagina As String
    Private DescTestata As String
    ''' <summary>
    ''' Until they are allocated, these arrays are Nothing, and indexing them before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private LinePos As Single()
    Private HeaderDesc As String()
    Private FldPropName As String()
    Private FldIndex As Integer()
    Private SaveModID As String
    Private SaveDocumento As String
    Private SaveRagioneSoc As String
    Private SaveDataDoc As Date
    Private SaveNumDoc As Integer
    Private SaveCliID As Integer
End Class
