' The Windows Forms designer part of OrdiniWebForm, which came without one: the constructor, Dispose
' and InitializeComponent for the controls and components that OrdiniWebForm.vb and .WebOrderList.vb declare
' (SQL in OrdiniWebForm.resx). Web customers and customers with web orders on the left, the orders of
' the customer picked in the middle, the lines of the orders ticked on the right (sub-item 8 of a line
' is its OrdiniWeb ID), the transfer buttons below them.
Imports System.Data.SqlClient

Partial Class OrdiniWebForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' The culture is set before the controls are built (NoBild takes its suffix from it).
        CfgCulture()
        InitializeComponent()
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
    Friend WithEvents butSelDetail As System.Windows.Forms.Button
    Friend WithEvents butSelLarge As System.Windows.Forms.Button
    Friend WithEvents labShopConn As System.Windows.Forms.Label
    Friend WithEvents labClientiWeb As System.Windows.Forms.Label
    Friend WithEvents labClienti As System.Windows.Forms.Label
    Friend WithEvents labSingoliOrdini As System.Windows.Forms.Label
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn

    Private Shared Sub Place(ByVal parent As Control, ByVal c As Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer,
                             ByVal w As Integer, ByVal h As Integer, Optional ByVal text As String = Nothing)
        c.Name = name
        c.Location = New Point(x, y)
        c.Size = New Size(w, h)
        If text IsNot Nothing Then c.Text = text
        parent.Controls.Add(c)
    End Sub

    Private Shared Function Col(ByVal mapping As String, ByVal header As String, ByVal width As Integer) As DataGridTextBoxColumn
        Return New DataGridTextBoxColumn() With {.MappingName = mapping, .HeaderText = header, .Width = width, .NullText = ""}
    End Function

    ''' <summary>The parameters @Col of an UPDATE, one per written column, and @Original_ID.</summary>
    Private Shared Function UpdatePars(ByVal ParamArray colTypes() As Object) As SqlParameter()
        Dim res As New List(Of SqlParameter)
        For i As Integer = 0 To colTypes.Length - 1 Step 2
            res.Add(New SqlParameter("@" & CStr(colTypes(i)), CType(colTypes(i + 1), SqlDbType), 0, CStr(colTypes(i))))
        Next
        res.Add(New SqlParameter("@Original_ID", SqlDbType.Int, 0, "ID") With {.SourceVersion = DataRowVersion.Original})
        Return res.ToArray()
    End Function

    ''' <summary>Name and SQL type of each column of a table but ID, as UpdatePars takes them.</summary>
    Private Shared Function ColumnPars(ByVal t As DataTable) As Object()
        Dim res As New List(Of Object)
        For Each c As DataColumn In t.Columns
            If c.ColumnName = "ID" Then Continue For
            Dim type As SqlDbType = SqlDbType.NVarChar
            If c.DataType Is GetType(Decimal) Then type = SqlDbType.Decimal
            If c.DataType Is GetType(Byte) Then type = SqlDbType.TinyInt
            If c.DataType Is GetType(Integer) Then type = SqlDbType.Int
            If c.DataType Is GetType(Boolean) Then type = SqlDbType.Bit
            If c.DataType Is GetType(Date) Then type = SqlDbType.DateTime
            res.Add(c.ColumnName) : res.Add(type)
        Next
        Return res.ToArray()
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdiniWebForm))

        '--- data ------------------------------------------------------------------------------------
        Me.SqlConn = New SqlConnection("Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True")
        Me.DsOrdini1 = New Ordini.dsOrdini()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.SqlSelectCommand1 = New SqlCommand(resources.GetString("SqlSelectCommand1.CommandText"), SqlConn)
        Me.SqlSelectCommand1.Parameters.Add("@Trasferito", SqlDbType.Bit)
        Me.SqlUpdateCommand1 = New SqlCommand(resources.GetString("SqlUpdateCommand1.CommandText"), SqlConn) With {.UpdatedRowSource = UpdateRowSource.None}
        Me.SqlUpdateCommand1.Parameters.AddRange(UpdatePars("Data", SqlDbType.DateTime, "Numero", SqlDbType.Int, "CliID", SqlDbType.Int,
            "CliWebID", SqlDbType.Int, "ModID", SqlDbType.NVarChar, "MisID", SqlDbType.NVarChar, "ColID", SqlDbType.NVarChar, "Gruppo", SqlDbType.NVarChar,
            "Qord", SqlDbType.Real, "Prezzo", SqlDbType.Money, "Sconto", SqlDbType.SmallMoney, "TabID", SqlDbType.NVarChar,
            "PagamentoID", SqlDbType.NVarChar, "AgenteID", SqlDbType.NVarChar, "VettoreID", SqlDbType.NVarChar, "DataConsegna", SqlDbType.DateTime,
            "OrdinatoDa", SqlDbType.NVarChar, "Trasferito", SqlDbType.Bit, "PoolCliID", SqlDbType.Int, "NoteRiga", SqlDbType.NVarChar,
            "NoteOrdine", SqlDbType.NVarChar, "Importo", SqlDbType.Money))
        Me.SqlDeleteCommand1 = New SqlCommand(resources.GetString("SqlDeleteCommand1.CommandText"), SqlConn) With {.UpdatedRowSource = UpdateRowSource.None}
        Me.SqlDeleteCommand1.Parameters.Add(New SqlParameter("@Original_ID", SqlDbType.Int, 0, "ID") With {.SourceVersion = DataRowVersion.Original})
        Me.daOrdiniWeb = New SqlDataAdapter(SqlSelectCommand1) With {.UpdateCommand = SqlUpdateCommand1, .DeleteCommand = SqlDeleteCommand1}

        Me.SqlSelectCommand6 = New SqlCommand(resources.GetString("SqlSelectCommand6.CommandText"), SqlConn)
        Me.SqlSelectCommand6.Parameters.Add("@Trasferito", SqlDbType.Bit)
        Me.daSelOrdiniWeb = New SqlDataAdapter(SqlSelectCommand6)

        Me.SqlSelectCommand2 = New SqlCommand(resources.GetString("SqlSelectCommand2.CommandText"), SqlConn)
        Me.SqlSelectCommand2.Parameters.Add("@ID", SqlDbType.Int)
        Me.SqlUpdateCommand2 = New SqlCommand(resources.GetString("SqlUpdateCommand2.CommandText"), SqlConn) With {.UpdatedRowSource = UpdateRowSource.None}
        Me.SqlUpdateCommand2.Parameters.AddRange(UpdatePars(ColumnPars(DsOrdini1.ClientiWeb)))
        Me.SqlDeleteCommand2 = New SqlCommand(resources.GetString("SqlDeleteCommand2.CommandText"), SqlConn) With {.UpdatedRowSource = UpdateRowSource.None}
        Me.SqlDeleteCommand2.Parameters.Add(New SqlParameter("@Original_ID", SqlDbType.Int, 0, "ID") With {.SourceVersion = DataRowVersion.Original})
        Me.daClientiWeb = New SqlDataAdapter(SqlSelectCommand2) With {.UpdateCommand = SqlUpdateCommand2, .DeleteCommand = SqlDeleteCommand2}

        Me.SqlSelectCommand3 = New SqlCommand(resources.GetString("SqlSelectCommand3.CommandText"), SqlConn)
        Me.SqlSelectCommand3.Parameters.Add("@ID", SqlDbType.Int)
        Me.SqlUpdateCommand3 = New SqlCommand(resources.GetString("SqlUpdateCommand3.CommandText"), SqlConn) With {.UpdatedRowSource = UpdateRowSource.None}
        Me.SqlUpdateCommand3.Parameters.AddRange(UpdatePars(ColumnPars(DsOrdini1.Clienti)))
        Me.daClienti = New SqlDataAdapter(SqlSelectCommand3) With {.UpdateCommand = SqlUpdateCommand3}

        Me.SqlSelectCommand4 = New SqlCommand(resources.GetString("SqlSelectCommand4.CommandText"), SqlConn)
        Me.daListePrezzi = New SqlDataAdapter(SqlSelectCommand4)
        Me.daOrdiniWeb.TableMappings.Add("Table", "OrdiniWeb")
        Me.daSelOrdiniWeb.TableMappings.Add("Table", "SelOrdiniWeb")
        Me.daClientiWeb.TableMappings.Add("Table", "ClientiWeb")
        Me.daClienti.TableMappings.Add("Table", "Clienti")

        '--- components ------------------------------------------------------------------------------
        Me.ImageTools = New ImageList(Me.components)
        Me.ImageSmall = New ImageList(Me.components) With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth24Bit}
        Me.ImageLarge = New ImageList(Me.components) With {.ImageSize = New Size(96, 96), .ColorDepth = ColorDepth.Depth24Bit}
        Me.MainMenu1 = New MainMenu(Me.components)
        Me.MenuOrdiniNuovi = New MenuItem("&neue Webbestellungen abladen")
        Me.MenuOrdiniAperti = New MenuItem("&offene Webbestellungen")
        Me.MenuOrdiniChiusi = New MenuItem("ü&bertragene Webbestellungen")
        Me.MainMenu1.MenuItems.AddRange(New MenuItem() {MenuOrdiniNuovi, MenuOrdiniAperti, MenuOrdiniChiusi})
        ' Button 0 has no action, button 1 ends the work on the listed orders.
        Me.ToolBar1 = New ToolBar() With {.Name = "ToolBar1", .Appearance = ToolBarAppearance.Flat, .TextAlign = ToolBarTextAlign.Right,
            .ShowToolTips = True, .ImageList = ImageTools}
        Me.ToolBarButton1 = New ToolBarButton() With {.Style = ToolBarButtonStyle.Separator}
        Me.ToolBarButton2 = New ToolBarButton("Ende") With {.ToolTipText = "Liste schließen"}
        Me.ToolBar1.Buttons.AddRange(New ToolBarButton() {ToolBarButton1, ToolBarButton2})

        Me.SuspendLayout()

        '--- customers: web customers above, customers below --------------------------------------------
        Me.labShop = New Label() With {.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)}
        Place(Me, labShop, "labShop", 4, 32, 380, 20, "Webbestellungen")
        Me.labClientiWeb = New Label()
        Place(Me, labClientiWeb, "labClientiWeb", 4, 56, 380, 16, "neue Kunden aus dem Webshop")
        Me.DataGridClientiWeb = New DataGrid() With {.CaptionVisible = False, .ReadOnly = True}
        CType(Me.DataGridClientiWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Place(Me, DataGridClientiWeb, "DataGridClientiWeb", 4, 74, 380, 230)
        Me.DataGridTableStyle1 = New DataGridTableStyle() With {.MappingName = "ClientiWeb", .ReadOnly = True}
        Me.DataGridTextBoxColumn1 = Col("ID", "Nr.", 50)
        Me.DataGridTextBoxColumn2 = Col("RagioneSoc", "Firma", 140)
        Me.DataGridTextBoxColumn3 = Col("Cognome", "Nachname", 80)
        Me.DataGridTextBoxColumn4 = Col("Nome", "Vorname", 80)
        Me.DataGridTextBoxColumn14 = Col("Localita", "Ort", 100)
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New DataGridColumnStyle() {DataGridTextBoxColumn1, DataGridTextBoxColumn2,
            DataGridTextBoxColumn3, DataGridTextBoxColumn4, DataGridTextBoxColumn14})
        Me.DataGridClientiWeb.TableStyles.Add(DataGridTableStyle1)
        Me.labClienti = New Label()
        Place(Me, labClienti, "labClienti", 4, 310, 380, 16, "Kunden mit Webbestellungen")
        Me.DataGridClienti = New DataGrid() With {.CaptionVisible = False, .ReadOnly = True}
        CType(Me.DataGridClienti, System.ComponentModel.ISupportInitialize).BeginInit()
        Place(Me, DataGridClienti, "DataGridClienti", 4, 328, 380, 230)
        Me.DataGridTableStyle2 = New DataGridTableStyle() With {.MappingName = "Clienti", .ReadOnly = True}
        Me.DataGridTextBoxColumn5 = Col("ID", "Nr.", 50)
        Me.DataGridTextBoxColumn6 = Col("RagioneSoc", "Firma", 160)
        Me.DataGridTextBoxColumn7 = Col("Localita", "Ort", 100)
        Me.DataGridTextBoxColumn8 = Col("Listino", "Preisliste", 60)
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New DataGridColumnStyle() {DataGridTextBoxColumn5, DataGridTextBoxColumn6,
            DataGridTextBoxColumn7, DataGridTextBoxColumn8})
        Me.DataGridClienti.TableStyles.Add(DataGridTableStyle2)

        '--- the orders of the customer picked ----------------------------------------------------------
        Me.labSingoliOrdini = New Label()
        Place(Me, labSingoliOrdini, "labSingoliOrdini", 390, 56, 220, 16, "Bestellungen")
        Me.ChkListSingoliOrdini = New CheckedListBox() With {.CheckOnClick = True, .IntegralHeight = False}
        Place(Me, ChkListSingoliOrdini, "ChkListSingoliOrdini", 390, 74, 220, 484)

        '--- the lines of the orders ticked: 0 text, 1 ModID, 2 MisID, 3 ColID, 4 Qord, 5 Prezzo, 6 Importo,
        '    7 pool customer, 8 OrdiniWeb ID, 9 line note, 10 price list ------------------------------------
        Me.labOrdineWeb = New Label() With {.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Bold), .AutoEllipsis = True}
        Place(Me, labOrdineWeb, "labOrdineWeb", 616, 56, 560, 16, "")
        Me.ListViewOrdWeb = New ListView() With {.View = View.Details, .FullRowSelect = True, .HideSelection = False,
            .LargeImageList = ImageLarge, .SmallImageList = ImageSmall}
        Place(Me, ListViewOrdWeb, "ListViewOrdWeb", 616, 74, 560, 420)
        Me.ColumnHeader1 = New ColumnHeader() With {.Text = "Artikel", .Width = 200}
        Me.ColumnHeader2 = New ColumnHeader() With {.Text = "Kodex", .Width = 60}
        Me.ColumnHeader3 = New ColumnHeader() With {.Text = "Mass", .Width = 40}
        Me.ColumnHeader4 = New ColumnHeader() With {.Text = "Ausf.", .Width = 40}
        Me.ColumnHeader5 = New ColumnHeader() With {.Text = "Menge", .Width = 45, .TextAlign = HorizontalAlignment.Right}
        Me.ColumnHeader6 = New ColumnHeader() With {.Text = "Preis", .Width = 60, .TextAlign = HorizontalAlignment.Right}
        Me.ColumnHeader7 = New ColumnHeader() With {.Text = "Betrag", .Width = 60, .TextAlign = HorizontalAlignment.Right}
        Me.ColumnHeader9 = New ColumnHeader() With {.Text = "Poolkunde", .Width = 100}
        Me.ColumnHeader11 = New ColumnHeader() With {.Text = "Nr.", .Width = 0}
        Me.ColumnHeader12 = New ColumnHeader() With {.Text = "Noten", .Width = 100}
        Me.ColumnHeader13 = New ColumnHeader() With {.Text = "Preisliste", .Width = 60}
        Me.ColumnHeader14 = New ColumnHeader() With {.Text = "", .Width = 0}
        Me.ListViewOrdWeb.Columns.AddRange(New ColumnHeader() {ColumnHeader1, ColumnHeader2, ColumnHeader3, ColumnHeader4, ColumnHeader5,
            ColumnHeader6, ColumnHeader7, ColumnHeader9, ColumnHeader11, ColumnHeader12, ColumnHeader13, ColumnHeader14})
        Me.butSelDetail = New Button()
        Place(Me, butSelDetail, "butSelDetail", 616, 500, 80, 23, "Liste")
        Me.butSelLarge = New Button()
        Place(Me, butSelLarge, "butSelLarge", 702, 500, 80, 23, "Bilder")
        Me.butTransfer = New Button()
        Place(Me, butTransfer, "butTransfer", 616, 530, 180, 28, "Bestellung übernehmen")
        Me.ButTransferOtherCli = New Button()
        Place(Me, ButTransferOtherCli, "ButTransferOtherCli", 802, 530, 180, 28, "auf anderen Kunden übernehmen")
        Me.butDeleteOrdiniWeb = New Button()
        Place(Me, butDeleteOrdiniWeb, "butDeleteOrdiniWeb", 988, 530, 188, 28, "schliesse Webbestellungen")

        '--- shown while the web shop is asked for new orders -------------------------------------------
        Me.PanelShopConn = New Panel() With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False, .BackColor = Color.LightYellow}
        Place(Me, PanelShopConn, "PanelShopConn", 390, 240, 400, 60)
        Me.labShopConn = New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Me.labShopConn.Name = "labShopConn"
        Me.labShopConn.Text = "Verbindung zum Webshop, bitte warten …"
        Me.PanelShopConn.Controls.Add(labShopConn)

        Me.Controls.Add(Me.ToolBar1)
        Me.PanelShopConn.BringToFront()
        Me.AutoScaleMode = AutoScaleMode.None ' laid out in pixels, as the other forms of the part
        Me.ClientSize = New Size(1182, 566)
        Me.Menu = Me.MainMenu1
        Me.Name = "OrdiniWebForm"
        Me.Text = "Webbestellungen"
        Me.StartPosition = FormStartPosition.CenterParent
        CType(Me.DataGridClientiWeb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridClienti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        MonoCompat.DataGridListReset.Attach(Me)
    End Sub

End Class
