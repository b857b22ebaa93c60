' The Windows Forms designer part of BolleForm that came without its file: InitializeComponent creates
' the controls and components that BolleForm.designer.vb, .Controls.vb and the other parts declare, binds
' them to dsBolle and DataViewBolle, gives the data adapters their SQL (BolleForm.resx) and builds
' the grids' table styles in the column order the code indexes, the menus and the toolbar in the
' order its handlers switch on. Also the controls and fields the code uses without declaring them.
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Class BolleForm
    Inherits System.Windows.Forms.Form

#Region " Controls and components used by the code "
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuStampa As System.Windows.Forms.MenuItem
    Friend WithEvents butDisplayOrd As System.Windows.Forms.Button
    Friend WithEvents butPrezziOK As System.Windows.Forms.Button
    Friend WithEvents butEnableEdit As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataViewGruppi As System.Data.DataView
    Friend WithEvents ImageSmall As System.Windows.Forms.ImageList
    Friend WithEvents ImageLarge As System.Windows.Forms.ImageList
    Friend WithEvents SqlSelectCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daOrdini As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daOrdiniDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daOperatori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daTabCauParti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daTabCauTrasp As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daVettori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daAgenti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daTabPagamenti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daTabPorto As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daListePrezzi As System.Data.SqlClient.SqlDataAdapter
#End Region

#Region " Fields used by the code "
    Private NoBild As String
    Private FormInitialWidth As Integer
    Private ArtDescInitialWidth As Integer
    Private pointInCell00 As Point
    Private LocCulture As String
    Private IsNewArtItem As Boolean
    Private IsLoadingGruppo As Boolean
    Private TblProdCat As DataTable
    Private TblMisure As DataTable
    Private TblColori As DataTable
    Private AllCategorie As String
    Private AllMisure As String
    Private AllColori As String
    Private Const CODTESTOSHIFT As Integer = 200
    Private ScontoActive As Integer
    Private DistributorListino As String
    Private InsegnaLayoutFromCliente As Boolean
    Private InsegnaLayoutCombinaz As Object
#End Region

    ''' <summary>A parameter of an adapter command bound to its source column.</summary>
    Private Shared Function Par(ByVal name As String, ByVal type As SqlDbType, ByVal column As String,
                                Optional ByVal version As DataRowVersion = DataRowVersion.Current) As SqlParameter
        Return New SqlParameter(name, type, 0, column) With {.SourceVersion = version}
    End Function

    ''' <summary>The parameters @Col of an INSERT or UPDATE, one per written column ("Col:type", types as in dsBolle).</summary>
    Private Shared Function Pars(ByVal spec As String) As SqlParameter()
        Dim res As New List(Of SqlParameter)
        For Each c As String In spec.Split(","c)
            Dim p() As String = c.Split(":"c)
            Dim t As SqlDbType = SqlDbType.NVarChar
            Select Case p(1)
                Case "i" : t = SqlDbType.Int
                Case "d" : t = SqlDbType.DateTime
                Case "b" : t = SqlDbType.Bit
                Case "m" : t = SqlDbType.Money
                Case "f" : t = SqlDbType.Real
            End Select
            res.Add(Par("@" & p(0), t, p(0)))
        Next
        Return res.ToArray()
    End Function

    ''' <summary>A column of a grid table style.</summary>
    Private Shared Function GridCol(ByVal col As DataGridColumnStyle, ByVal mapping As String, ByVal header As String, ByVal width As Integer, Optional ByVal format As String = "") As DataGridColumnStyle
        col.MappingName = mapping
        col.HeaderText = header
        col.Width = width
        col.NullText = ""
        If TypeOf col Is DataGridTextBoxColumn Then CType(col, DataGridTextBoxColumn).Format = format
        Return col
    End Function

    ''' <summary>Places a control with its name, bounds and text in its container.</summary>
    Private Shared Sub Place(ByVal parent As System.Windows.Forms.Control, ByVal c As System.Windows.Forms.Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer,
                             ByVal w As Integer, ByVal h As Integer, Optional ByVal text As String = Nothing)
        c.Name = name
        c.Location = New Point(x, y)
        c.Size = New Size(w, h)
        If text IsNot Nothing Then c.Text = text
        parent.Controls.Add(c)
    End Sub

    ''' <summary>A combo listing a lookup table whose SelectedValue is bound to a column of the current note.</summary>
    Private Sub LookupCombo(ByVal combo As ComboBox, ByVal source As Object, ByVal display As String, ByVal column As String)
        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.DataSource = source
        combo.DisplayMember = display
        combo.ValueMember = "ID"
        combo.DataBindings.Add(New Binding("SelectedValue", DataViewBolle, column, True))
    End Sub

    Private Sub Bind(ByVal c As System.Windows.Forms.Control, ByVal column As String, Optional ByVal format As String = "")
        c.DataBindings.Add(New Binding("Text", DataViewBolle, column, True, DataSourceUpdateMode.OnValidation, "", format))
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As New ComponentResourceManager(GetType(BolleForm))

        '--- data: connection, DataSet, views, adapters --------------------------------------------
        Me.SqlConn = New SqlConnection()
        Me.DsBolle1 = New Bolle.dsBolle()
        Me.DataViewBolle = New DataView(DsBolle1.Bolle)
        Me.DataViewDetail = New DataView(DsBolle1.BolleDetail)
        Me.DataViewCliPool = New DataView(DsBolle1.SelCliPool)
        Me.DataViewGruppi = New DataView(DsBolle1.TabArtGruppi)
        Me.PacchiListaTableAdapter1 = New Bolle.dsBolleTableAdapters.PacchiListaTableAdapter()
        Me.OfferteTableAdapter1 = New Bolle.dsBolleTableAdapters.OfferteTableAdapter()

        Dim cmd(19) As SqlCommand
        For i As Integer = 1 To 19
            cmd(i) = New SqlCommand(resources.GetString("SqlSelectCommand" & i & ".CommandText"), SqlConn)
        Next
        Me.SqlSelectCommand1 = cmd(1) : Me.SqlSelectCommand2 = cmd(2) : Me.SqlSelectCommand3 = cmd(3) : Me.SqlSelectCommand11 = cmd(11)
        Me.SqlSelectCommand12 = cmd(12) : Me.SqlSelectCommand13 = cmd(13) : Me.SqlSelectCommand14 = cmd(14) : Me.SqlSelectCommand16 = cmd(16)
        Me.SqlSelectCommand18 = cmd(18) : Me.SqlSelectCommand19 = cmd(19)
        Dim wr(3, 4) As SqlCommand
        For s As Integer = 1 To 4
            For k As Integer = 0 To 2
                Dim kind As String = New String() {"Insert", "Update", "Delete"}(k)
                wr(k, s) = New SqlCommand(resources.GetString("Sql" & kind & "Command" & s & ".CommandText"), SqlConn)
            Next
        Next
        Me.SqlInsertCommand1 = wr(0, 1) : Me.SqlUpdateCommand1 = wr(1, 1) : Me.SqlDeleteCommand1 = wr(2, 1)
        Me.SqlInsertCommand2 = wr(0, 2) : Me.SqlUpdateCommand2 = wr(1, 2) : Me.SqlDeleteCommand2 = wr(2, 2)
        Me.SqlInsertCommand3 = wr(0, 3) : Me.SqlUpdateCommand3 = wr(1, 3) : Me.SqlDeleteCommand3 = wr(2, 3)
        Me.SqlInsertCommand4 = wr(0, 4) : Me.SqlUpdateCommand4 = wr(1, 4) : Me.SqlDeleteCommand4 = wr(2, 4)
        ' The columns each command set writes: 1 the notes, 2 their lines, 3 the archive, 4 the ledger.
        Dim specs() As String = {Nothing,
            "Data:d,Numero:i,CliID:i,MagID:s,FatturaID:i,Fattura:s,CauPartiID:s,ConsegnaData:d,ConsegnaNote:s,OperatoreID:s,PagamentoID:s,AgenteID:s," &
            "CausaleTraspID:s,VettoreID:s,Porto:s,Colli:s,Peso:s,SpedNome:s,SpedInd:s,SpedLoc:s,SpedCap:s,SpedProv:s,SpedNaz:s,SpedTel:s,SpedEmail:s," &
            "Preparato:b,Evaso:b,PoolCliID:i,TestoDoc:s,LayoutInsegna:s",
            "BollaID:i,ModID:s,MisID:s,ColID:s,Gruppo:s,DescMod:s,DescMis:s,DescCol:s,Quantita:f,Prezzo:m,Importo:m,Note:s,Sconto:m,Provvigione:m," &
            "QEvaso:f,QPreparato:f,CodControl:s,IvaID:s,ContoID:s,OrdDetailID:i,OrdID:i,DescUnica:s",
            "DataOperaz:d,DataDoc:d,NumDoc:i,CliID:i,ModID:s,MisID:s,ColID:s,DescMod:s,DescMis:s,DescCol:s,Quantita:f,Prezzo:m,Importo:m,Note:s," &
            "CodControl:s,Gruppo:s,TabID:s,CauPartiID:s,Sconto:m,PoolCliID:i,DescUnica:s",
            "Data:d,CliForID:i,CauID:s,DocID:i,DocNumero:i,DocDesc:s,RifDesc:s,Importo1:m,Importo2:m,Importo3:m,IsManual:b,IsHidden:b,IsClosed:b,RifPag:i"}
        For s As Integer = 1 To 4
            ' Only the inserts return the refreshed row (the new ID, for the notes also the customer's name).
            wr(0, s).Parameters.AddRange(Pars(specs(s)))
            wr(1, s).Parameters.AddRange(Pars(specs(s)))
            wr(1, s).Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
            wr(1, s).UpdatedRowSource = UpdateRowSource.None
            wr(2, s).Parameters.Add(Par("@Original_ID", SqlDbType.Int, "ID", DataRowVersion.Original))
            wr(2, s).UpdatedRowSource = UpdateRowSource.None
        Next
        Me.SqlSelectCommand1.Parameters.Add(Par("@ID", SqlDbType.Int, "ID"))
        Me.SqlSelectCommand12.Parameters.Add(Par("@OrdineID", SqlDbType.Int, "OrdineID"))
        Me.SqlSelectCommand13.Parameters.Add(Par("@ID", SqlDbType.Int, "ID"))
        Me.SqlSelectCommand16.Parameters.Add(Par("@DocID", SqlDbType.Int, "DocID"))
        Me.SqlSelectCommand16.Parameters.Add(Par("@CauID", SqlDbType.NVarChar, "CauID"))

        Me.daClienti = New SqlDataAdapter(SqlSelectCommand1)
        Me.daBolle = New SqlDataAdapter(SqlSelectCommand2) With {.InsertCommand = SqlInsertCommand1, .UpdateCommand = SqlUpdateCommand1, .DeleteCommand = SqlDeleteCommand1}
        Me.daBolleDetail = New SqlDataAdapter(SqlSelectCommand3) With {.InsertCommand = SqlInsertCommand2, .UpdateCommand = SqlUpdateCommand2, .DeleteCommand = SqlDeleteCommand2}
        Me.daTabPagamenti = New SqlDataAdapter(cmd(4))
        Me.daAgenti = New SqlDataAdapter(cmd(5))
        Me.daVettori = New SqlDataAdapter(cmd(6))
        Me.daOperatori = New SqlDataAdapter(cmd(7))
        Me.daTabCauTrasp = New SqlDataAdapter(cmd(8))
        Me.daTabPorto = New SqlDataAdapter(cmd(9))
        Me.daTabArtGruppi = New SqlDataAdapter(cmd(10))
        Me.daSelArt = New SqlDataAdapter(SqlSelectCommand11)
        Me.daOrdiniDetail = New SqlDataAdapter(SqlSelectCommand12)
        Me.daOrdini = New SqlDataAdapter(SqlSelectCommand13)
        Me.daArchivio = New SqlDataAdapter(SqlSelectCommand14) With {.InsertCommand = SqlInsertCommand3, .UpdateCommand = SqlUpdateCommand3, .DeleteCommand = SqlDeleteCommand3}
        Me.daTabCauParti = New SqlDataAdapter(cmd(15))
        Me.daPartiCli = New SqlDataAdapter(SqlSelectCommand16) With {.InsertCommand = SqlInsertCommand4, .UpdateCommand = SqlUpdateCommand4, .DeleteCommand = SqlDeleteCommand4}
        Me.daListePrezzi = New SqlDataAdapter(cmd(17))
        Me.daSelCliPool = New SqlDataAdapter(SqlSelectCommand18)
        Me.daTabAttribConti = New SqlDataAdapter(SqlSelectCommand19)
        Dim mappings() As Object = {daClienti, "Clienti", daBolle, "Bolle", daBolleDetail, "BolleDetail", daTabPagamenti, "TabPagamenti", daAgenti, "TabAgenti",
            daVettori, "TabVettori", daOperatori, "TabOperatori", daTabCauTrasp, "TabCauTrasp", daTabPorto, "TabPorto", daTabArtGruppi, "TabArtGruppi",
            daSelArt, "SelArt", daOrdiniDetail, "OrdiniDetail", daOrdini, "Ordini", daArchivio, "Archivio", daTabCauParti, "TabCauParti",
            daPartiCli, "PartiCli", daListePrezzi, "TabListePrezzi", daSelCliPool, "SelCliPool", daTabAttribConti, "TabAttribConti"}
        For i As Integer = 0 To mappings.Length - 1 Step 2
            CType(mappings(i), SqlDataAdapter).TableMappings.Add("Table", CStr(mappings(i + 1)))
        Next

        '--- components ------------------------------------------------------------------------------
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.ErrorProvider1 = New ErrorProvider(Me)
        Me.ImageTools = New ImageList(Me.components)
        Me.ImageSmall = New ImageList(Me.components) With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth24Bit}
        Me.ImageLarge = New ImageList(Me.components) With {.ImageSize = New Size(96, 96), .ColorDepth = ColorDepth.Depth24Bit}
        Me.ImageListInsegna = New ImageList(Me.components) With {.ImageSize = New Size(128, 64), .ColorDepth = ColorDepth.Depth24Bit}
        Me.BackgroundWorker1 = New BackgroundWorker()

        '--- menu (MenuNewMain holds the ways to start a note) -----------------------------------------
        Me.MainMenu1 = New MainMenu(Me.components)
        Me.MenuNewMain = New MenuItem("&Neu")
        Me.MenuDistinta = New MenuItem("&Distinta")
        Me.MenuCommessa = New MenuItem("&Kommission")
        Me.MenuCommDaOrdine = New MenuItem("Kommission aus &Bestellung")
        Me.MenuTrasporto = New MenuItem("&Lieferschein")
        Me.MenuTraspDaOrdine = New MenuItem("Lieferschein aus Be&stellung")
        Me.MenuVenditaCash = New MenuItem("&Barverkauf")
        Me.MenuNewMain.MenuItems.AddRange(New MenuItem() {MenuDistinta, MenuCommessa, MenuCommDaOrdine, MenuTrasporto, MenuTraspDaOrdine, MenuVenditaCash})
        Me.MenuEdit = New MenuItem("&Ändern")
        Me.MenuStampa = New MenuItem("&Drucken")
        Me.MenuStampaEti = New MenuItem("&Etiketten")
        Me.MenuCloseBolle = New MenuItem("&Abschliessen")
        Me.MenuTabVendite = New MenuItem("&Tabellen")
        Me.MenuImpostazioni = New MenuItem("E&instellungen")
        Me.MainMenu1.MenuItems.AddRange(New MenuItem() {MenuNewMain, MenuEdit, MenuStampa, MenuStampaEti, MenuCloseBolle, MenuTabVendite, MenuImpostazioni})
        Me.ContextMenuBolle = New ContextMenu()
        Me.ContextBolleDetail = New ContextMenu()

        '--- toolbar: the handler switches on the button positions 0 … 9 -----------------------------
        Me.ToolBar1 = New ToolBar() With {.Name = "ToolBar1", .Appearance = ToolBarAppearance.Flat, .TextAlign = ToolBarTextAlign.Right,
                                          .ShowToolTips = True, .ImageList = ImageTools}
        Me.ToolBarButton1 = New ToolBarButton("Speichern") With {.ToolTipText = "speichern, drucken"}
        Me.ToolBarButton2 = New ToolBarButton("Anzeigen") With {.ToolTipText = "gewähltes Dokument anzeigen/ändern"}
        Me.ToolBarButton3 = New ToolBarButton("Löschen") With {.ToolTipText = "gewähltes Dokument löschen"}
        Me.ToolBarButton4 = New ToolBarButton() With {.Style = ToolBarButtonStyle.Separator}
        Me.ToolBarButton5 = New ToolBarButton("Ende") With {.ToolTipText = "Eingabe beenden"}
        Me.ToolBarButton6 = New ToolBarButton("Kopieren") With {.ToolTipText = "Zeilen kopieren"}
        Me.ToolBarButton7 = New ToolBarButton("Einfügen") With {.ToolTipText = "Zeilen einfügen", .Enabled = False}
        Me.ToolBarButton8 = New ToolBarButton("Übernehmen") With {.ToolTipText = "Zeilen aus anderen Dokumenten übernehmen"}
        Me.ToolBarButton9 = New ToolBarButton("Auf") With {.ToolTipText = "Zeile nach oben"}
        Me.ToolBarButton10 = New ToolBarButton("Ab") With {.ToolTipText = "Zeile nach unten"}
        Me.ToolBar1.Buttons.AddRange(New ToolBarButton() {ToolBarButton1, ToolBarButton2, ToolBarButton3, ToolBarButton4, ToolBarButton5, ToolBarButton6,
            ToolBarButton7, ToolBarButton8, ToolBarButton9, ToolBarButton10})

        Me.SuspendLayout()

        '--- note header -------------------------------------------------------------------------------
        Me.GroupBolla = New GroupBox()
        Place(Me, GroupBolla, "GroupBolla", 4, 46, 520, 190, "Dokument")
        Me.labDocTipo = New Label() With {.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold)}
        Place(GroupBolla, labDocTipo, "labDocTipo", 8, 16, 170, 22, "")
        Me.CheckPrezziA1_Comm = New CheckBox()
        Place(GroupBolla, CheckPrezziA1_Comm, "CheckPrezziA1_Comm", 180, 16, 90, 22, "Preise A1")
        Me.labDocNum = New Label() : Me.txbDocID = New TextBox() With {.ReadOnly = True} : Me.txbDocNum = New TextBox() With {.Enabled = False}
        Place(GroupBolla, labDocNum, "labDocNum", 280, 19, 50, 18, "Nummer")
        Place(GroupBolla, txbDocID, "txbDocID", 330, 16, 60, 20)
        Place(GroupBolla, txbDocNum, "txbDocNum", 395, 16, 65, 20)
        Me.CheckMagaz = New CheckBox()
        Place(GroupBolla, CheckMagaz, "CheckMagaz", 465, 16, 50, 22, "Lag.")
        Me.labDocData = New Label() : Me.txbDocData = New TextBox()
        Place(GroupBolla, labDocData, "labDocData", 8, 47, 60, 18, "Datum")
        Place(GroupBolla, txbDocData, "txbDocData", 70, 44, 80, 20)
        Me.labClienteID = New Label() : Me.txbClienteID = New TextBox() With {.ReadOnly = True}
        Place(GroupBolla, labClienteID, "labClienteID", 160, 47, 45, 18, "Kunde")
        Place(GroupBolla, txbClienteID, "txbClienteID", 205, 44, 55, 20)
        Me.LinkLabCliente = New LinkLabel() With {.AutoEllipsis = True}
        Place(GroupBolla, LinkLabCliente, "LinkLabCliente", 265, 47, 245, 18, "")
        Me.labConsData = New Label() : Me.txbConsData = New TextBox()
        Place(GroupBolla, labConsData, "labConsData", 8, 75, 60, 18, "Liefertermin")
        Place(GroupBolla, txbConsData, "txbConsData", 70, 72, 80, 20)
        Me.labConsNote = New Label() : Me.txbConsNote = New TextBox() With {.MaxLength = 50}
        Place(GroupBolla, labConsNote, "labConsNote", 160, 75, 45, 18, "Noten")
        Place(GroupBolla, txbConsNote, "txbConsNote", 205, 72, 305, 20)
        Me.labOpeartore = New Label() : Me.ComboOperatore = New ComboBox()
        Place(GroupBolla, labOpeartore, "labOpeartore", 8, 103, 60, 18, "Operator")
        Place(GroupBolla, ComboOperatore, "ComboOperatore", 70, 100, 180, 21)
        Me.labPagamID = New Label() : Me.ComboPagamID = New ComboBox()
        Place(GroupBolla, labPagamID, "labPagamID", 260, 103, 55, 18, "Zahlung")
        Place(GroupBolla, ComboPagamID, "ComboPagamID", 315, 100, 195, 21)
        Me.labAgente = New Label() : Me.ComboAgente = New ComboBox()
        Place(GroupBolla, labAgente, "labAgente", 8, 131, 60, 18, "Vertreter")
        Place(GroupBolla, ComboAgente, "ComboAgente", 70, 128, 180, 21)
        Me.labCausaleTrasp = New Label() : Me.ComboCausaleTrasp = New ComboBox()
        Place(GroupBolla, labCausaleTrasp, "labCausaleTrasp", 260, 131, 55, 18, "Grund")
        Place(GroupBolla, ComboCausaleTrasp, "ComboCausaleTrasp", 315, 128, 195, 21)
        Me.butDisplayOrd = New Button() With {.Visible = False, .Enabled = False}
        Place(GroupBolla, butDisplayOrd, "butDisplayOrd", 8, 158, 140, 24, "Bestellungen")

        '--- cash sale and distinta: price list, language, operator (over the header) -----------------
        Me.GroupCommessa = New GroupBox() With {.Enabled = False}
        Place(Me, GroupCommessa, "GroupCommessa", 4, 46, 520, 190, "Barverkauf / Distinta")
        Me.ComboListino = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .DataSource = DsBolle1.TabListePrezzi, .DisplayMember = "ID"}
        Me.ComboLingua = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Me.ComboOperatore1 = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .DataSource = New DataView(DsBolle1.TabOperatori), .DisplayMember = "ID"}
        Place(GroupCommessa, New Label(), "labListino", 8, 27, 80, 18, "Preisliste")
        Place(GroupCommessa, ComboListino, "ComboListino", 90, 24, 150, 21)
        Place(GroupCommessa, New Label(), "labLingua", 8, 55, 80, 18, "Sprache")
        Place(GroupCommessa, ComboLingua, "ComboLingua", 90, 52, 150, 21)
        Place(GroupCommessa, New Label(), "labOperatore1", 8, 83, 80, 18, "Operator")
        Place(GroupCommessa, ComboOperatore1, "ComboOperatore1", 90, 80, 150, 21)
        Me.CheckPrezziA1_Cash = New CheckBox()
        Place(GroupCommessa, CheckPrezziA1_Cash, "CheckPrezziA1_Cash", 260, 24, 100, 22, "Preise A1")
        Me.butPrezziOK = New Button()
        Place(GroupCommessa, butPrezziOK, "butPrezziOK", 90, 120, 150, 26, "OK")

        '--- sign and layout ---------------------------------------------------------------------------
        Me.GroupInsegna = New GroupBox()
        Place(Me, GroupInsegna, "GroupInsegna", 528, 46, 200, 190, "Firmenschild")
        Me.ComboInsegnaLayout = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Place(GroupInsegna, ComboInsegnaLayout, "ComboInsegnaLayout", 8, 18, 184, 21)
        Me.pibLogoInsegna = New PictureBox() With {.SizeMode = PictureBoxSizeMode.Zoom}
        Place(GroupInsegna, pibLogoInsegna, "pibLogoInsegna", 8, 46, 184, 136)

        '--- selection of the notes shown (browse) and shipping (input), in the same place -------------
        Me.GroupOptions = New GroupBox()
        Place(Me, GroupOptions, "GroupOptions", 732, 46, 524, 190, "Auswahl")
        Me.labDataDa = New Label() : Me.DateTimeDa = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Me.DateTimeA = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Place(GroupOptions, labDataDa, "labDataDa", 10, 25, 60, 18, "von - bis")
        Place(GroupOptions, DateTimeDa, "DateTimeDa", 75, 22, 110, 20)
        Place(GroupOptions, DateTimeA, "DateTimeA", 195, 22, 110, 20)
        Me.CheckCliente = New CheckBox()
        Place(GroupOptions, CheckCliente, "CheckCliente", 320, 22, 180, 22, "nur ein Kunde")
        Me.RadioAll = New RadioButton() : Me.RadioDaEvadere = New RadioButton() : Me.RadioEvaso = New RadioButton()
        Place(GroupOptions, RadioAll, "RadioAll", 10, 60, 110, 22, "alle")
        Place(GroupOptions, RadioDaEvadere, "RadioDaEvadere", 125, 60, 130, 22, "nicht verrechnet")
        Place(GroupOptions, RadioEvaso, "RadioEvaso", 260, 60, 110, 22, "verrechnet")
        Me.butEnableEdit = New Button() : Me.butDelete = New Button() : Me.butClose = New Button()
        Place(GroupOptions, butEnableEdit, "butEnableEdit", 10, 150, 110, 26, "Anzeigen")
        Place(GroupOptions, butDelete, "butDelete", 125, 150, 110, 26, "Löschen")
        Place(GroupOptions, butClose, "butClose", 404, 150, 110, 26, "Schliessen")

        Me.GroupSpedizione = New GroupBox()
        Place(Me, GroupSpedizione, "GroupSpedizione", 732, 46, 524, 190, "Spedition")
        Me.labVettore = New Label() : Me.ComboVettore = New ComboBox()
        Place(GroupSpedizione, labVettore, "labVettore", 8, 21, 60, 18, "Spediteur")
        Place(GroupSpedizione, ComboVettore, "ComboVettore", 70, 18, 180, 21)
        Me.labPorto = New Label() : Me.ComboPorto = New ComboBox()
        Place(GroupSpedizione, labPorto, "labPorto", 260, 21, 50, 18, "Fracht")
        Place(GroupSpedizione, ComboPorto, "ComboPorto", 315, 18, 200, 21)
        Me.labColli = New Label() : Me.txbColli = New TextBox()
        Place(GroupSpedizione, labColli, "labColli", 8, 47, 60, 18, "Kolli")
        Place(GroupSpedizione, txbColli, "txbColli", 70, 44, 70, 20)
        Me.labPeso = New Label() : Me.txbPeso = New TextBox()
        Place(GroupSpedizione, labPeso, "labPeso", 150, 47, 55, 18, "Gewicht")
        Place(GroupSpedizione, txbPeso, "txbPeso", 205, 44, 70, 20)
        Me.GroupDestinazione = New GroupBox()
        Place(GroupSpedizione, GroupDestinazione, "GroupDestinazione", 6, 68, 512, 118, "Bestimmungsort")
        Me.labSpedCli = New Label() : Me.ComboPoolCli = New ComboBox()
        Place(GroupDestinazione, labSpedCli, "labSpedCli", 6, 17, 55, 18, "Poolkunde")
        Place(GroupDestinazione, ComboPoolCli, "ComboPoolCli", 62, 14, 200, 21)
        Me.butAnaSpedizione = New Button()
        Place(GroupDestinazione, butAnaSpedizione, "butAnaSpedizione", 380, 12, 126, 22, "Kundenadresse")
        Me.labSpedNome = New Label() : Me.txbSpedNome = New TextBox() With {.MaxLength = 70}
        Place(GroupDestinazione, labSpedNome, "labSpedNome", 6, 41, 55, 18, "Name")
        Place(GroupDestinazione, txbSpedNome, "txbSpedNome", 62, 38, 250, 20)
        Me.labSpedInd = New Label() : Me.txbSpedInd = New TextBox() With {.MaxLength = 50}
        Place(GroupDestinazione, labSpedInd, "labSpedInd", 316, 41, 50, 18, "Adresse")
        Place(GroupDestinazione, txbSpedInd, "txbSpedInd", 366, 38, 140, 20)
        Me.labSpedLoc = New Label() : Me.txbSpedLoc = New TextBox() With {.MaxLength = 50}
        Place(GroupDestinazione, labSpedLoc, "labSpedLoc", 6, 65, 55, 18, "Ort")
        Place(GroupDestinazione, txbSpedLoc, "txbSpedLoc", 62, 62, 150, 20)
        Me.labSpedCap = New Label() : Me.txbSpedCap = New TextBox() With {.MaxLength = 10}
        Place(GroupDestinazione, labSpedCap, "labSpedCap", 216, 65, 30, 18, "PLZ")
        Place(GroupDestinazione, txbSpedCap, "txbSpedCap", 246, 62, 55, 20)
        Me.labSpedProv = New Label() : Me.txbSpedProv = New TextBox() With {.MaxLength = 10}
        Place(GroupDestinazione, labSpedProv, "labSpedProv", 304, 65, 32, 18, "Prov.")
        Place(GroupDestinazione, txbSpedProv, "txbSpedProv", 336, 62, 40, 20)
        Me.labSpedNaz = New Label() : Me.ComboSpedNaz = New ComboBox()
        Place(GroupDestinazione, labSpedNaz, "labSpedNaz", 380, 65, 32, 18, "Land")
        Place(GroupDestinazione, ComboSpedNaz, "ComboSpedNaz", 412, 62, 94, 21)
        Me.labSpedTel = New Label() : Me.txbSpedTel = New TextBox() With {.MaxLength = 30}
        Place(GroupDestinazione, labSpedTel, "labSpedTel", 6, 91, 55, 18, "Telefon")
        Place(GroupDestinazione, txbSpedTel, "txbSpedTel", 62, 88, 150, 20)
        Me.labSpedEmail = New Label() : Me.txbSpedEmail = New TextBox()
        Place(GroupDestinazione, labSpedEmail, "labSpedEmail", 216, 91, 45, 18, "Email")
        Place(GroupDestinazione, txbSpedEmail, "txbSpedEmail", 262, 88, 244, 20)

        '--- bindings of the header controls to the current note ----------------------------------------
        Bind(txbDocID, "ID") : Bind(txbDocNum, "Numero") : Bind(txbDocData, "Data", "d") : Bind(txbClienteID, "CliID")
        Bind(txbConsData, "ConsegnaData", "d") : Bind(txbConsNote, "ConsegnaNote")
        ' Under Mono a binding does not follow a value of its current row changed in the table (the ID
        ' the insert gives a new note): the ID box, which sets SelectedBollaID, then reads it again.
        AddHandler DataViewBolle.ListChanged, Sub(s, e) If e.ListChangedType = ListChangedType.ItemChanged AndAlso BindingContext(DataViewBolle).Position > -1 Then txbDocID.DataBindings(0).ReadValue()
        LookupCombo(ComboOperatore, DsBolle1.TabOperatori, "ID", "OperatoreID")
        LookupCombo(ComboPagamID, DsBolle1.TabPagamenti, "DescDeu", "PagamentoID")
        LookupCombo(ComboAgente, DsBolle1.TabAgenti, "Cognome", "AgenteID")
        LookupCombo(ComboCausaleTrasp, DsBolle1.TabCauTrasp, "DescDeu", "CausaleTraspID")
        LookupCombo(ComboVettore, DsBolle1.TabVettori, "RagioneSoc", "VettoreID")
        LookupCombo(ComboPorto, DsBolle1.TabPorto, "DescDeu", "Porto")
        LookupCombo(ComboPoolCli, DataViewCliPool, "RagioneSoc", "PoolCliID")
        For Each c As System.Windows.Forms.Control In New System.Windows.Forms.Control() {txbColli, txbPeso, txbSpedNome, txbSpedInd, txbSpedCap, txbSpedLoc,
                                                                                        txbSpedProv, txbSpedTel, txbSpedEmail, ComboSpedNaz}
            Bind(c, c.Name.Replace("txb", "").Replace("Combo", ""))
        Next

        '--- the notes: 0 ID, 1 Data, 2 Numero, 3 type, 4 CliID, 5 RagioneSoc, 6 pool customer, 7 invoice,
        '    8 Preparato, 9 Evaso --------------------------------------------------------------------------
        Me.DataGridBolle = New DataGrid() With {.CaptionVisible = False, .ReadOnly = True, .DataSource = DataViewBolle, .ContextMenu = ContextMenuBolle}
        CType(Me.DataGridBolle, ISupportInitialize).BeginInit()
        Place(Me, DataGridBolle, "DataGridBolle", 4, 240, 1252, 190)
        Dim style1 As New DataGridTableStyle() With {.MappingName = CType(DataViewBolle, ITypedList).GetListName(Nothing), .ReadOnly = True,
                                                     .AllowSorting = False, .AlternatingBackColor = Color.FromArgb(255, 255, 230)}
        Me.DataGridComboBoxColumn1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn18 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn19 = New DataGridTextBoxColumn()
        style1.GridColumnStyles.AddRange(New DataGridColumnStyle() {
            GridCol(New DataGridTextBoxColumn(), "ID", "Zähler", 60), GridCol(New DataGridTextBoxColumn(), "Data", "Datum", 80, "d"),
            GridCol(New DataGridTextBoxColumn(), "Numero", "Nummer", 60), GridCol(DataGridComboBoxColumn1, "CauPartiID", "Dokument", 130),
            GridCol(New DataGridTextBoxColumn(), "CliID", "K.Nr.", 60), GridCol(New DataGridTextBoxColumn(), "RagioneSoc", "Firma", 300),
            GridCol(DataGridTextBoxColumn18, "PoolCliDesc", "Poolkunde", 200), GridCol(DataGridTextBoxColumn19, "Fattura", "Rechnung", 90),
            GridCol(New DataGridBoolColumn() With {.AllowNull = False}, "Preparato", "bereit", 50),
            GridCol(New DataGridBoolColumn() With {.AllowNull = False}, "Evaso", "erledigt", 50)})
        Me.DataGridBolle.TableStyles.Add(style1)

        '--- article selection ---------------------------------------------------------------------------
        Me.GroupSelArt = New GroupBox()
        Place(Me, GroupSelArt, "GroupSelArt", 4, 434, 392, 428, "Artikel")
        Me.ComboProdCat = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Place(GroupSelArt, ComboProdCat, "ComboProdCat", 8, 18, 250, 21)
        Me.ComboGruppo = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 24}
        Place(GroupSelArt, ComboGruppo, "ComboGruppo", 8, 44, 250, 21)
        Me.ComboMisura = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 24}
        Place(GroupSelArt, ComboMisura, "ComboMisura", 8, 70, 122, 21)
        Me.ComboColore = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 24}
        Place(GroupSelArt, ComboColore, "ComboColore", 136, 70, 122, 21)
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
        Me.ListViewArt.Columns.AddRange(New ColumnHeader() {ColumnHeader1, ColumnHeader2, ColumnHeader3, ColumnHeader4})
        Me.pibFoto = New PictureBox() With {.SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        Place(GroupSelArt, pibFoto, "pibFoto", 8, 338, 376, 84)

        '--- the lines: 0 ModID, 1 MisID, 2 ColID, 3 DescMod, 4 DescMis, 5 DescCol, 6 Quantita, 7 Prezzo,
        '    8 Importo, 9 Sconto, 10 QEvaso, 11 Note -----------------------------------------------------------
        Me.DataGridBolleDetail = New ControlsDorribex.BelvevikDataGrid() With {.DataSource = DataViewDetail, .ContextMenu = ContextBolleDetail, .CaptionText = ""}
        CType(Me.DataGridBolleDetail, ISupportInitialize).BeginInit()
        Place(Me, DataGridBolleDetail, "DataGridBolleDetail", 400, 434, 856, 380)
        Me.DataGridTableStyle2 = New DataGridTableStyle() With {.MappingName = CType(DataViewDetail, ITypedList).GetListName(Nothing), .AllowSorting = False,
                                                                .RowHeaderWidth = 40}
        Me.DataGridTextBoxColumn6 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn7 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn9 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn11 = New DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New DataGridTextBoxColumn() : Me.DataGridTextBoxColumn14 = New DataGridTextBoxColumn() With {.ReadOnly = True}
        Me.DataGridTextBoxColumn16 = New DataGridTextBoxColumn() With {.ReadOnly = True} : Me.DataGridTextBoxColumn17 = New DataGridTextBoxColumn()
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New DataGridColumnStyle() {
            GridCol(DataGridTextBoxColumn6, "ModID", "Kodex", 70), GridCol(DataGridTextBoxColumn7, "MisID", "Mass", 40),
            GridCol(DataGridTextBoxColumn8, "ColID", "Ausf.", 40), GridCol(DataGridTextBoxColumn9, "DescMod", "Beschreibung", 200),
            GridCol(DataGridTextBoxColumn10, "DescMis", "Masse", 50), GridCol(DataGridTextBoxColumn11, "DescCol", "Ausführung", 80),
            GridCol(New DataGridTextBoxColumn(), "Quantita", "Menge", 50), GridCol(DataGridTextBoxColumn13, "Prezzo", "Preis", 60, "0.00"),
            GridCol(DataGridTextBoxColumn14, "Importo", "Betrag", 70, "#,##0.00"), GridCol(DataGridTextBoxColumn17, "Sconto", "Rabatt", 45, "0.##%"),
            GridCol(DataGridTextBoxColumn16, "QEvaso", "geliefert", 50), GridCol(New DataGridTextBoxColumn(), "Note", "Noten", 120)})
        Me.DataGridBolleDetail.TableStyles.Add(Me.DataGridTableStyle2)

        '--- document text over the lower part of the lines ---------------------------------------------
        Me.PanelTestoDoc = New Panel() With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False}
        Place(Me, PanelTestoDoc, "PanelTestoDoc", 400, 662, 600, 152)
        Me.txbTestoDoc = New TextBox() With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .MaxLength = 4000, .Dock = DockStyle.Fill, .Name = "txbTestoDoc"}
        Me.PanelTestoDoc.Controls.Add(Me.txbTestoDoc)
        Bind(txbTestoDoc, "TestoDoc")

        '--- totals and links under the lines -------------------------------------------------------------
        Me.Panel1 = New Panel()
        Place(Me, Panel1, "Panel1", 400, 818, 856, 40)
        Me.LinkTestoDoc = New LinkLabel()
        Place(Panel1, LinkTestoDoc, "LinkTestoDoc", 4, 12, 100, 18, "Dokumenttext")
        Me.labSconto = New Label() : Me.txbSconto = New TextBox() With {.Text = "0", .TextAlign = HorizontalAlignment.Right}
        Place(Panel1, labSconto, "labSconto", 230, 12, 60, 18, "Rabatt %")
        Place(Panel1, txbSconto, "txbSconto", 290, 9, 45, 20)
        Me.labTotaleBolla = New Label() With {.TextAlign = ContentAlignment.MiddleRight, .Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)}
        Place(Panel1, labTotaleBolla, "labTotaleBolla", 600, 8, 250, 24, "")

        '--- the form -------------------------------------------------------------------------------------
        Me.Controls.Add(Me.ToolBar1)
        Me.PanelTestoDoc.BringToFront()
        Me.GroupBolla.BringToFront()
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(1262, 866)
        Me.Menu = Me.MainMenu1
        Me.Name = "BolleForm"
        Me.Text = "Lieferscheine"
        Me.StartPosition = FormStartPosition.CenterScreen

        CType(Me.DataGridBolle, ISupportInitialize).EndInit()
        CType(Me.DataGridBolleDetail, ISupportInitialize).EndInit()
        MonoCompat.DataGridListReset.Attach(Me)
        MonoCompat.DataGridCellMove.Attach(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
