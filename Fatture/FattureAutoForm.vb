' Declares the fields of a Windows Forms form whose class is marked for designer management. There
' are three tab pages, several DataGridViews with their columns, BindingSources, typed table
' adapters for the dsFatture dataset, raw SqlClient adapters and commands, settings controls,
' context menus and labels. Private constants and working fields (lists, binding managers, flags,
' strings and a counter) carry state between the form's event handlers. Because the controls are
' declared WithEvents, any method with a Handles clause naming one of them is wired to that
' control's events automatically. Every reference field starts as Nothing until it is assigned.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FattureAutoForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to this field moves any Handles-based handlers
    ''' to the new instance. Setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabFattureAuto As System.Windows.Forms.TabPage
    Friend WithEvents TabPianoFatture As System.Windows.Forms.TabPage
    Friend WithEvents TabImpostAutoFatt As System.Windows.Forms.TabPage
    Friend WithEvents DataGridVPianoFatt As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The SqlClient adapters and commands declared below need a SqlConnection to run against. This
    ''' field is typed to hold one.
    ''' </summary>
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents PianoFatturazioneBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' This is a typed adapter generated alongside dsFatture. Its Fill and Update methods move rows
    ''' between the database and the matching dsFatture table.
    ''' </summary>
    Friend WithEvents PianoFatturazioneTableAdapter As Fatture.dsFattureTableAdapters.PianoFatturazioneTableAdapter
    Friend WithEvents ClientiBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' This instance of the typed dataset dsFatture is the in-memory store that the typed adapters
    ''' and BindingSources can share.
    ''' </summary>
    Friend WithEvents DsFatture1 As Fatture.dsFatture
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' An untyped SqlDataAdapter does nothing until its SelectCommand is set, for example to one of
    ''' the SqlCommand fields declared here, and Fill is called.
    ''' </summary>
    Friend WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DataGridVPianoDetail As System.Windows.Forms.DataGridView
    Friend WithEvents PianoFattDetailBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PianoFattDetailTableAdapter As Fatture.dsFattureTableAdapters.PianoFattDetailTableAdapter
    ''' <summary>
    ''' An ImageList holds images by index or key, so buttons and image columns can use them without
    ''' loading files themselves.
    ''' </summary>
    Friend WithEvents ImageButtons As System.Windows.Forms.ImageList
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents GroupImpost As System.Windows.Forms.GroupBox
    Friend WithEvents butSetDefaultImpost As System.Windows.Forms.Button
    Friend WithEvents NumericAutoFattGiornoNotifica As System.Windows.Forms.NumericUpDown
    Friend WithEvents txbAutoFattScadenze As System.Windows.Forms.TextBox
    Friend WithEvents CheckAutoFattEsecuzioneAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butSalvaImpost As System.Windows.Forms.Button
    Friend WithEvents daSelArt As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents labDataGridPianoDetail As System.Windows.Forms.Label
    Friend WithEvents LabPianoFatturazione As System.Windows.Forms.Label
    Friend WithEvents butSalvaPiano As System.Windows.Forms.Button
    Friend WithEvents labDataGridPiano As System.Windows.Forms.Label
    Friend WithEvents ContextPianoDetail As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RechnungszeileLöschenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextPiano As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FakturierungsplanLöschenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridVFattureAuto As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabListFattAutoCaption As System.Windows.Forms.Label
    Friend WithEvents ClientiBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents GroupSelectFattureAuto As System.Windows.Forms.GroupBox
    Friend WithEvents ComboScadenze As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboClienti As System.Windows.Forms.ComboBox
    Friend WithEvents ClientiBindingSource2 As System.Windows.Forms.BindingSource
    Friend WithEvents butCreaNuoveFattureAuto As System.Windows.Forms.Button
    Friend WithEvents txbAutoFattCaricaPeriodo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FattureAutoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FattureAutoTableAdapter As Fatture.dsFattureTableAdapters.FattureAutoTableAdapter
    Friend WithEvents butSalvaFattureAuto As System.Windows.Forms.Button
    Friend WithEvents butFattureDirectTest As System.Windows.Forms.Button
    Friend WithEvents ListBoxResult As System.Windows.Forms.ListBox
    Friend WithEvents butCopiaClipboard As System.Windows.Forms.Button
    Friend WithEvents butFattureDirectExecute As System.Windows.Forms.Button
    Friend WithEvents butUndoCreaNuoveFatt As System.Windows.Forms.Button
    Friend WithEvents txbRidCaricaPeriodo As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupImpostPiano As System.Windows.Forms.GroupBox
    Friend WithEvents GroupImpostAutoFatt As System.Windows.Forms.GroupBox
    Friend WithEvents DataEsecuzioneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FatturaNumeroDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewComboBoxColumn shows, for each cell value, the DisplayMember text of the item
    ''' whose ValueMember matches. If a value has no match, the grid raises a DataError.
    ''' </summary>
    Friend WithEvents CliIDDataGridVComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ContrattoIDDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The cells of a check box column hold Boolean values. A DBNull value from the bound row
    ''' appears unchecked.
    ''' </summary>
    Friend WithEvents SelezionatoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FatturaIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PartiCliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PeriodicitaDataGridVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContrattoIDDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantitaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrezzoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents labPianoFatturazioneDaSalvare As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents RadioKundeAlsVertrag As System.Windows.Forms.RadioButton
    Friend WithEvents RadioKundePlusVertrag As System.Windows.Forms.RadioButton
    Friend WithEvents ContentImage As System.Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' This column is declared as a text box column, so its cells are edited as free text and not
    ''' picked from a list.
    ''' </summary>
    Friend WithEvents PeriodicitaDataGridViewComboBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GiorniNotificaDataGridVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents isAttivoDataGridVCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents RidInfoDataGridViewComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents NumOrdineAcqDataGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataOrdineAcqDataGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodiceCUPDataGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodiceCIGDataGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A NumericUpDown exposes Value as a Decimal clamped between Minimum and Maximum. Converting
    ''' it to Integer needs an explicit conversion when Option Strict is on.
    ''' </summary>
    Friend WithEvents NumericAutoFattGiorniDopoScad As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here on the types are written unqualified, so they resolve only through an imported
    ''' System.Windows.Forms namespace.
    ''' </summary>
    Friend WithEvents VorwTageUebertragenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CliIDDataGridVComboBoxColumn As DataGridViewComboBoxColumn
    Friend WithEvents ContrattoIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DataInizioDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents IsRIDDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents DataUltimoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents NumericMaxAutoFatture As NumericUpDown
    Friend WithEvents PanelWorkInProgress As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents txbRicercaCliNum As TextBox
    Friend WithEvents butAnnRicerca As Button
    Friend WithEvents txbRicercaCliNome As TextBox
    Friend WithEvents GroupRicercaCliente As GroupBox
    Friend WithEvents Label21 As Label
    Friend WithEvents labRicercaCliente As Label

#Region "Declaration of Variables"

    ''' <summary>
    ''' A Const declared in a class with no access modifier is Private. Two of these constants both
    ''' equal 3, so code using them must not mix the collections they index.
    ''' </summary>
    Const CLICOLIDX = 1
    Const IMACOLIDX = 3
    Const ARTCODCOLIDX = 2
    Const ARTDESCCOLIDX = 3
    Const PREZZOCOLIDX = 5

    ''' <summary>
    ''' A Dim in a class body declares a Private field. These strings start as Nothing, not as empty
    ''' strings.
    ''' </summary>
    Dim PackageCountry As String
    Dim LocCulture As String
    Dim VarCulture As String
    ''' <summary>
    ''' This field holds a CultureInfo instance. It stays Nothing until something assigns it, so any
    ''' code that uses it must run after that assignment.
    ''' </summary>
    Dim ciEnUs As System.Globalization.CultureInfo
    ''' <summary>
    ''' This DataRow reference starts as Nothing. Reading its fields before it is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private CurrCliRow As DataRow
    ''' <summary>
    ''' A BindingManagerBase tracks the current position in a bound list. Its Position and Current
    ''' change as the user moves through the bound rows.
    ''' </summary>
    Dim bmTblMain As BindingManagerBase
    Dim bmTblDetail As BindingManagerBase
    ''' <summary>
    ''' Both flags start as False. Handlers can test them to skip work while the form is loading or
    ''' deleting rows.
    ''' </summary>
    Dim isLoading As Boolean
    Dim isDeleting As Boolean
    ''' <summary>
    ''' Every ArrayList holds Object items, so values read back must be cast to their real type.
    ''' Each of these lists is Nothing until created with New.
    ''' </summary>
    Dim arrRidSequenze As ArrayList
    Dim arrScadenze As ArrayList
    Dim arrNuoveScadenze As ArrayList
    Dim arrNuoveScadenzeKeys As ArrayList
    Dim ElrirenLogPath As String
    ''' <summary>
    ''' This list of log lines is Nothing until instantiated. Calling Add before New throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim FattAutoLog As List(Of String)
    Dim DGPianoCaptionText As String
    ''' <summary>
    ''' This Integer field starts at 0 until code sets it.
    ''' </summary>
    Dim DGPianoTotalCount As Integer

#End Region

End Class
