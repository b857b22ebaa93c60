' Declares the controls of a Windows Forms window as Friend WithEvents fields, along with a SQL
' Server connection. Because the fields are WithEvents, any handler declared with a Handles clause
' naming one of them is attached when a control is assigned to that field, and detached if the
' field is later reassigned. Friend access lets other code in the same assembly reach each control
' directly.
Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents GroupBolla As System.Windows.Forms.GroupBox
    Friend WithEvents ComboPagamID As System.Windows.Forms.ComboBox
    Friend WithEvents ComboCausaleTrasp As System.Windows.Forms.ComboBox
    Friend WithEvents labCausaleTrasp As System.Windows.Forms.Label
    Friend WithEvents ComboAgente As System.Windows.Forms.ComboBox
    Friend WithEvents labAgente As System.Windows.Forms.Label
    Friend WithEvents labPagamID As System.Windows.Forms.Label
    Friend WithEvents ComboOperatore As System.Windows.Forms.ComboBox
    Friend WithEvents labOpeartore As System.Windows.Forms.Label
    Friend WithEvents txbConsNote As System.Windows.Forms.TextBox
    Friend WithEvents labConsNote As System.Windows.Forms.Label
    ''' <summary>
    ''' Both date fields are plain TextBoxes, so the control type imposes no date format and any
    ''' parsing falls to the code that reads them.
    ''' </summary>
    Friend WithEvents txbConsData As System.Windows.Forms.TextBox
    Friend WithEvents labConsData As System.Windows.Forms.Label
    Friend WithEvents txbClienteID As System.Windows.Forms.TextBox
    Friend WithEvents labClienteID As System.Windows.Forms.Label
    Friend WithEvents txbDocData As System.Windows.Forms.TextBox
    Friend WithEvents labDocData As System.Windows.Forms.Label
    Friend WithEvents txbDocID As System.Windows.Forms.TextBox
    Friend WithEvents labDocNum As System.Windows.Forms.Label
    Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
    Friend WithEvents CheckCliente As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Windows Forms RadioButtons that share a parent container clear each other automatically, so
    ''' at most one of these three stays checked within that container.
    ''' </summary>
    Friend WithEvents RadioEvaso As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDaEvadere As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The legacy DataGrid control shows whatever is bound through its DataSource and DataMember.
    ''' </summary>
    Friend WithEvents DataGridBolle As System.Windows.Forms.DataGrid
    Friend WithEvents GroupSpedizione As System.Windows.Forms.GroupBox
    Friend WithEvents labSpedCap As System.Windows.Forms.Label
    Friend WithEvents txbSpedProv As System.Windows.Forms.TextBox
    Friend WithEvents labSpedProv As System.Windows.Forms.Label
    Friend WithEvents txbSpedCap As System.Windows.Forms.TextBox
    Friend WithEvents txbSpedLoc As System.Windows.Forms.TextBox
    Friend WithEvents labSpedLoc As System.Windows.Forms.Label
    Friend WithEvents txbSpedInd As System.Windows.Forms.TextBox
    Friend WithEvents labSpedInd As System.Windows.Forms.Label
    Friend WithEvents txbSpedNome As System.Windows.Forms.TextBox
    Friend WithEvents labSpedNome As System.Windows.Forms.Label
    Friend WithEvents ComboPorto As System.Windows.Forms.ComboBox
    Friend WithEvents labPorto As System.Windows.Forms.Label
    ''' <summary>
    ''' txbPeso and txbColli are ordinary TextBoxes, so nothing at the control level restricts their
    ''' input to numbers.
    ''' </summary>
    Friend WithEvents txbPeso As System.Windows.Forms.TextBox
    Friend WithEvents labPeso As System.Windows.Forms.Label
    Friend WithEvents txbColli As System.Windows.Forms.TextBox
    Friend WithEvents labColli As System.Windows.Forms.Label
    Friend WithEvents ComboVettore As System.Windows.Forms.ComboBox
    Friend WithEvents labVettore As System.Windows.Forms.Label
    Friend WithEvents GroupSelArt As System.Windows.Forms.GroupBox
    Friend WithEvents ComboProdCat As System.Windows.Forms.ComboBox
    Friend WithEvents butLVImageLarge As System.Windows.Forms.Button
    Friend WithEvents butLVDetail As System.Windows.Forms.Button
    Friend WithEvents ListViewArt As System.Windows.Forms.ListView
    Friend WithEvents pibFoto As System.Windows.Forms.PictureBox
    Friend WithEvents butSelArtOK As System.Windows.Forms.Button
    Friend WithEvents ComboColore As System.Windows.Forms.ComboBox
    Friend WithEvents ComboMisura As System.Windows.Forms.ComboBox
    Friend WithEvents ComboGruppo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A ListView shows these ColumnHeader captions only while its View property is set to Details.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BelvevikNumPad1 As ControlsDorribex.BelvevikNumPad
    Friend WithEvents DataGridBolleDetail As ControlsDorribex.BelvevikDataGrid
    Friend WithEvents labTotaleBolla As System.Windows.Forms.Label
    ''' <summary>
    ''' The legacy MainMenu appears on the window only once it is assigned to the Form's Menu
    ''' property.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A SqlConnection stays closed until Open is called, so commands that use it need it opened
    ''' first. Declaring it WithEvents lets Handles clauses subscribe to its StateChange and
    ''' InfoMessage events.
    ''' </summary>
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection

#End Region

End Class
