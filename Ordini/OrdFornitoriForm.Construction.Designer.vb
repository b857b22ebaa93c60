' The part of OrdFornitoriForm that came without its file: the constructor, Dispose and the fields of
' the controls and components that InitializeComponent (OrdFornitoriForm.designer.vb) creates.
Partial Class OrdFornitoriForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' The settings and the culture come first: CfgCulture reads them through Cfg, and the
        ' controls are built in that culture.
        Cfg = New Config.Config
        CfgCulture()
        ciEnUs = New System.Globalization.CultureInfo("en-US")
        InitializeComponent()
        MonoCompat.DataGridListReset.Attach(Me)
        MonoCompat.DataGridCellMove.Attach(Me)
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

    Private components As System.ComponentModel.IContainer
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageTools As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButSelOrdOk As System.Windows.Forms.Button
    Friend WithEvents ComboOperatore As System.Windows.Forms.ComboBox
    Friend WithEvents labPagamID As System.Windows.Forms.Label
    Friend WithEvents labOpeartore As System.Windows.Forms.Label
    Friend WithEvents labConsNote As System.Windows.Forms.Label
    Friend WithEvents labConsData As System.Windows.Forms.Label
    Friend WithEvents labFornitoreID As System.Windows.Forms.Label
    Friend WithEvents labDocData As System.Windows.Forms.Label
    Friend WithEvents labDocNum As System.Windows.Forms.Label
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents labData As System.Windows.Forms.Label
    Friend WithEvents labOrdCliDataDa As System.Windows.Forms.Label
    Friend WithEvents labOrdCliDataA As System.Windows.Forms.Label
    Friend WithEvents txbConsNote As System.Windows.Forms.TextBox
    Friend WithEvents txbConsData As System.Windows.Forms.TextBox
    Friend WithEvents txbFornitoreID As System.Windows.Forms.TextBox
    Friend WithEvents txbDocData As System.Windows.Forms.TextBox
    Friend WithEvents txbDocID As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabTipoMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daOrdiniForDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daSelOrdFornitori As System.Data.SqlClient.SqlDataAdapter

End Class
