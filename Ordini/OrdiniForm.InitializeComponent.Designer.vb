' The Windows Forms designer part of OrdiniForm that came without its file: InitializeComponent creates
' the controls and components that OrdiniForm.designer.vb, .Controls.Designer.vb, .ShippingAndInsegnaControls.Designer.vb
' and the region of OrdiniForm.Loading.vb declare, binds them to dsOrdini and DataViewOrdini, gives the 14 data
' adapters their SQL (OrdiniForm.resx) and builds the grids' table styles in the column order the code
' indexes, the menus and the toolbar in the order its handlers switch on. Also the fields the code uses
' without declaring them.
Imports System.Data.SqlClient

Partial Class OrdiniForm
    Inherits System.Windows.Forms.Form

#Region " Fields used by the code "
    Private IsLoadingGruppo As Boolean
    Private AllCategorie As String
    Private AllMisure As String
    Private AllColori As String
    Private TblProdCat As DataTable
    Private TblMisure As DataTable
    Private TblColori As DataTable
    Private FormInitialWidth As Integer
    Private ArtDescInitialWidth As Integer
    Private LocCulture As String
    Private CfgDistributorID As Integer
    Private InsegnaLayoutCombinaz As Object
    Private InsegnaLayoutFromCliente As Boolean
    Private DistributorListino As String
#End Region

    ''' <summary>A parameter of an adapter command bound to its source column.</summary>
    Private Shared Function Par(ByVal name As String, ByVal type As SqlDbType, ByVal column As String,
                                Optional ByVal version As DataRowVersion = DataRowVersion.Current) As SqlParameter
        Return New SqlParameter(name, type, 0, column) With {.SourceVersion = version}
    End Function

    ''' <summary>The parameters @Col of an INSERT or UPDATE, one per written column.</summary>
    Private Shared Function Pars(ByVal ParamArray colTypes() As Object) As SqlParameter()
        Dim res As New List(Of SqlParameter)
        For i As Integer = 0 To colTypes.Length - 1 Step 2
            res.Add(Par("@" & CStr(colTypes(i)), CType(colTypes(i + 1), SqlDbType), CStr(colTypes(i))))
        Next
        Return res.ToArray()
    End Function

    ''' <summary>A text column of a grid table style.</summary>
    Private Shared Sub GridCol(ByVal col As DataGridColumnStyle, ByVal mapping As String, ByVal header As String, ByVal width As Integer, Optional ByVal format As String = "")
        col.MappingName = mapping
        col.HeaderText = header
        col.Width = width
        col.NullText = ""
        If TypeOf col Is DataGridTextBoxColumn Then CType(col, DataGridTextBoxColumn).Format = format
    End Sub

    ''' <summary>Places a control with its name, bounds and text in its container.</summary>
    Private Shared Sub Place(ByVal parent As Control, ByVal c As Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer,
                             ByVal w As Integer, ByVal h As Integer, Optional ByVal text As String = Nothing)
        c.Name = name
        c.Location = New Point(x, y)
        c.Size = New Size(w, h)
        If text IsNot Nothing Then c.Text = text
        parent.Controls.Add(c)
    End Sub

    ''' <summary>A combo bound to a lookup table whose SelectedValue is bound to an order column.</summary>
    Private Sub LookupCombo(ByVal combo As ComboBox, ByVal source As Object, ByVal display As String, ByVal column As String)
        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.DataSource = source
        combo.DisplayMember = display
        combo.ValueMember = "ID"
        combo.DataBindings.Add(New Binding("SelectedValue", DataViewOrdini, column, True))
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdiniForm))

        '--- data: connection, DataSet, views, adapters --------------------------------------------
        Me.SqlConn = New SqlConnection()
        Me.DsOrdini1 = New Ordini.dsOrdini()
        Me.DataViewOrdini = New DataView()
        Me.DataViewOrdiniDetail = New DataView()
        Me.DataViewGruppi = New DataView()
        Me.DataViewCliPool = New DataView()
        Me.OfferteTableAdapter1 = New Ordini.dsOrdiniTableAdapters.OfferteTableAdapter()
        Me.OfferteDetailTableAdapter1 = New Ordini.dsOrdiniTableAdapters.OfferteDetailTableAdapter()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewCliPool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DataViewOrdini.Table = Me.DsOrdini1.Ordini
        Me.DataViewOrdiniDetail.Table = Me.DsOrdini1.OrdiniDetail
        Me.DataViewGruppi.Table = Me.DsOrdini1.TabArtGruppi
        Me.DataViewCliPool.Table = Me.DsOrdini1.SelCliPool
        Me.OfferteTableAdapter1.ClearBeforeFill = True
        Me.OfferteDetailTableAdapter1.ClearBeforeFill = True

        Dim cmds() As SqlCommand
        Me.SqlSelectCommand1 = New SqlCommand() : Me.SqlSelectCommand2 = New SqlCommand() : Me.SqlSelectCommand3 = New SqlCommand()
        Me.SqlSelectCommand4 = New SqlCommand() : Me.SqlSelectCommand5 = New SqlCommand() : Me.SqlSelectCommand6 = New SqlCommand()
        Me.SqlSelectCommand7 = New SqlCommand() : Me.SqlSelectCommand8 = New SqlCommand() : Me.SqlSelectCommand9 = New SqlCommand()
        Me.SqlSelectCommand10 = New SqlCommand() : Me.SqlSelectCommand11 = New SqlCommand() : Me.SqlSelectCommand12 = New SqlCommand()
        Me.SqlSelectCommand13 = New SqlCommand() : Me.SqlSelectCommand14 = New SqlCommand()
        Me.SqlInsertCommand1 = New SqlCommand() : Me.SqlUpdateCommand1 = New SqlCommand() : Me.SqlDeleteCommand1 = New SqlCommand()
        Me.SqlInsertCommand2 = New SqlCommand() : Me.SqlUpdateCommand2 = New SqlCommand() : Me.SqlDeleteCommand2 = New SqlCommand()
        Me.SqlInsertCommand4 = New SqlCommand() : Me.SqlUpdateCommand4 = New SqlCommand() : Me.SqlDeleteCommand4 = New SqlCommand()
        cmds = New SqlCommand() {SqlSelectCommand1, SqlSelectCommand2, SqlSelectCommand3, SqlSelectCommand4, SqlSelectCommand5, SqlSelectCommand6,
            SqlSelectCommand7, SqlSelectCommand8, SqlSelectCommand9, SqlSelectCommand10, SqlSelectCommand11, SqlSelectCommand12, SqlSelectCommand13,
            SqlSelectCommand14, SqlInsertCommand1, SqlUpdateCommand1, SqlDeleteCommand1, SqlInsertCommand2, SqlUpdateCommand2, SqlDeleteCommand2,
            SqlInsertCommand4, SqlUpdateCommand4, SqlDeleteCommand4}
        Dim cmdNames() As String = {"SqlSelectCommand1", "SqlSelectCommand2", "SqlSelectCommand3", "SqlSelectCommand4", "SqlSelectCommand5",
            "SqlSelectCommand6", "SqlSelectCommand7", "SqlSelectCommand8", "SqlSelectCommand9", "SqlSelectCommand10", "SqlSelectCommand11",
            "SqlSelectCommand12", "SqlSelectCommand13", "SqlSelectCommand14", "SqlInsertCommand1", "SqlUpdateCommand1", "SqlDeleteCommand1",
            "SqlInsertCommand2", "SqlUpdateCommand2", "SqlDeleteCommand2", "SqlInsertCommand4", "SqlUpdateCommand4", "SqlDeleteCommand4"}
        For i As Integer = 0 To cmds.Length - 1
            cmds(i).CommandText = resources.GetString(cmdNames(i) & ".CommandText")
            cmds(i).Connection = Me.SqlConn
        Next
        ' Only the inserts return the refreshed row (new ID, customer name).
        For Each c As SqlCommand In New SqlCommand() {SqlUpdateCommand1, SqlDeleteCommand1, SqlUpdateCommand2, SqlDeleteCommand2, SqlUpdateCommand4, SqlDeleteCommand4}
            c.UpdatedRowSource = UpdateRowSource.None
        Next
        Me.SqlSelectCommand1.Parameters.Add(Par("@ID", SqlDbType.Int, "ID"))
        Dim ordPars() As Object = {"Data", SqlDbType.DateTime, "Numero", SqlDbType.Int, "CliID", SqlDbType.Int, "MagID", SqlDbType.NVarChar,
            "BollaID", SqlDbType.Int, "ConsegnaData", SqlDbType.DateTime, "ConsegnaNote", SqlDbType.NVarChar, "OperatoreID", SqlDbType.NVarChar,
            "PagamentoID", SqlDbType.NVarChar, "AgenteID", SqlDbType.NVarChar, "CausaleTraspID", SqlDbType.NVarChar, "VettoreID", SqlDbType.NVarChar,
            "Porto", SqlDbType.NVarChar, "Colli", SqlDbType.NVarChar, "Peso", SqlDbType.NVarChar, "SpedNome", SqlDbType.NVarChar,
            "SpedInd", SqlDbType.NVarChar, "SpedLoc", SqlDbType.NVarChar, "SpedCap", SqlDbType.NVarChar, "SpedProv", SqlDbType.NVarChar,
            "SpedNaz", SqlDbType.NVarChar, "SpedTel", SqlDbType.NVarChar, "SpedEmail", SqlDbType.NVarChar, "Preparato", SqlDbType.Bit,
            "Evaso", SqlDbType.Bit, "PoolCliID", SqlDbType.Int, "TestoDoc", SqlDbType.NVarChar, "LayoutInsegna", SqlDbType.NVarChar}
        Me.SqlInsertCommand1.Parameters.AddRange(Pars(ordPars))
        Me.SqlUpdateCommand1.Parameters.AddRange(Pars(ordPars))
        Me.SqlUpdateCommand1.Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
        Me.SqlDeleteCommand1.Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
        Dim detPars() As Object = {"OrdineID", SqlDbType.Int, "ModID", SqlDbType.NVarChar, "MisID", SqlDbType.NVarChar, "ColID", SqlDbType.NVarChar,
            "Gruppo", SqlDbType.NVarChar, "DescMod", SqlDbType.NVarChar, "DescMis", SqlDbType.NVarChar, "DescCol", SqlDbType.NVarChar,
            "Quantita", SqlDbType.Real, "Prezzo", SqlDbType.Money, "Importo", SqlDbType.Money, "Note", SqlDbType.NVarChar,
            "Sconto", SqlDbType.SmallMoney, "Provvigione", SqlDbType.Money, "QEvaso", SqlDbType.Real, "QPreparato", SqlDbType.Real,
            "CodControl", SqlDbType.NVarChar, "IvaID", SqlDbType.NVarChar, "ContoID", SqlDbType.NVarChar, "OffDetailID", SqlDbType.Int,
            "OffID", SqlDbType.Int, "DescUnica", SqlDbType.NVarChar, "OrdiniForID", SqlDbType.Int}
        Me.SqlInsertCommand2.Parameters.AddRange(Pars(detPars))
        Me.SqlUpdateCommand2.Parameters.AddRange(Pars(detPars))
        Me.SqlUpdateCommand2.Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
        Me.SqlDeleteCommand2.Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
        Dim webPars() As Object = {"Data", SqlDbType.DateTime, "Numero", SqlDbType.Int, "CliID", SqlDbType.Int, "CliWebID", SqlDbType.Int,
            "ModID", SqlDbType.NVarChar, "MisID", SqlDbType.NVarChar, "ColID", SqlDbType.NVarChar, "Gruppo", SqlDbType.NVarChar,
            "Qord", SqlDbType.Real, "Prezzo", SqlDbType.Money, "Sconto", SqlDbType.SmallMoney, "TabID", SqlDbType.NVarChar,
            "PagamentoID", SqlDbType.NVarChar, "AgenteID", SqlDbType.NVarChar, "VettoreID", SqlDbType.NVarChar, "DataConsegna", SqlDbType.DateTime,
            "OrdinatoDa", SqlDbType.NVarChar, "Trasferito", SqlDbType.Bit, "PoolCliID", SqlDbType.Int, "NoteRiga", SqlDbType.NVarChar,
            "NoteOrdine", SqlDbType.NVarChar, "Importo", SqlDbType.Money}
        Me.SqlInsertCommand4.Parameters.AddRange(Pars(webPars))
        Me.SqlUpdateCommand4.Parameters.AddRange(Pars(webPars))
        Me.SqlUpdateCommand4.Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
        Me.SqlDeleteCommand4.Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))

        Me.daClienti = New SqlDataAdapter(Me.SqlSelectCommand1)
        Me.daOrdini = New SqlDataAdapter(Me.SqlSelectCommand2) With {.InsertCommand = Me.SqlInsertCommand1, .UpdateCommand = Me.SqlUpdateCommand1, .DeleteCommand = Me.SqlDeleteCommand1}
        Me.daOrdiniDetail = New SqlDataAdapter(Me.SqlSelectCommand3) With {.InsertCommand = Me.SqlInsertCommand2, .UpdateCommand = Me.SqlUpdateCommand2, .DeleteCommand = Me.SqlDeleteCommand2}
        Me.daTabPagamenti = New SqlDataAdapter(Me.SqlSelectCommand4)
        Me.daAgenti = New SqlDataAdapter(Me.SqlSelectCommand5)
        Me.daVettori = New SqlDataAdapter(Me.SqlSelectCommand6)
        Me.daOperatori = New SqlDataAdapter(Me.SqlSelectCommand7)
        Me.daTabCauTrasp = New SqlDataAdapter(Me.SqlSelectCommand8)
        Me.daTabPorto = New SqlDataAdapter(Me.SqlSelectCommand9)
        Me.daTabArtGruppi = New SqlDataAdapter(Me.SqlSelectCommand10)
        Me.daOrdiniWeb = New SqlDataAdapter(Me.SqlSelectCommand11) With {.InsertCommand = Me.SqlInsertCommand4, .UpdateCommand = Me.SqlUpdateCommand4, .DeleteCommand = Me.SqlDeleteCommand4}
        Me.daSelCliPool = New SqlDataAdapter(Me.SqlSelectCommand12)
        Me.daSelArt = New SqlDataAdapter(Me.SqlSelectCommand13)
        Me.daTabAttribConti = New SqlDataAdapter(Me.SqlSelectCommand14)
        Dim mappings() As Object = {daClienti, "Clienti", daOrdini, "Ordini", daOrdiniDetail, "OrdiniDetail", daTabPagamenti, "TabPagamenti",
            daAgenti, "TabAgenti", daVettori, "TabVettori", daOperatori, "TabOperatori", daTabCauTrasp, "TabCauTrasp", daTabPorto, "TabPorto",
            daTabArtGruppi, "TabArtGruppi", daOrdiniWeb, "OrdiniWeb", daSelCliPool, "SelCliPool", daSelArt, "SelArt", daTabAttribConti, "TabAttribConti"}
        For i As Integer = 0 To mappings.Length - 1 Step 2
            CType(mappings(i), SqlDataAdapter).TableMappings.Add("Table", CStr(mappings(i + 1)))
        Next

        '--- components ------------------------------------------------------------------------------
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.ImageTools = New ImageList(Me.components)
        Me.ImageSmall = New ImageList(Me.components) With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth24Bit}
        Me.ImageLarge = New ImageList(Me.components) With {.ImageSize = New Size(96, 96), .ColorDepth = ColorDepth.Depth24Bit}
        Me.ImageMagaz = New ImageList(Me.components) With {.ImageSize = New Size(22, 22)}
        Me.ImageListInsegna = New ImageList(Me.components) With {.ImageSize = New Size(128, 64), .ColorDepth = ColorDepth.Depth24Bit}
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.OpenFileDialog1 = New OpenFileDialog()

        '--- menu (MenuNewMain holds the ways to start an order) -------------------------------------
        Me.MainMenu1 = New MainMenu(Me.components)
        Me.MenuNewMain = New MenuItem("&Neu")
        Me.MenuNewOrdine = New MenuItem("neue &Bestellung")
        Me.MenuOrdineDaOfferta = New MenuItem("Bestellung aus &Angebot")
        Me.MenuOrdineDaWebshop = New MenuItem("Bestellung aus &Webshop")
        Me.MenuOrdineDaFileXml = New MenuItem("Bestellung aus &XML-Datei")
        Me.MenuOrdineDaView = New MenuItem("Bestellung aus Bestellungs&ansicht")
        Me.MenuOrdineDaDitta = New MenuItem("Bestellungen aus anderer &Firma")
        Me.MenuNewMain.MenuItems.AddRange(New MenuItem() {MenuNewOrdine, MenuOrdineDaOfferta, MenuOrdineDaWebshop, MenuOrdineDaFileXml, MenuOrdineDaView, MenuOrdineDaDitta})
        Me.MenuEdit = New MenuItem("&Ändern")
        Me.MenuStampa = New MenuItem("&Drucken")
        Me.MenuStampaEti = New MenuItem("&Etiketten")
        Me.MenuStatOrdini = New MenuItem("&Statistik")
        Me.MenuOrdFornitori = New MenuItem("&Lieferantenbestellungen")
        Me.MenuTabVendite = New MenuItem("&Tabellen")
        Me.MenuImpostazioni = New MenuItem("E&instellungen")
        Me.MainMenu1.MenuItems.AddRange(New MenuItem() {MenuNewMain, MenuEdit, MenuStampa, MenuStampaEti, MenuStatOrdini, MenuOrdFornitori, MenuTabVendite, MenuImpostazioni})
        Me.ContextMenuOrdini = New ContextMenu()
        Me.ContextDetail = New ContextMenu()

        '--- toolbar: the handler switches on the button positions 0 … 10 ----------------------------
        Me.ToolBar1 = New ToolBar()
        Me.ToolBarButton1 = New ToolBarButton("Speichern") With {.ToolTipText = "speichern, drucken"}
        Me.ToolBarButton2 = New ToolBarButton("Anzeigen") With {.ToolTipText = "gewählte Bestellung anzeigen/ändern"}
        Me.ToolBarButton3 = New ToolBarButton("Löschen") With {.ToolTipText = "gewählte Bestellung löschen"}
        Me.ToolBarButton4 = New ToolBarButton() With {.Style = ToolBarButtonStyle.Separator}
        Me.ToolBarButton5 = New ToolBarButton("Ende") With {.ToolTipText = "Eingabe beenden"}
        Me.ToolBarButton6 = New ToolBarButton("Kopieren") With {.ToolTipText = "Zeilen kopieren"}
        Me.ToolBarButton7 = New ToolBarButton("Einfügen") With {.ToolTipText = "Zeilen einfügen", .Enabled = False}
        Me.ToolBarButton8 = New ToolBarButton("Übernehmen") With {.ToolTipText = "Zeilen aus anderen Dokumenten übernehmen"}
        Me.ToolBarButton9 = New ToolBarButton("Komprimieren") With {.ToolTipText = "gleiche Zeilen zusammenfassen"}
        Me.ToolBarButton10 = New ToolBarButton("Auf") With {.ToolTipText = "Zeile nach oben"}
        Me.ToolBarButton11 = New ToolBarButton("Ab") With {.ToolTipText = "Zeile nach unten"}
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Appearance = ToolBarAppearance.Flat
        Me.ToolBar1.TextAlign = ToolBarTextAlign.Right
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.ImageList = Me.ImageTools
        Me.ToolBar1.Buttons.AddRange(New ToolBarButton() {ToolBarButton1, ToolBarButton2, ToolBarButton3, ToolBarButton4, ToolBarButton5, ToolBarButton6,
            ToolBarButton7, ToolBarButton8, ToolBarButton9, ToolBarButton10, ToolBarButton11})

        Me.SuspendLayout()

        '--- order header ------------------------------------------------------------------------------
        Me.GroupOrdine = New GroupBox()
        Place(Me, GroupOrdine, "GroupOrdine", 4, 46, 520, 204, "Bestellung")
        Me.labDocTipo = New Label() With {.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold)}
        Place(GroupOrdine, labDocTipo, "labDocTipo", 8, 16, 130, 22, "Bestellung")
        Me.CheckPrezziA1 = New CheckBox()
        Place(GroupOrdine, CheckPrezziA1, "CheckPrezziA1", 150, 16, 110, 22, "Preise A1")
        Me.labDocNum = New Label() : Me.txbDocID = New TextBox() With {.ReadOnly = True}
        Place(GroupOrdine, labDocNum, "labDocNum", 270, 19, 50, 18, "Zähler")
        Place(GroupOrdine, txbDocID, "txbDocID", 320, 16, 60, 20)
        Me.labOrdineNumero = New Label() : Me.txbDocNumero = New TextBox() With {.ReadOnly = True}
        Place(GroupOrdine, labOrdineNumero, "labOrdineNumero", 390, 19, 55, 18, "Nummer")
        Place(GroupOrdine, txbDocNumero, "txbDocNumero", 445, 16, 65, 20)
        Me.labDocData = New Label() : Me.txbDocData = New TextBox()
        Place(GroupOrdine, labDocData, "labDocData", 8, 47, 60, 18, "Datum")
        Place(GroupOrdine, txbDocData, "txbDocData", 70, 44, 80, 20)
        Me.labClienteID = New Label() : Me.txbClienteID = New TextBox() With {.ReadOnly = True}
        Place(GroupOrdine, labClienteID, "labClienteID", 160, 47, 45, 18, "Kunde")
        Place(GroupOrdine, txbClienteID, "txbClienteID", 205, 44, 55, 20)
        Me.LinkLabCliente = New LinkLabel() With {.AutoEllipsis = True}
        Place(GroupOrdine, LinkLabCliente, "LinkLabCliente", 265, 47, 245, 18, "")
        Me.labConsData = New Label() : Me.txbConsData = New TextBox()
        Place(GroupOrdine, labConsData, "labConsData", 8, 75, 60, 18, "Liefertermin")
        Place(GroupOrdine, txbConsData, "txbConsData", 70, 72, 80, 20)
        Me.labConsNote = New Label() : Me.txbConsNote = New TextBox() With {.MaxLength = 50}
        Place(GroupOrdine, labConsNote, "labConsNote", 160, 75, 45, 18, "Noten")
        Place(GroupOrdine, txbConsNote, "txbConsNote", 205, 72, 305, 20)
        Me.labOpeartore = New Label() : Me.ComboOperatore = New ComboBox()
        Place(GroupOrdine, labOpeartore, "labOpeartore", 8, 103, 60, 18, "Operator")
        Place(GroupOrdine, ComboOperatore, "ComboOperatore", 70, 100, 180, 21)
        Me.labPagamID = New Label() : Me.ComboPagamID = New ComboBox()
        Place(GroupOrdine, labPagamID, "labPagamID", 260, 103, 55, 18, "Zahlung")
        Place(GroupOrdine, ComboPagamID, "ComboPagamID", 315, 100, 195, 21)
        Me.labAgente = New Label() : Me.ComboAgente = New ComboBox()
        Place(GroupOrdine, labAgente, "labAgente", 8, 131, 60, 18, "Vertreter")
        Place(GroupOrdine, ComboAgente, "ComboAgente", 70, 128, 180, 21)
        Me.labCausaleTrasp = New Label() : Me.ComboCausaleTrasp = New ComboBox()
        Place(GroupOrdine, labCausaleTrasp, "labCausaleTrasp", 260, 131, 55, 18, "Grund")
        Place(GroupOrdine, ComboCausaleTrasp, "ComboCausaleTrasp", 315, 128, 195, 21)

        '--- sign and layout ---------------------------------------------------------------------------
        Me.GroupInsegna = New GroupBox()
        Place(Me, GroupInsegna, "GroupInsegna", 528, 46, 200, 204, "Firmenschild")
        Me.ComboInsegnaLayout = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Place(GroupInsegna, ComboInsegnaLayout, "ComboInsegnaLayout", 8, 18, 184, 21)
        Me.pibLogoInsegna = New PictureBox() With {.SizeMode = PictureBoxSizeMode.Zoom}
        Place(GroupInsegna, pibLogoInsegna, "pibLogoInsegna", 8, 46, 184, 150)

        '--- selection of the orders shown (browse) and shipping (input), in the same place ---------------
        Me.GroupOptions = New GroupBox()
        Place(Me, GroupOptions, "GroupOptions", 732, 46, 524, 204, "Auswahl")
        Me.labDataDa = New Label() : Me.DateTimeDa = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Place(GroupOptions, labDataDa, "labDataDa", 10, 25, 35, 18, "von")
        Place(GroupOptions, DateTimeDa, "DateTimeDa", 45, 22, 110, 20)
        Me.labData = New Label() : Me.DateTimeA = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Place(GroupOptions, labData, "labData", 165, 25, 30, 18, "bis")
        Place(GroupOptions, DateTimeA, "DateTimeA", 195, 22, 110, 20)
        Me.CheckCliente = New CheckBox()
        Place(GroupOptions, CheckCliente, "CheckCliente", 320, 22, 180, 22, "nur ein Kunde")
        Me.RadioAll = New RadioButton() : Me.RadioDaEvadere = New RadioButton() : Me.RadioPreparato = New RadioButton() : Me.RadioEvaso = New RadioButton()
        Place(GroupOptions, RadioAll, "RadioAll", 10, 60, 110, 22, "alle")
        Place(GroupOptions, RadioDaEvadere, "RadioDaEvadere", 125, 60, 110, 22, "offene")
        Place(GroupOptions, RadioPreparato, "RadioPreparato", 240, 60, 110, 22, "bereite")
        Place(GroupOptions, RadioEvaso, "RadioEvaso", 355, 60, 110, 22, "erledigte")

        Me.GroupSpedizione = New GroupBox()
        Place(Me, GroupSpedizione, "GroupSpedizione", 732, 46, 524, 204, "Spedition")
        Me.labSpedCli = New Label() : Me.ComboPoolCli = New ComboBox()
        Place(GroupSpedizione, labSpedCli, "labSpedCli", 8, 21, 60, 18, "Poolkunde")
        Place(GroupSpedizione, ComboPoolCli, "ComboPoolCli", 70, 18, 180, 21)
        Me.labVettore = New Label() : Me.ComboVettore = New ComboBox()
        Place(GroupSpedizione, labVettore, "labVettore", 260, 21, 60, 18, "Spediteur")
        Place(GroupSpedizione, ComboVettore, "ComboVettore", 320, 18, 196, 21)
        Me.labPorto = New Label() : Me.ComboPorto = New ComboBox()
        Place(GroupSpedizione, labPorto, "labPorto", 8, 49, 60, 18, "Fracht")
        Place(GroupSpedizione, ComboPorto, "ComboPorto", 70, 46, 180, 21)
        Me.labColli = New Label() : Me.txbColli = New TextBox()
        Place(GroupSpedizione, labColli, "labColli", 260, 49, 40, 18, "Kolli")
        Place(GroupSpedizione, txbColli, "txbColli", 300, 46, 70, 20)
        Me.labPeso = New Label() : Me.txbPeso = New TextBox()
        Place(GroupSpedizione, labPeso, "labPeso", 380, 49, 55, 18, "Gewicht")
        Place(GroupSpedizione, txbPeso, "txbPeso", 436, 46, 80, 20)
        Me.GroupDestinazione = New GroupBox()
        Place(GroupSpedizione, GroupDestinazione, "GroupDestinazione", 6, 72, 512, 126, "Bestimmungsort")
        Me.butAnaSpedizione = New Button()
        Place(GroupDestinazione, butAnaSpedizione, "butAnaSpedizione", 400, 14, 106, 22, "Kundenadresse")
        Me.labSpedNome = New Label() : Me.txbSpedNome = New TextBox() With {.MaxLength = 70}
        Place(GroupDestinazione, labSpedNome, "labSpedNome", 6, 19, 55, 18, "Name")
        Place(GroupDestinazione, txbSpedNome, "txbSpedNome", 62, 16, 330, 20)
        Me.labSpedInd = New Label() : Me.txbSpedInd = New TextBox() With {.MaxLength = 50}
        Place(GroupDestinazione, labSpedInd, "labSpedInd", 6, 43, 55, 18, "Adresse")
        Place(GroupDestinazione, txbSpedInd, "txbSpedInd", 62, 40, 250, 20)
        Me.labSpedCap = New Label() : Me.txbSpedCap = New TextBox() With {.MaxLength = 10}
        Place(GroupDestinazione, labSpedCap, "labSpedCap", 320, 43, 35, 18, "PLZ")
        Place(GroupDestinazione, txbSpedCap, "txbSpedCap", 356, 40, 60, 20)
        Me.labSpedProv = New Label() : Me.txbSpedProv = New TextBox() With {.MaxLength = 10}
        Place(GroupDestinazione, labSpedProv, "labSpedProv", 420, 43, 35, 18, "Prov.")
        Place(GroupDestinazione, txbSpedProv, "txbSpedProv", 456, 40, 50, 20)
        Me.labSpedLoc = New Label() : Me.txbSpedLoc = New TextBox() With {.MaxLength = 50}
        Place(GroupDestinazione, labSpedLoc, "labSpedLoc", 6, 67, 55, 18, "Ort")
        Place(GroupDestinazione, txbSpedLoc, "txbSpedLoc", 62, 64, 250, 20)
        Me.labSpedNaz = New Label() : Me.ComboSpedNaz = New ComboBox()
        Place(GroupDestinazione, labSpedNaz, "labSpedNaz", 320, 67, 35, 18, "Land")
        Place(GroupDestinazione, ComboSpedNaz, "ComboSpedNaz", 356, 64, 150, 21)
        Me.labSpedTel = New Label() : Me.txbSpedTel = New TextBox() With {.MaxLength = 30}
        Place(GroupDestinazione, labSpedTel, "labSpedTel", 6, 95, 55, 18, "Telefon")
        Place(GroupDestinazione, txbSpedTel, "txbSpedTel", 62, 92, 150, 20)
        Me.labSpedEmail = New Label() : Me.txbSpedEmail = New TextBox()
        Place(GroupDestinazione, labSpedEmail, "labSpedEmail", 220, 95, 45, 18, "Email")
        Place(GroupDestinazione, txbSpedEmail, "txbSpedEmail", 266, 92, 240, 20)

        '--- bindings of the header controls to the current order --------------------------------------
        Me.txbDocID.DataBindings.Add(New Binding("Text", DataViewOrdini, "ID", True))
        Me.txbDocNumero.DataBindings.Add(New Binding("Text", DataViewOrdini, "Numero", True, DataSourceUpdateMode.Never))
        Me.txbDocData.DataBindings.Add(New Binding("Text", DataViewOrdini, "Data", True, DataSourceUpdateMode.OnValidation, "", "d"))
        Me.txbClienteID.DataBindings.Add(New Binding("Text", DataViewOrdini, "CliID", True))
        Me.txbConsData.DataBindings.Add(New Binding("Text", DataViewOrdini, "ConsegnaData", True, DataSourceUpdateMode.OnValidation, "", "d"))
        Me.txbConsNote.DataBindings.Add(New Binding("Text", DataViewOrdini, "ConsegnaNote", True))
        LookupCombo(ComboOperatore, DsOrdini1.TabOperatori, "ID", "OperatoreID")
        LookupCombo(ComboPagamID, DsOrdini1.TabPagamenti, "DescDeu", "PagamentoID")
        LookupCombo(ComboAgente, DsOrdini1.TabAgenti, "Cognome", "AgenteID")
        LookupCombo(ComboCausaleTrasp, DsOrdini1.TabCauTrasp, "DescDeu", "CausaleTraspID")
        LookupCombo(ComboVettore, DsOrdini1.TabVettori, "RagioneSoc", "VettoreID")
        LookupCombo(ComboPorto, DsOrdini1.TabPorto, "DescDeu", "Porto")
        Me.ComboPoolCli.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboPoolCli.DataSource = Me.DataViewCliPool
        Me.ComboPoolCli.DisplayMember = "RagioneSoc"
        Me.ComboPoolCli.ValueMember = "ID"
        Me.ComboPoolCli.DataBindings.Add(New Binding("SelectedValue", DataViewOrdini, "PoolCliID", True))
        Me.ComboSpedNaz.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedNaz", True))
        Me.txbColli.DataBindings.Add(New Binding("Text", DataViewOrdini, "Colli", True))
        Me.txbPeso.DataBindings.Add(New Binding("Text", DataViewOrdini, "Peso", True))
        Me.txbSpedNome.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedNome", True))
        Me.txbSpedInd.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedInd", True))
        Me.txbSpedCap.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedCap", True))
        Me.txbSpedLoc.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedLoc", True))
        Me.txbSpedProv.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedProv", True))
        Me.txbSpedTel.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedTel", True))
        Me.txbSpedEmail.DataBindings.Add(New Binding("Text", DataViewOrdini, "SpedEmail", True))

        '--- the orders: 0 ID, 1 Data, 2 CliID, 3 RagioneSoc, 4 BollaID, 5 Preparato, 6 Evaso, 7 pool customer --
        Me.DataGridOrdini = New ControlsDorribex.BelvevikDataGrid()
        CType(Me.DataGridOrdini, System.ComponentModel.ISupportInitialize).BeginInit()
        Place(Me, DataGridOrdini, "DataGridOrdini", 4, 254, 1252, 170)
        Me.DataGridOrdini.CaptionVisible = False
        Me.DataGridOrdini.DataMember = ""
        Me.DataGridOrdini.DataSource = Me.DataViewOrdini
        Me.DataGridOrdini.ContextMenu = Me.ContextMenuOrdini
        Me.DataGridOrdini.ReadOnly = True
        Me.DataGridTableStyle1 = New DataGridTableStyle() With {.MappingName = "Ordini", .ReadOnly = True, .AllowSorting = False,
            .AlternatingBackColor = Color.FromArgb(255, 255, 230)}
        Me.DataGridTextBoxColumn1 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn2 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn3 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn4 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn19 = New DataGridTextBoxColumn()
        Me.DataGridBoolColumn1 = New DataGridBoolColumn() With {.AllowNull = False}
        Me.DataGridBoolColumn2 = New DataGridBoolColumn() With {.AllowNull = False}
        GridCol(DataGridTextBoxColumn1, "ID", "Zähler", 60)
        GridCol(DataGridTextBoxColumn2, "Data", "Datum", 80, "d")
        GridCol(DataGridTextBoxColumn3, "CliID", "K.Nr.", 60)
        GridCol(DataGridTextBoxColumn4, "RagioneSoc", "Firma", 300)
        GridCol(DataGridTextBoxColumn5, "BollaID", "Auftr-Rechn.", 80)
        GridCol(DataGridBoolColumn1, "Preparato", "bereit", 50)
        GridCol(DataGridBoolColumn2, "Evaso", "erledigt", 50)
        GridCol(DataGridTextBoxColumn19, "PoolCliDesc", "Poolkunde", 200)
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New DataGridColumnStyle() {DataGridTextBoxColumn1, DataGridTextBoxColumn2, DataGridTextBoxColumn3,
            DataGridTextBoxColumn4, DataGridTextBoxColumn5, DataGridBoolColumn1, DataGridBoolColumn2, DataGridTextBoxColumn19})
        Me.DataGridOrdini.TableStyles.Add(Me.DataGridTableStyle1)

        '--- article selection ---------------------------------------------------------------------------
        Me.GroupSelArt = New GroupBox()
        Place(Me, GroupSelArt, "GroupSelArt", 4, 428, 392, 430, "Artikel")
        Me.ComboProdCat = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Place(GroupSelArt, ComboProdCat, "ComboProdCat", 8, 18, 226, 21)
        Me.ComboGruppo = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 24}
        Place(GroupSelArt, ComboGruppo, "ComboGruppo", 8, 44, 226, 21)
        Me.ComboMisura = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 24}
        Place(GroupSelArt, ComboMisura, "ComboMisura", 8, 70, 110, 21)
        Me.ComboColore = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 24}
        Place(GroupSelArt, ComboColore, "ComboColore", 124, 70, 110, 21)
        Me.butSelArtOK = New Button()
        Place(GroupSelArt, butSelArtOK, "butSelArtOK", 8, 96, 60, 23, "OK")
        Me.butLVDetail = New Button()
        Place(GroupSelArt, butLVDetail, "butLVDetail", 74, 96, 60, 23, "Liste")
        Me.butLVImageLarge = New Button()
        Place(GroupSelArt, butLVImageLarge, "butLVImageLarge", 140, 96, 60, 23, "Bilder")
        Me.BelvevikNumPad1 = New ControlsDorribex.BelvevikNumPad()
        Place(GroupSelArt, BelvevikNumPad1, "BelvevikNumPad1", 264, 18, 120, 100)
        Me.ListViewArt = New ListView() With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Place(GroupSelArt, ListViewArt, "ListViewArt", 8, 124, 376, 210)
        Me.ColumnHeader1 = New ColumnHeader() With {.Text = "Artikel", .Width = 355}
        Me.ColumnHeader2 = New ColumnHeader() With {.Text = "Kodex", .Width = 0}
        Me.ColumnHeader3 = New ColumnHeader() With {.Text = "Mass", .Width = 0}
        Me.ColumnHeader4 = New ColumnHeader() With {.Text = "Ausführung", .Width = 0}
        Me.ColumnHeader5 = New ColumnHeader() With {.Text = "Gruppe", .Width = 0}
        Me.ListViewArt.Columns.AddRange(New ColumnHeader() {ColumnHeader1, ColumnHeader2, ColumnHeader3, ColumnHeader4, ColumnHeader5})
        Me.pibFoto = New PictureBox() With {.SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        Place(GroupSelArt, pibFoto, "pibFoto", 8, 338, 376, 86)
        Me.pibFoto.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right ' narrows with the article box (universal layout)

        '--- the lines: 0 ModID, 1 MisID, 2 ColID, 3 DescMod, 4 DescMis, 5 DescCol, 6 Quantita, 7 stock light,
        '    8 Prezzo, 9 Importo, 10 Sconto, 11 QEvaso, 12 OrdiniForID, 13 Note, 14 QtaMagaz (hidden) ----------
        Me.DataGridOrdiniDetail = New ControlsDorribex.BelvevikDataGrid()
        CType(Me.DataGridOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Place(Me, DataGridOrdiniDetail, "DataGridOrdiniDetail", 400, 428, 856, 384)
        Me.DataGridOrdiniDetail.DataMember = ""
        Me.DataGridOrdiniDetail.DataSource = Me.DataViewOrdiniDetail
        Me.DataGridOrdiniDetail.ContextMenu = Me.ContextDetail
        Me.DataGridOrdiniDetail.CaptionText = ""
        Me.DataGridTableStyle2 = New DataGridTableStyle() With {.MappingName = "OrdiniDetail", .AllowSorting = False}
        Me.DataGridTextBoxColumn6 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn7 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn9 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn11 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn13 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn14 = New DataGridTextBoxColumn() With {.ReadOnly = True}
        Me.DataGridTextBoxColumn15 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn16 = New DataGridTextBoxColumn() With {.ReadOnly = True}
        Me.DataGridTextBoxColumn17 = New DataGridTextBoxColumn() With {.ReadOnly = True} : Me.DataGridTextBoxColumn18 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn20 = New DataGridTextBoxColumn() With {.ReadOnly = True}
        Me.DataGridImageCell1 = New ControlsDorribex.DataGridImageCell() With {.theImages = ImageMagaz, .ReadOnly = True}
        GridCol(DataGridTextBoxColumn6, "ModID", "Kodex", 70)
        GridCol(DataGridTextBoxColumn7, "MisID", "Mass", 40)
        GridCol(DataGridTextBoxColumn8, "ColID", "Ausf.", 40)
        GridCol(DataGridTextBoxColumn9, "DescMod", "Beschreibung", 200)
        GridCol(DataGridTextBoxColumn10, "DescMis", "Masse", 50)
        GridCol(DataGridTextBoxColumn11, "DescCol", "Ausführung", 80)
        GridCol(DataGridTextBoxColumn12, "Quantita", "Menge", 50)
        GridCol(DataGridImageCell1, "ImaIdx", "Lager", 30)
        GridCol(DataGridTextBoxColumn13, "Prezzo", "Preis", 60, "0.00")
        GridCol(DataGridTextBoxColumn14, "Importo", "Betrag", 70, "#,##0.00")
        GridCol(DataGridTextBoxColumn18, "Sconto", "Rabatt", 45, "0.##%")
        GridCol(DataGridTextBoxColumn16, "QEvaso", "geliefert", 50)
        GridCol(DataGridTextBoxColumn17, "OrdiniForID", "L.BestNr", 50)
        GridCol(DataGridTextBoxColumn15, "Note", "Noten", 120)
        GridCol(DataGridTextBoxColumn20, "QtaMagaz", "Lagermenge", 0)
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New DataGridColumnStyle() {DataGridTextBoxColumn6, DataGridTextBoxColumn7, DataGridTextBoxColumn8,
            DataGridTextBoxColumn9, DataGridTextBoxColumn10, DataGridTextBoxColumn11, DataGridTextBoxColumn12, DataGridImageCell1, DataGridTextBoxColumn13,
            DataGridTextBoxColumn14, DataGridTextBoxColumn18, DataGridTextBoxColumn16, DataGridTextBoxColumn17, DataGridTextBoxColumn15, DataGridTextBoxColumn20})
        Me.DataGridOrdiniDetail.TableStyles.Add(Me.DataGridTableStyle2)

        '--- document text over the lower part of the lines ---------------------------------------------
        Me.PanelTestoDoc = New Panel() With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False}
        Place(Me, PanelTestoDoc, "PanelTestoDoc", 400, 660, 600, 152)
        Me.txbTestoDoc = New TextBox() With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .MaxLength = 4000, .Dock = DockStyle.Fill}
        Me.txbTestoDoc.Name = "txbTestoDoc"
        Me.PanelTestoDoc.Controls.Add(Me.txbTestoDoc)
        Me.txbTestoDoc.DataBindings.Add(New Binding("Text", DataViewOrdini, "TestoDoc", True))

        '--- totals and links under the lines -------------------------------------------------------------
        Me.Panel1 = New Panel()
        Place(Me, Panel1, "Panel1", 400, 816, 856, 40)
        Me.LinkTestoDoc = New LinkLabel()
        Place(Panel1, LinkTestoDoc, "LinkTestoDoc", 4, 12, 100, 18, "Dokumenttext")
        Me.LinkSemaforoMagaz = New LinkLabel()
        Place(Panel1, LinkSemaforoMagaz, "LinkSemaforoMagaz", 110, 12, 100, 18, "Lagerbestand")
        Me.labSconto = New Label() : Me.txbSconto = New TextBox() With {.Text = "0", .TextAlign = HorizontalAlignment.Right}
        Place(Panel1, labSconto, "labSconto", 230, 12, 60, 18, "Rabatt %")
        Place(Panel1, txbSconto, "txbSconto", 290, 9, 45, 20)
        Me.labTotaleOrdine = New Label() With {.TextAlign = ContentAlignment.MiddleRight, .Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)}
        Place(Panel1, labTotaleOrdine, "labTotaleOrdine", 600, 8, 250, 24, "")

        '--- the form -------------------------------------------------------------------------------------
        Me.Controls.Add(Me.ToolBar1)
        Me.PanelTestoDoc.BringToFront()
        Me.AutoScaleMode = AutoScaleMode.None ' laid out in pixels, as the other forms of the part
        Me.ClientSize = New Size(1262, 862)
        Me.Menu = Me.MainMenu1
        Me.Name = "OrdiniForm"
        Me.Text = "Bestellungen"
        Me.StartPosition = FormStartPosition.CenterScreen

        CType(Me.DataGridOrdini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewCliPool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        MonoCompat.DataGridListReset.Attach(Me)
        MonoCompat.DataGridCellMove.Attach(Me)
    End Sub

End Class
