' Declares the fields of a Windows Forms window: its controls, an SQL connection, SQL data
' adapters and commands, a dataset, data views, and the private constants and variables that hold
' settings and working state. Only declarations appear here, with no methods, so nothing is
' created, wired or run by this code. Each WithEvents field can have its events handled through
' Handles clauses for as long as that field holds the object. The imports bring in SqlClient for
' database access and ExcelDataReader, a library that reads spreadsheet files.
Imports System.Data.SqlClient
Imports ControlsDorribex
Imports TabArticoli
Imports Impostazioni
Imports TabListePrezzi
Imports System.ComponentModel
Imports ExcelDataReader

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

#Region " Designer "

    ''' <summary>
    ''' Holds non-visual components such as ToolTip1 in the usual designer pattern, so they can be
    ''' disposed along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents butSelectOK As System.Windows.Forms.Button
    ''' <summary>
    ''' WithEvents on the connection allows handlers for its events, such as StateChange, to be
    ''' attached through Handles clauses.
    ''' </summary>
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents daModelli As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daArtDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DsImport1 As IxriLin.dsImport
    Friend WithEvents daMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daArtMagaz As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daPrezzi As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' The legacy DataGrid control takes its column layout from DataGridTableStyle objects such as
    ''' the three declared below.
    ''' </summary>
    Friend WithEvents DataGridMod As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridArt As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridPrezzi As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so it must be converted before it is compared with or
    ''' stored in the Integer fields.
    ''' </summary>
    Friend WithEvents NumericUpDownDa As System.Windows.Forms.NumericUpDown
    Friend WithEvents labMisda As System.Windows.Forms.Label
    Friend WithEvents labMisA As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownA As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The dialog's FileName is empty until the user confirms a choice, so check the dialog result
    ''' before reading FileName.
    ''' </summary>
    Friend WithEvents OpenFileSource As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A table style takes effect on a grid only when its MappingName matches the name of the list
    ''' the grid is bound to. Otherwise the grid falls back to its default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn16 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn21 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn22 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn23 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn24 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents daArtImage As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daListePrezzi As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' A DataView exposes its table's rows through its own RowFilter and Sort, so a grid bound to a
    ''' view shows only the rows that pass them.
    ''' </summary>
    Friend WithEvents DataViewMod As System.Data.DataView
    Friend WithEvents DataViewArtDetail As System.Data.DataView
    Friend WithEvents DataViewPrezzi As System.Data.DataView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabArtTipi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents CheckOverwriteProprieta As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents SqlDeleteCommand30 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand30 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand30 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelAltriImpImmagini As System.Windows.Forms.Panel
    Friend WithEvents labImmaginiColID As System.Windows.Forms.Label
    Friend WithEvents ComboImmaginiColID As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Binding through a BindingSource lets its Filter, Sort and Position be changed without
    ''' rebinding the controls.
    ''' </summary>
    Friend WithEvents ImportColoriBindingSource As BindingSource
    Friend WithEvents CheckAltriImpImmagini As CheckBox
    Friend WithEvents LinkShowImportPath As LinkLabel
    Friend WithEvents MenuAttribuzioni As MenuItem
    Friend WithEvents MenuAnteprimaImport As MenuItem
    Friend WithEvents ToolBarButton15 As ToolBarButton
    Friend WithEvents FornitoriBindingSource As BindingSource
    Friend WithEvents ToolBarButton16 As ToolBarButton
    Friend WithEvents PanelXmlOptions As Panel
    Friend WithEvents CheckConvertiSizeID As CheckBox
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
    Friend WithEvents SqlUpdateCommand5 As System.Data.SqlClient.SqlCommand
#End Region 

#Region " Variables "

    ''' <summary>
    ''' This is a single-character separator string; any value that contains a pipe would split at
    ''' that point if the string is used to split text.
    ''' </summary>
    Private Const SEP = "|" 
    ''' <summary>
    ''' Class-level Dim fields are Private in Visual Basic. Until they are assigned, Strings and
    ''' object references are Nothing, Booleans are False and numbers are zero.
    ''' </summary>
    Dim LocCulture As String
    Dim VarCulture As String
    Dim DittaKey As String
    Dim NoBild As String
    ''' <summary>
    ''' The Boolean, Integer and String fields that follow are shared by every method of the form,
    ''' so a value left from one run stays in place unless it is reset.
    ''' </summary>
    Dim ImportRLines As Integer
    Dim ImportErr As Boolean
    Dim IsLoading As Boolean
    Dim ExcelFileName As String
    ''' <summary>
    ''' The integer constants in this block are fixed at compile time, and changing one changes
    ''' every place that uses it.
    ''' </summary>
    Private Const FORNITOSTDLAV As Integer = 0
    Dim DefImportPath As String
    Dim DefImportGruppo As String
    Dim IxsatraPrezziLingua As String
    Dim ImportDesc As String
    Dim ListinoAcquisto As String
    Dim ListinoVendita As String
    Dim ListinoPubblico As String
    ''' <summary>
    ''' Single is a binary floating-point type, so a decimal value such as 1.1 is held only
    ''' approximately.
    ''' </summary>
    Dim ImportVersion As Single
    Dim IsImportProprio As Boolean
    ''' <summary>
    ''' Each ArrayList stores its items as Object, so every read needs a cast. These fields are
    ''' Nothing until they are assigned, and calling Add on one before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim ArrImportListe As ArrayList
    Dim ArrColori As ArrayList
    Dim ArrColoriLingue As ArrayList
    Dim ArrGruppi As ArrayList
    Dim ArrGruppiLingue As ArrayList
    ''' <summary>
    ''' The Hashtable is untyped in both keys and values. Reading a missing key returns Nothing
    ''' rather than throwing an error.
    ''' </summary>
    Dim hashMisID As Hashtable
    ''' <summary>
    ''' These four constants name grid or table column positions by number, so inserting or
    ''' reordering a column means updating the matching constant.
    ''' </summary>
    Private Const DBCOLORISELEZCOL As Integer = 3
    Private Const GRUPPISELEZCOLUMN As Integer = 2
    Private Const DGCOLIDCOL As Integer = 2
    Private Const DGGRUPPOIDCOL As Integer = 1
    ''' <summary>
    ''' MAXERRMSG is fixed at 40.
    ''' </summary>
    Private Const MAXERRMSG As Integer = 40
    ''' <summary>
    ''' These width fields start at zero until they are assigned, and a column given zero width is
    ''' not visible.
    ''' </summary>
    Dim DataGridBoolCol1W As Integer
    Dim DataGridTextCol2W As Integer
    Dim DataGridBoolCol2W As Integer
    Dim DataGridTextCol25W As Integer
    Dim DataGridComboCol2W As Integer
    ''' <summary>
    ''' This version field is a Single, like ImportVersion, and starts at zero.
    ''' </summary>
    Dim DataExportVersion As Single


#End Region

End Class
