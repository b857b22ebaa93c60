' The part of OrdFornitoriStampa that came without its file: the constructor, Dispose, the fields of
' the controls and components that InitializeComponent (OrdFornitoriStampa.Designer.vb) creates,
' and the fields of the form's state that the code uses without declaring them.
Imports System.Drawing.Printing

Partial Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Cfg = New Config.Config
        VarCulture = Cfg.VarCulture(Cfg.ReadCfg("culture"))
        PrintDoc = New PrintDocument
        DocsIdToPrint = New ArrayList
        BrushStd = New SolidBrush(Color.Black)
        ' Ten print columns (supplier model, supplier size, code, three descriptions, quantity,
        ' price, amount, note) and the texts of the header lines and the footer.
        ReDim ProdFieldWidth(9)
        ReDim HeadLine1Desc(3)
        ReDim HeadLine2Desc(2)
        InitializeComponent()
        MonoCompat.DataGridListReset.Attach(Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region " State "
    Private _OrdineForID As Integer
    Private bmTblMain As BindingManagerBase
    Private DefaultCheckFor As Boolean
    Private IsLoading As Boolean
    Private CliSort As String = ""
    Private RigheSort As String = ""
    Private OptionFilter As String = ""
    Private ForFilter As String = ""
    Private HorMove As Boolean
    Private HorMoveDown As Boolean
    Private PicturePath As String
    Private DittaKeyNbr As String
    Private OrdVisualPeriodo As Integer = 120
    Private IsPdfEmailActive As Boolean
    Private PdfRootDirectory As String
    Private VendPrtCodiceArt As Integer
    Private CurrHeaderPage As Integer
    Private PrintErrMsg As String
    Private NbrPrintErrMsg As Short
    Private MaxPrintErrMsg As Short
    Private SfondoBianco As Boolean
    Private FootDesc(2) As String
    Private Pagina As String
    Private ProdFieldDesc(9) As String
    Private FormatRight As StringFormat
#End Region

#Region " Controls "
    Private components As System.ComponentModel.IContainer
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents daOrdiniFor As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daOrdiniForDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daTabTipoMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DataViewOrdiniFor As System.Data.DataView
    Friend WithEvents DataGridOrdiniFor As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridOrdiniForDetail As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn16 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents labDataA As System.Windows.Forms.Label
    Friend WithEvents labNbrOfCopies As System.Windows.Forms.Label
    Friend WithEvents NumericNbrOfCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupPrtOptions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupSetupPage As System.Windows.Forms.GroupBox
    Friend WithEvents GroupSortRighe As System.Windows.Forms.GroupBox
    Friend WithEvents GroupCodiciArt As System.Windows.Forms.GroupBox
    Friend WithEvents butStampa As System.Windows.Forms.Button
    Friend WithEvents butPreview As System.Windows.Forms.Button
    Friend WithEvents butFontSetup As System.Windows.Forms.Button
    Friend WithEvents butPageSetup As System.Windows.Forms.Button
    Friend WithEvents CheckFornitore As System.Windows.Forms.CheckBox
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDaInviare As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCodiceProp As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCodiceFor As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCodiceAll As System.Windows.Forms.RadioButton
#End Region

End Class
