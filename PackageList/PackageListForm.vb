' Holds the state of a Windows Forms window: culture settings, counters and GDI+ drawing resources
' for paged output, column layout arrays, mode flags, and designer-declared controls. Those
' controls link a SQL Server connection and typed table adapters over a typed dataset to grids,
' date pickers, combo boxes, a list box and toolbar buttons through binding sources. Class-level
' Dim fields are private to the form and start at their default values, so counters are zero,
' flags are False and object references are Nothing until code assigns them. Controls are declared
' WithEvents, so any handler marked with a Handles clause stays attached when the field is
' reassigned.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PackageListForm
    Inherits System.Windows.Forms.Form

    Dim LocCulture As String
    Dim VarCulture As String

    ''' <summary>
    ''' Remains Nothing until assigned; a CultureInfo passed to formatting or parsing calls fixes
    ''' number and date formats regardless of the machine's current culture.
    ''' </summary>
    Dim ciEnUs As System.Globalization.CultureInfo

    ''' <summary>
    ''' An ArrayList stores items as Object, so each read needs a cast back to the element type.
    ''' </summary>
    Dim ArrDataLista As ArrayList

    ''' <summary>
    ''' Both counters begin at zero, and as form-level fields they keep their values between calls,
    ''' so values carry over from one run to the next unless they are reset.
    ''' </summary>
    Dim CurrRow As Integer
    Dim CurrPage As Integer

    ''' <summary>
    ''' Single matches the floating-point coordinates and sizes that GDI+ drawing calls take.
    ''' </summary>
    Dim GrLineWidth As Single

    Dim LogoMaxH As Single
    Dim LineH As Single
    Dim IntestazH As Single
    ''' <summary>
    ''' Font, StringFormat and Pen wrap unmanaged GDI+ resources and implement IDisposable.
    ''' </summary>
    Dim FontStd As Font
    Dim FontBold As Font
    Dim FontIntestaz As Font
    Dim FormatCenter As StringFormat
    Dim FormatRight As StringFormat
    Dim PenStd As Pen

    Dim PicturePath As String

    Dim DittaKeyNbr As String
    Dim DittaKey As String
    Dim Pagina As String
    Dim PosNbr As Integer

    ''' <summary>
    ''' Declared without bounds, these arrays are Nothing until a ReDim or an assignment gives them
    ''' elements, so indexing them before then throws.
    ''' </summary>
    Dim ColStampaWidth() As Single
    Dim ColStampaHeader() As String
    Dim ColStampaMapping() As String

    Dim PacchiListaHeader() As String

    ''' <summary>
    ''' With one As clause covering both names in a single Dim, both variables are typed Boolean and
    ''' start False.
    ''' </summary>
    Dim IsDefDocBolle, IsDefDocFatture As Boolean

    Dim IsLoading As Boolean

    Dim BuildFromSelectedItems As Boolean

    ''' <summary>
    ''' A Hashtable holds Object keys and values, and string keys match case-sensitively by default.
    ''' </summary>
    Dim HashNazioni As Hashtable

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents next to the typed table adapters and dataset, so its StateChange and
    ''' InfoMessage events can be handled with Handles clauses.
    ''' </summary>
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents FattureTableAdapter1 As PackageList.dsPackageListTableAdapters.FattureTableAdapter
    Friend WithEvents DataGridVFatture As System.Windows.Forms.DataGridView
    Friend WithEvents FattureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GroupSelData As System.Windows.Forms.GroupBox
    Friend WithEvents butSelDataOk As System.Windows.Forms.Button
    Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents labData As System.Windows.Forms.Label
    Friend WithEvents ContextMenuFatture As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PackageListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabVettoriTableAdapter1 As PackageList.dsPackageListTableAdapters.TabVettoriTableAdapter
    Friend WithEvents TabVettoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsPackageList1 As PackageList.dsPackageList
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabSeleziona As System.Windows.Forms.TabPage
    Friend WithEvents labSelezionaCaption As System.Windows.Forms.Label
    Friend WithEvents TabPackageList As System.Windows.Forms.TabPage
    Friend WithEvents labPackListCaption As System.Windows.Forms.Label
    Friend WithEvents GroupSelezPackList As System.Windows.Forms.GroupBox
    Friend WithEvents ComboVettorePackList As System.Windows.Forms.ComboBox
    Friend WithEvents labVettorePackList As System.Windows.Forms.Label
    Friend WithEvents ComboDataPackList As System.Windows.Forms.ComboBox
    Friend WithEvents labDataPackList As System.Windows.Forms.Label
    Friend WithEvents TabVettoriBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents DataGridVPackList As System.Windows.Forms.DataGridView
    Friend WithEvents ClientiTableAdapter1 As PackageList.dsPackageListTableAdapters.ClientiTableAdapter
    Friend WithEvents ClientiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents butPackageList As System.Windows.Forms.Button
    Friend WithEvents ToolStripButSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButCancella As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButCancelEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButStampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents BolleBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FattureBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents RadioBolle As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFatture As System.Windows.Forms.RadioButton
    Friend WithEvents PacchiListaTableAdapter1 As PackageList.dsPackageListTableAdapters.PacchiListaTableAdapter
    Friend WithEvents PacchiListaBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents PacchiListaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ComboVettoreDoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butPackListEnableAdding As System.Windows.Forms.Button
    Friend WithEvents ListBoxPackList As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butSetDataRitiro As System.Windows.Forms.Button
    Friend WithEvents DateTimeDataRitiro As System.Windows.Forms.DateTimePicker
    Friend WithEvents butCancellaDataRitiro As System.Windows.Forms.Button
    Friend WithEvents DataGridVBolle As System.Windows.Forms.DataGridView
    Friend WithEvents BolleBindingSource1 As System.Windows.Forms.BindingSource

End Class
