Partial Class OrdiniStampa
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdiniStampa))
        Me.daOrdini = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.daOrdiniDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.DataGridOrdini = New System.Windows.Forms.DataGrid()
        Me.ContextMenuOrdini = New System.Windows.Forms.ContextMenu()
        Me.DataViewOrdini = New System.Data.DataView()
        Me.DsOrdini1 = New dsOrdini()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn1 = New OrdiniStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn2 = New OrdiniStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn3 = New OrdiniStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn4 = New OrdiniStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn25 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New OrdiniStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn6 = New OrdiniStampa.DataGridNoActiveCellColumn()
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridBoolColumn2 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridOrdiniDetail = New System.Windows.Forms.DataGrid()
        Me.DataViewOrdiniDetail = New System.Data.DataView()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn24 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn23 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn26 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.butSelData = New System.Windows.Forms.Button()
        Me.CheckCliente = New System.Windows.Forms.CheckBox()
        Me.RadioEvaso = New System.Windows.Forms.RadioButton()
        Me.RadioPreparato = New System.Windows.Forms.RadioButton()
        Me.RadioDaEvadere = New System.Windows.Forms.RadioButton()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.butStampa = New System.Windows.Forms.Button()
        Me.butPageSetup = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.GroupSetupPage = New System.Windows.Forms.GroupBox()
        Me.butFontSetup = New System.Windows.Forms.Button()
        Me.GroupPrtOptions = New System.Windows.Forms.GroupBox()
        Me.CheckFotoModello = New System.Windows.Forms.CheckBox()
        Me.CheckQtaInTesta = New System.Windows.Forms.CheckBox()
        Me.labNbrOfCopies = New System.Windows.Forms.Label()
        Me.NumericNbrOfCopies = New System.Windows.Forms.NumericUpDown()
        Me.GroupSortRighe = New System.Windows.Forms.GroupBox()
        Me.RadioSortColModMis = New System.Windows.Forms.RadioButton()
        Me.RadioSortGruppoMod = New System.Windows.Forms.RadioButton()
        Me.RadioSortGruppoCol = New System.Windows.Forms.RadioButton()
        Me.RadioNoSortRighe = New System.Windows.Forms.RadioButton()
        Me.CheckSavePaper = New System.Windows.Forms.CheckBox()
        Me.CheckCliPosBusta = New System.Windows.Forms.CheckBox()
        Me.CheckCliOnlyName = New System.Windows.Forms.CheckBox()
        Me.CheckLogoDitta = New System.Windows.Forms.CheckBox()
        Me.GroupTipoOrdine = New System.Windows.Forms.GroupBox()
        Me.butNewOrdineFromView = New System.Windows.Forms.Button()
        Me.RadioRimanenzaLavoro = New System.Windows.Forms.RadioButton()
        Me.RadioOrdineLavoro = New System.Windows.Forms.RadioButton()
        Me.RadioOrdineConferma = New System.Windows.Forms.RadioButton()
        Me.RadioRimanenzaCliente = New System.Windows.Forms.RadioButton()
        Me.RadioOrdineCliente = New System.Windows.Forms.RadioButton()
        Me.butPreview = New System.Windows.Forms.Button()
        Me.daTabPorto = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabPagamenti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.butPDF = New System.Windows.Forms.Button()
        Me.daTabTipoMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.GroupSelData = New System.Windows.Forms.GroupBox()
        Me.butSelDataOk = New System.Windows.Forms.Button()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.daTabCauParti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.daTabVettori = New System.Data.SqlClient.SqlDataAdapter()
        CType(Me.DataGridOrdini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupOptions.SuspendLayout()
        Me.GroupSetupPage.SuspendLayout()
        Me.GroupPrtOptions.SuspendLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSortRighe.SuspendLayout()
        Me.GroupTipoOrdine.SuspendLayout()
        Me.GroupSelData.SuspendLayout()
        Me.SuspendLayout()
        '
        'daOrdini
        '
        Me.daOrdini.SelectCommand = Me.SqlSelectCommand1
        Me.daOrdini.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Ordini", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("MagID", "MagID"), New System.Data.Common.DataColumnMapping("BollaID", "BollaID"), New System.Data.Common.DataColumnMapping("ConsegnaData", "ConsegnaData"), New System.Data.Common.DataColumnMapping("ConsegnaNote", "ConsegnaNote"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("CausaleTraspID", "CausaleTraspID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("Colli", "Colli"), New System.Data.Common.DataColumnMapping("Peso", "Peso"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("Preparato", "Preparato"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.[DateTime], 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.[DateTime], 8, "Data")})
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'daOrdiniDetail
        '
        Me.daOrdiniDetail.SelectCommand = Me.SqlSelectCommand2
        Me.daOrdiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("QPreparato", "QPreparato"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("OffDetailID", "OffDetailID"), New System.Data.Common.DataColumnMapping("OffID", "OffID")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.[DateTime], 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.[DateTime], 8, "Data")})
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand3
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("CliForSiglaID", "CliForSiglaID"), New System.Data.Common.DataColumnMapping("Libero2ID", "Libero2ID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        Me.SqlSelectCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.[Int], 4, "ID")})
        '
        'DataGridOrdini
        '
        Me.DataGridOrdini.AllowNavigation = False
        Me.DataGridOrdini.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOrdini.CaptionText = "Bestellungen"
        Me.DataGridOrdini.ContextMenu = Me.ContextMenuOrdini
        Me.DataGridOrdini.DataMember = ""
        Me.DataGridOrdini.DataSource = Me.DataViewOrdini
        Me.DataGridOrdini.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdini.Location = New System.Drawing.Point(8, 56)
        Me.DataGridOrdini.Name = "DataGridOrdini"
        Me.DataGridOrdini.Size = New System.Drawing.Size(1168, 350)
        Me.DataGridOrdini.TabIndex = 0
        Me.DataGridOrdini.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataViewOrdini
        '
        Me.DataViewOrdini.AllowDelete = False
        Me.DataViewOrdini.AllowEdit = False
        Me.DataViewOrdini.Table = Me.DsOrdini1.Ordini
        '
        'DsOrdini1
        '
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsOrdini1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridTableStyle1.DataGrid = Me.DataGridOrdini
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn25, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridBoolColumn1, Me.DataGridBoolColumn2, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn9})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "Ordini"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Zähler"
        Me.DataGridTextBoxColumn1.MappingName = "ID"
        Me.DataGridTextBoxColumn1.Width = 60
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Datum"
        Me.DataGridTextBoxColumn2.MappingName = "Data"
        Me.DataGridTextBoxColumn2.Width = 75
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "K.Nr."
        Me.DataGridTextBoxColumn3.MappingName = "CliID"
        Me.DataGridTextBoxColumn3.Width = 65
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Firma"
        Me.DataGridTextBoxColumn4.MappingName = "RagioneSoc"
        Me.DataGridTextBoxColumn4.Width = 260
        '
        'DataGridTextBoxColumn25
        '
        Me.DataGridTextBoxColumn25.Format = ""
        Me.DataGridTextBoxColumn25.FormatInfo = Nothing
        Me.DataGridTextBoxColumn25.HeaderText = "Poolkunde"
        Me.DataGridTextBoxColumn25.MappingName = "PoolCliDesc"
        Me.DataGridTextBoxColumn25.NullText = ""
        Me.DataGridTextBoxColumn25.Width = 70
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "L.Termin"
        Me.DataGridTextBoxColumn5.MappingName = "ConsegnaData"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 80
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "L.Noten"
        Me.DataGridTextBoxColumn6.MappingName = "ConsegnaNote"
        Me.DataGridTextBoxColumn6.Width = 120
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "bereit"
        Me.DataGridBoolColumn1.MappingName = "Preparato"
        Me.DataGridBoolColumn1.Width = 50
        '
        'DataGridBoolColumn2
        '
        Me.DataGridBoolColumn2.HeaderText = "erledigt"
        Me.DataGridBoolColumn2.MappingName = "Evaso"
        Me.DataGridBoolColumn2.Width = 50
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Best.Betrag"
        Me.DataGridTextBoxColumn11.MappingName = "TotOrdine"
        Me.DataGridTextBoxColumn11.Width = 75
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Zahlung"
        Me.DataGridTextBoxColumn7.MappingName = "PagamentoID"
        Me.DataGridTextBoxColumn7.Width = 66
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Spedition"
        Me.DataGridTextBoxColumn8.MappingName = "VettoreID"
        Me.DataGridTextBoxColumn8.Width = 84
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Auftr-Rechn."
        Me.DataGridTextBoxColumn10.MappingName = "BollaID"
        Me.DataGridTextBoxColumn10.NullText = ""
        Me.DataGridTextBoxColumn10.Width = 68
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Operator"
        Me.DataGridTextBoxColumn9.MappingName = "OperatoreID"
        Me.DataGridTextBoxColumn9.Width = 60
        '
        'DataGridOrdiniDetail
        '
        Me.DataGridOrdiniDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOrdiniDetail.DataMember = ""
        Me.DataGridOrdiniDetail.DataSource = Me.DataViewOrdiniDetail
        Me.DataGridOrdiniDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdiniDetail.Location = New System.Drawing.Point(8, 406)
        Me.DataGridOrdiniDetail.Name = "DataGridOrdiniDetail"
        Me.DataGridOrdiniDetail.Size = New System.Drawing.Size(952, 243)
        Me.DataGridOrdiniDetail.TabIndex = 1
        Me.DataGridOrdiniDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataViewOrdiniDetail
        '
        Me.DataViewOrdiniDetail.AllowDelete = False
        Me.DataViewOrdiniDetail.AllowEdit = False
        Me.DataViewOrdiniDetail.Table = Me.DsOrdini1.OrdiniDetail
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridTableStyle2.DataGrid = Me.DataGridOrdiniDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn20, Me.DataGridTextBoxColumn24, Me.DataGridTextBoxColumn23, Me.DataGridTextBoxColumn22, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn26})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "OrdiniDetail"
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn12.MappingName = "ModID"
        Me.DataGridTextBoxColumn12.Width = 55
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.MappingName = "MisID"
        Me.DataGridTextBoxColumn13.Width = 35
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.MappingName = "ColID"
        Me.DataGridTextBoxColumn14.Width = 35
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn15.MappingName = "DescMod"
        Me.DataGridTextBoxColumn15.Width = 158
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.MappingName = "DescMis"
        Me.DataGridTextBoxColumn16.Width = 45
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.MappingName = "DescCol"
        Me.DataGridTextBoxColumn17.Width = 75
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "Menge"
        Me.DataGridTextBoxColumn18.MappingName = "Quantita"
        Me.DataGridTextBoxColumn18.Width = 50
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Preis"
        Me.DataGridTextBoxColumn19.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn19.Width = 60
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.HeaderText = "Betrag"
        Me.DataGridTextBoxColumn20.MappingName = "Importo"
        Me.DataGridTextBoxColumn20.Width = 75
        '
        'DataGridTextBoxColumn24
        '
        Me.DataGridTextBoxColumn24.Format = "0.00%"
        Me.DataGridTextBoxColumn24.FormatInfo = Nothing
        Me.DataGridTextBoxColumn24.HeaderText = "Skonto"
        Me.DataGridTextBoxColumn24.MappingName = "Sconto"
        Me.DataGridTextBoxColumn24.Width = 48
        '
        'DataGridTextBoxColumn23
        '
        Me.DataGridTextBoxColumn23.Format = ""
        Me.DataGridTextBoxColumn23.FormatInfo = Nothing
        Me.DataGridTextBoxColumn23.HeaderText = "geliefert"
        Me.DataGridTextBoxColumn23.MappingName = "QEvaso"
        Me.DataGridTextBoxColumn23.Width = 54
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "L.BestNr"
        Me.DataGridTextBoxColumn22.MappingName = "OrdiniForID"
        Me.DataGridTextBoxColumn22.Width = 50
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.HeaderText = "Noten"
        Me.DataGridTextBoxColumn21.MappingName = "Note"
        Me.DataGridTextBoxColumn21.NullText = ""
        Me.DataGridTextBoxColumn21.Width = 110
        '
        'DataGridTextBoxColumn26
        '
        Me.DataGridTextBoxColumn26.Format = ""
        Me.DataGridTextBoxColumn26.FormatInfo = Nothing
        Me.DataGridTextBoxColumn26.HeaderText = "Gruppe"
        Me.DataGridTextBoxColumn26.MappingName = "Gruppo"
        Me.DataGridTextBoxColumn26.Width = 140
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.Plum
        Me.GroupOptions.Controls.Add(Me.butSelData)
        Me.GroupOptions.Controls.Add(Me.CheckCliente)
        Me.GroupOptions.Controls.Add(Me.RadioEvaso)
        Me.GroupOptions.Controls.Add(Me.RadioPreparato)
        Me.GroupOptions.Controls.Add(Me.RadioDaEvadere)
        Me.GroupOptions.Controls.Add(Me.RadioAll)
        Me.GroupOptions.Location = New System.Drawing.Point(320, 8)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(856, 48)
        Me.GroupOptions.TabIndex = 29
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Bestellungen Auswahl:"
        '
        'butSelData
        '
        Me.butSelData.BackColor = System.Drawing.Color.Thistle
        Me.butSelData.Location = New System.Drawing.Point(8, 16)
        Me.butSelData.Name = "butSelData"
        Me.butSelData.Size = New System.Drawing.Size(80, 23)
        Me.butSelData.TabIndex = 13
        Me.butSelData.Text = "Zeitraum"
        Me.ToolTip1.SetToolTip(Me.butSelData, "Zeitraum ändern")
        Me.butSelData.UseVisualStyleBackColor = False
        '
        'CheckCliente
        '
        Me.CheckCliente.AutoSize = True
        Me.CheckCliente.Location = New System.Drawing.Point(120, 19)
        Me.CheckCliente.Name = "CheckCliente"
        Me.CheckCliente.Size = New System.Drawing.Size(118, 17)
        Me.CheckCliente.TabIndex = 4
        Me.CheckCliente.Text = "einzelner Kunde"
        Me.ToolTip1.SetToolTip(Me.CheckCliente, "Es werden alle Dokumente des gewählten Kunden angezeigt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Zeitraumbegrenzung fäll" &
        "t weg)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'RadioEvaso
        '
        Me.RadioEvaso.AutoSize = True
        Me.RadioEvaso.Location = New System.Drawing.Point(757, 18)
        Me.RadioEvaso.Name = "RadioEvaso"
        Me.RadioEvaso.Size = New System.Drawing.Size(75, 17)
        Me.RadioEvaso.TabIndex = 3
        Me.RadioEvaso.Text = "Erledigte"
        '
        'RadioPreparato
        '
        Me.RadioPreparato.AutoSize = True
        Me.RadioPreparato.Location = New System.Drawing.Point(624, 18)
        Me.RadioPreparato.Name = "RadioPreparato"
        Me.RadioPreparato.Size = New System.Drawing.Size(107, 17)
        Me.RadioPreparato.TabIndex = 2
        Me.RadioPreparato.Text = "Bereitgestellte"
        '
        'RadioDaEvadere
        '
        Me.RadioDaEvadere.AutoSize = True
        Me.RadioDaEvadere.Location = New System.Drawing.Point(533, 18)
        Me.RadioDaEvadere.Name = "RadioDaEvadere"
        Me.RadioDaEvadere.Size = New System.Drawing.Size(63, 17)
        Me.RadioDaEvadere.TabIndex = 1
        Me.RadioDaEvadere.Text = "Offene"
        '
        'RadioAll
        '
        Me.RadioAll.AutoSize = True
        Me.RadioAll.Checked = True
        Me.RadioAll.Location = New System.Drawing.Point(451, 19)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(46, 17)
        Me.RadioAll.TabIndex = 0
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "Alle"
        '
        'butStampa
        '
        Me.butStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butStampa.Image = CType(resources.GetObject("butStampa.Image"), System.Drawing.Image)
        Me.butStampa.Location = New System.Drawing.Point(1144, 723)
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(32, 32)
        Me.butStampa.TabIndex = 31
        Me.butStampa.UseVisualStyleBackColor = False
        '
        'butPageSetup
        '
        Me.butPageSetup.BackColor = System.Drawing.Color.Thistle
        Me.butPageSetup.Location = New System.Drawing.Point(8, 20)
        Me.butPageSetup.Name = "butPageSetup"
        Me.butPageSetup.Size = New System.Drawing.Size(136, 24)
        Me.butPageSetup.TabIndex = 32
        Me.butPageSetup.Text = "Papier, Ränder"
        Me.butPageSetup.UseVisualStyleBackColor = False
        '
        'GroupSetupPage
        '
        Me.GroupSetupPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupSetupPage.BackColor = System.Drawing.Color.Plum
        Me.GroupSetupPage.Controls.Add(Me.butFontSetup)
        Me.GroupSetupPage.Controls.Add(Me.butPageSetup)
        Me.GroupSetupPage.Location = New System.Drawing.Point(936, 10)
        Me.GroupSetupPage.Name = "GroupSetupPage"
        Me.GroupSetupPage.Size = New System.Drawing.Size(153, 88)
        Me.GroupSetupPage.TabIndex = 33
        Me.GroupSetupPage.TabStop = False
        Me.GroupSetupPage.Text = "Seite einrichten"
        '
        'butFontSetup
        '
        Me.butFontSetup.BackColor = System.Drawing.Color.Thistle
        Me.butFontSetup.Location = New System.Drawing.Point(8, 50)
        Me.butFontSetup.Name = "butFontSetup"
        Me.butFontSetup.Size = New System.Drawing.Size(136, 23)
        Me.butFontSetup.TabIndex = 33
        Me.butFontSetup.Text = "Schrift, Font"
        Me.butFontSetup.UseVisualStyleBackColor = False
        '
        'GroupPrtOptions
        '
        Me.GroupPrtOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupPrtOptions.BackColor = System.Drawing.Color.Plum
        Me.GroupPrtOptions.Controls.Add(Me.CheckFotoModello)
        Me.GroupPrtOptions.Controls.Add(Me.CheckQtaInTesta)
        Me.GroupPrtOptions.Controls.Add(Me.labNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.NumericNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.GroupSortRighe)
        Me.GroupPrtOptions.Controls.Add(Me.CheckSavePaper)
        Me.GroupPrtOptions.Controls.Add(Me.GroupSetupPage)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliPosBusta)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliOnlyName)
        Me.GroupPrtOptions.Controls.Add(Me.CheckLogoDitta)
        Me.GroupPrtOptions.Location = New System.Drawing.Point(8, 651)
        Me.GroupPrtOptions.Name = "GroupPrtOptions"
        Me.GroupPrtOptions.Size = New System.Drawing.Size(1096, 104)
        Me.GroupPrtOptions.TabIndex = 34
        Me.GroupPrtOptions.TabStop = False
        Me.GroupPrtOptions.Text = "Layout Optionen"
        '
        'CheckFotoModello
        '
        Me.CheckFotoModello.AutoSize = True
        Me.CheckFotoModello.Location = New System.Drawing.Point(212, 40)
        Me.CheckFotoModello.Name = "CheckFotoModello"
        Me.CheckFotoModello.Size = New System.Drawing.Size(94, 17)
        Me.CheckFotoModello.TabIndex = 34
        Me.CheckFotoModello.Text = "Modellbilder"
        Me.CheckFotoModello.UseVisualStyleBackColor = True
        '
        'CheckQtaInTesta
        '
        Me.CheckQtaInTesta.AutoSize = True
        Me.CheckQtaInTesta.Location = New System.Drawing.Point(212, 76)
        Me.CheckQtaInTesta.Name = "CheckQtaInTesta"
        Me.CheckQtaInTesta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckQtaInTesta.Size = New System.Drawing.Size(134, 17)
        Me.CheckQtaInTesta.TabIndex = 25
        Me.CheckQtaInTesta.Text = "Menge als 1.Spalte"
        Me.CheckQtaInTesta.UseVisualStyleBackColor = True
        '
        'labNbrOfCopies
        '
        Me.labNbrOfCopies.AutoSize = True
        Me.labNbrOfCopies.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNbrOfCopies.Location = New System.Drawing.Point(8, 18)
        Me.labNbrOfCopies.Name = "labNbrOfCopies"
        Me.labNbrOfCopies.Size = New System.Drawing.Size(51, 13)
        Me.labNbrOfCopies.TabIndex = 23
        Me.labNbrOfCopies.Text = "Kopien"
        Me.labNbrOfCopies.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericNbrOfCopies
        '
        Me.NumericNbrOfCopies.Location = New System.Drawing.Point(77, 16)
        Me.NumericNbrOfCopies.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNbrOfCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNbrOfCopies.Name = "NumericNbrOfCopies"
        Me.NumericNbrOfCopies.Size = New System.Drawing.Size(48, 21)
        Me.NumericNbrOfCopies.TabIndex = 24
        Me.NumericNbrOfCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupSortRighe
        '
        Me.GroupSortRighe.Controls.Add(Me.RadioSortColModMis)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortGruppoMod)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortGruppoCol)
        Me.GroupSortRighe.Controls.Add(Me.RadioNoSortRighe)
        Me.GroupSortRighe.Location = New System.Drawing.Point(432, 10)
        Me.GroupSortRighe.Name = "GroupSortRighe"
        Me.GroupSortRighe.Size = New System.Drawing.Size(497, 88)
        Me.GroupSortRighe.TabIndex = 5
        Me.GroupSortRighe.TabStop = False
        Me.GroupSortRighe.Text = "Zeilenreihenfolge"
        '
        'RadioSortColModMis
        '
        Me.RadioSortColModMis.AutoSize = True
        Me.RadioSortColModMis.Location = New System.Drawing.Point(8, 64)
        Me.RadioSortColModMis.Name = "RadioSortColModMis"
        Me.RadioSortColModMis.Size = New System.Drawing.Size(429, 17)
        Me.RadioSortColModMis.TabIndex = 3
        Me.RadioSortColModMis.TabStop = True
        Me.RadioSortColModMis.Text = "nach Gruppe/Modell/Ausführung/Maß (empfohlen für einzelne Modelle)"
        Me.RadioSortColModMis.UseVisualStyleBackColor = True
        '
        'RadioSortGruppoMod
        '
        Me.RadioSortGruppoMod.AutoSize = True
        Me.RadioSortGruppoMod.Location = New System.Drawing.Point(8, 32)
        Me.RadioSortGruppoMod.Name = "RadioSortGruppoMod"
        Me.RadioSortGruppoMod.Size = New System.Drawing.Size(379, 17)
        Me.RadioSortGruppoMod.TabIndex = 2
        Me.RadioSortGruppoMod.Text = "nach Gruppe/Maß/Ausführung/Modell (empfohlen für Krippen)"
        '
        'RadioSortGruppoCol
        '
        Me.RadioSortGruppoCol.AutoSize = True
        Me.RadioSortGruppoCol.Location = New System.Drawing.Point(8, 48)
        Me.RadioSortGruppoCol.Name = "RadioSortGruppoCol"
        Me.RadioSortGruppoCol.Size = New System.Drawing.Size(436, 17)
        Me.RadioSortGruppoCol.TabIndex = 1
        Me.RadioSortGruppoCol.Text = "nach Gruppe/Modell/Maß/Ausführung (empfohlen für Madonnen-Heilige)"
        '
        'RadioNoSortRighe
        '
        Me.RadioNoSortRighe.AutoSize = True
        Me.RadioNoSortRighe.Location = New System.Drawing.Point(8, 16)
        Me.RadioNoSortRighe.Name = "RadioNoSortRighe"
        Me.RadioNoSortRighe.Size = New System.Drawing.Size(101, 17)
        Me.RadioNoSortRighe.TabIndex = 0
        Me.RadioNoSortRighe.Text = "nach Eingabe"
        '
        'CheckSavePaper
        '
        Me.CheckSavePaper.Location = New System.Drawing.Point(212, 58)
        Me.CheckSavePaper.Name = "CheckSavePaper"
        Me.CheckSavePaper.Size = New System.Drawing.Size(128, 18)
        Me.CheckSavePaper.TabIndex = 4
        Me.CheckSavePaper.Text = "Papiersparmodus"
        '
        'CheckCliPosBusta
        '
        Me.CheckCliPosBusta.Location = New System.Drawing.Point(11, 76)
        Me.CheckCliPosBusta.Name = "CheckCliPosBusta"
        Me.CheckCliPosBusta.Size = New System.Drawing.Size(166, 18)
        Me.CheckCliPosBusta.TabIndex = 3
        Me.CheckCliPosBusta.Text = "Position Kuvertfenster"
        '
        'CheckCliOnlyName
        '
        Me.CheckCliOnlyName.Location = New System.Drawing.Point(11, 58)
        Me.CheckCliOnlyName.Name = "CheckCliOnlyName"
        Me.CheckCliOnlyName.Size = New System.Drawing.Size(136, 18)
        Me.CheckCliOnlyName.TabIndex = 2
        Me.CheckCliOnlyName.Text = "nur Kunden Name"
        '
        'CheckLogoDitta
        '
        Me.CheckLogoDitta.Location = New System.Drawing.Point(11, 40)
        Me.CheckLogoDitta.Name = "CheckLogoDitta"
        Me.CheckLogoDitta.Size = New System.Drawing.Size(136, 18)
        Me.CheckLogoDitta.TabIndex = 0
        Me.CheckLogoDitta.Text = "Firmenlogo"
        '
        'GroupTipoOrdine
        '
        Me.GroupTipoOrdine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupTipoOrdine.BackColor = System.Drawing.Color.Plum
        Me.GroupTipoOrdine.Controls.Add(Me.butNewOrdineFromView)
        Me.GroupTipoOrdine.Controls.Add(Me.RadioRimanenzaLavoro)
        Me.GroupTipoOrdine.Controls.Add(Me.RadioOrdineLavoro)
        Me.GroupTipoOrdine.Controls.Add(Me.RadioOrdineConferma)
        Me.GroupTipoOrdine.Controls.Add(Me.RadioRimanenzaCliente)
        Me.GroupTipoOrdine.Controls.Add(Me.RadioOrdineCliente)
        Me.GroupTipoOrdine.Location = New System.Drawing.Point(962, 406)
        Me.GroupTipoOrdine.Name = "GroupTipoOrdine"
        Me.GroupTipoOrdine.Size = New System.Drawing.Size(214, 247)
        Me.GroupTipoOrdine.TabIndex = 35
        Me.GroupTipoOrdine.TabStop = False
        Me.GroupTipoOrdine.Text = "Was soll gedruckt werden"
        '
        'butNewOrdineFromView
        '
        Me.butNewOrdineFromView.Enabled = False
        Me.butNewOrdineFromView.Location = New System.Drawing.Point(25, 195)
        Me.butNewOrdineFromView.Name = "butNewOrdineFromView"
        Me.butNewOrdineFromView.Size = New System.Drawing.Size(165, 36)
        Me.butNewOrdineFromView.TabIndex = 49
        Me.butNewOrdineFromView.Text = "Neue Bestellung von dieser Ansicht"
        Me.ToolTip1.SetToolTip(Me.butNewOrdineFromView, "Erzeugt eine neue Bestellung von dieser Ansicht mit der gewünschten Zeilenreihenf" &
        "olge")
        Me.butNewOrdineFromView.UseVisualStyleBackColor = True
        '
        'RadioRimanenzaLavoro
        '
        Me.RadioRimanenzaLavoro.AutoSize = True
        Me.RadioRimanenzaLavoro.Location = New System.Drawing.Point(8, 140)
        Me.RadioRimanenzaLavoro.Name = "RadioRimanenzaLavoro"
        Me.RadioRimanenzaLavoro.Size = New System.Drawing.Size(176, 17)
        Me.RadioRimanenzaLavoro.TabIndex = 4
        Me.RadioRimanenzaLavoro.TabStop = True
        Me.RadioRimanenzaLavoro.Text = "Abwicklung Restbestellung"
        Me.RadioRimanenzaLavoro.UseVisualStyleBackColor = True
        '
        'RadioOrdineLavoro
        '
        Me.RadioOrdineLavoro.AutoSize = True
        Me.RadioOrdineLavoro.Location = New System.Drawing.Point(8, 110)
        Me.RadioOrdineLavoro.Name = "RadioOrdineLavoro"
        Me.RadioOrdineLavoro.Size = New System.Drawing.Size(152, 17)
        Me.RadioOrdineLavoro.TabIndex = 3
        Me.RadioOrdineLavoro.TabStop = True
        Me.RadioOrdineLavoro.Text = "Abwicklung Bestellung"
        Me.RadioOrdineLavoro.UseVisualStyleBackColor = True
        '
        'RadioOrdineConferma
        '
        Me.RadioOrdineConferma.AutoSize = True
        Me.RadioOrdineConferma.Location = New System.Drawing.Point(8, 20)
        Me.RadioOrdineConferma.Name = "RadioOrdineConferma"
        Me.RadioOrdineConferma.Size = New System.Drawing.Size(139, 17)
        Me.RadioOrdineConferma.TabIndex = 2
        Me.RadioOrdineConferma.TabStop = True
        Me.RadioOrdineConferma.Text = "Auftragsbestätigung"
        Me.RadioOrdineConferma.UseVisualStyleBackColor = True
        '
        'RadioRimanenzaCliente
        '
        Me.RadioRimanenzaCliente.AutoSize = True
        Me.RadioRimanenzaCliente.Location = New System.Drawing.Point(8, 80)
        Me.RadioRimanenzaCliente.Name = "RadioRimanenzaCliente"
        Me.RadioRimanenzaCliente.Size = New System.Drawing.Size(193, 17)
        Me.RadioRimanenzaCliente.TabIndex = 1
        Me.RadioRimanenzaCliente.Text = "Restbestellung für den Kunde"
        Me.RadioRimanenzaCliente.UseVisualStyleBackColor = True
        '
        'RadioOrdineCliente
        '
        Me.RadioOrdineCliente.AutoSize = True
        Me.RadioOrdineCliente.Location = New System.Drawing.Point(8, 50)
        Me.RadioOrdineCliente.Name = "RadioOrdineCliente"
        Me.RadioOrdineCliente.Size = New System.Drawing.Size(169, 17)
        Me.RadioOrdineCliente.TabIndex = 0
        Me.RadioOrdineCliente.Text = "Bestellung für den Kunde"
        Me.RadioOrdineCliente.UseVisualStyleBackColor = True
        '
        'butPreview
        '
        Me.butPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPreview.Image = CType(resources.GetObject("butPreview.Image"), System.Drawing.Image)
        Me.butPreview.Location = New System.Drawing.Point(1110, 723)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(32, 32)
        Me.butPreview.TabIndex = 37
        Me.butPreview.UseVisualStyleBackColor = False
        '
        'daTabPorto
        '
        Me.daTabPorto.SelectCommand = Me.SqlSelectCommand4
        Me.daTabPorto.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPorto", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, Flag FROM TabPorto"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daTabPagamenti
        '
        Me.daTabPagamenti.SelectCommand = Me.SqlSelectCommand5
        Me.daTabPagamenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPagamenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabPagamenti"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'butPDF
        '
        Me.butPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPDF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPDF.BackgroundImage = CType(resources.GetObject("butPDF.BackgroundImage"), System.Drawing.Image)
        Me.butPDF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPDF.Location = New System.Drawing.Point(1117, 685)
        Me.butPDF.Name = "butPDF"
        Me.butPDF.Size = New System.Drawing.Size(54, 32)
        Me.butPDF.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.butPDF, "benötigt PDFCreator." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Aktiviere den Emailversand i" &
        "n den Email Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butPDF.UseVisualStyleBackColor = False
        '
        'daTabTipoMisure
        '
        Me.daTabTipoMisure.SelectCommand = Me.SqlSelectCommand6
        Me.daTabTipoMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabTipoMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("UMIta", "UMIta"), New System.Data.Common.DataColumnMapping("UMDeu", "UMDeu"), New System.Data.Common.DataColumnMapping("UMEng", "UMEng"), New System.Data.Common.DataColumnMapping("UMEsp", "UMEsp"), New System.Data.Common.DataColumnMapping("UMFra", "UMFra"), New System.Data.Common.DataColumnMapping("Mis1", "Mis1"), New System.Data.Common.DataColumnMapping("Mis2", "Mis2"), New System.Data.Common.DataColumnMapping("Mis3", "Mis3"), New System.Data.Common.DataColumnMapping("Mis4", "Mis4"), New System.Data.Common.DataColumnMapping("Mis5", "Mis5"), New System.Data.Common.DataColumnMapping("Mis6", "Mis6"), New System.Data.Common.DataColumnMapping("Mis7", "Mis7"), New System.Data.Common.DataColumnMapping("Mis8", "Mis8"), New System.Data.Common.DataColumnMapping("Mis9", "Mis9"), New System.Data.Common.DataColumnMapping("Mis10", "Mis10"), New System.Data.Common.DataColumnMapping("Mis11", "Mis11"), New System.Data.Common.DataColumnMapping("Mis12", "Mis12"), New System.Data.Common.DataColumnMapping("Mis13", "Mis13"), New System.Data.Common.DataColumnMapping("Mis14", "Mis14"), New System.Data.Common.DataColumnMapping("Mis15", "Mis15"), New System.Data.Common.DataColumnMapping("Mis16", "Mis16"), New System.Data.Common.DataColumnMapping("Mis17", "Mis17"), New System.Data.Common.DataColumnMapping("Mis18", "Mis18"), New System.Data.Common.DataColumnMapping("Mis19", "Mis19"), New System.Data.Common.DataColumnMapping("Mis20", "Mis20")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ID, UMIta, UMDeu, UMEng, UMEsp, UMFra, Mis1, Mis2, Mis3, Mis4, Mis5, Mis6, " &
    "Mis7, Mis8, Mis9, Mis10, Mis11, Mis12, Mis13, Mis14, Mis15, Mis16, Mis17, Mis18, " &
    "Mis19, Mis20 FROM TabTipoMisure"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'GroupSelData
        '
        Me.GroupSelData.BackColor = System.Drawing.Color.Plum
        Me.GroupSelData.Controls.Add(Me.butSelDataOk)
        Me.GroupSelData.Controls.Add(Me.DateTimeA)
        Me.GroupSelData.Controls.Add(Me.labDataDa)
        Me.GroupSelData.Controls.Add(Me.DateTimeDa)
        Me.GroupSelData.Controls.Add(Me.labData)
        Me.GroupSelData.Location = New System.Drawing.Point(8, 8)
        Me.GroupSelData.Name = "GroupSelData"
        Me.GroupSelData.Size = New System.Drawing.Size(312, 48)
        Me.GroupSelData.TabIndex = 48
        Me.GroupSelData.TabStop = False
        Me.GroupSelData.Text = "Zeitraum"
        '
        'butSelDataOk
        '
        Me.butSelDataOk.BackColor = System.Drawing.Color.Thistle
        Me.butSelDataOk.Location = New System.Drawing.Point(264, 16)
        Me.butSelDataOk.Name = "butSelDataOk"
        Me.butSelDataOk.Size = New System.Drawing.Size(40, 23)
        Me.butSelDataOk.TabIndex = 11
        Me.butSelDataOk.Text = "OK"
        Me.butSelDataOk.UseVisualStyleBackColor = False
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(160, 16)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 5
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(8, 16)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 21)
        Me.labDataDa.TabIndex = 10
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(40, 16)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 9
        '
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(136, 16)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(24, 21)
        Me.labData.TabIndex = 6
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT        TabCauParti.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabCauParti"
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        '
        'daTabCauParti
        '
        Me.daTabCauParti.SelectCommand = Me.SqlSelectCommand7
        Me.daTabCauParti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabCauParti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("CauIta", "CauIta"), New System.Data.Common.DataColumnMapping("CauDeu", "CauDeu"), New System.Data.Common.DataColumnMapping("CauEng", "CauEng"), New System.Data.Common.DataColumnMapping("CauEsp", "CauEsp"), New System.Data.Common.DataColumnMapping("CauFra", "CauFra"), New System.Data.Common.DataColumnMapping("IsManual", "IsManual"), New System.Data.Common.DataColumnMapping("IsHidden", "IsHidden"), New System.Data.Common.DataColumnMapping("Colonna", "Colonna")})})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT        TabVettori.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabVettori"
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        '
        'daTabVettori
        '
        Me.daTabVettori.SelectCommand = Me.SqlSelectCommand8
        Me.daTabVettori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabVettori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("Email", "Email"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("ImportoForfait", "ImportoForfait")})})
        '
        'OrdiniStampa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.GroupSelData)
        Me.Controls.Add(Me.butPDF)
        Me.Controls.Add(Me.butPreview)
        Me.Controls.Add(Me.GroupTipoOrdine)
        Me.Controls.Add(Me.GroupPrtOptions)
        Me.Controls.Add(Me.butStampa)
        Me.Controls.Add(Me.GroupOptions)
        Me.Controls.Add(Me.DataGridOrdiniDetail)
        Me.Controls.Add(Me.DataGridOrdini)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OrdiniStampa"
        Me.Text = "Bestellungen Abrufen & Drucken"
        CType(Me.DataGridOrdini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        Me.GroupSetupPage.ResumeLayout(False)
        Me.GroupPrtOptions.ResumeLayout(False)
        Me.GroupPrtOptions.PerformLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSortRighe.ResumeLayout(False)
        Me.GroupSortRighe.PerformLayout()
        Me.GroupTipoOrdine.ResumeLayout(False)
        Me.GroupTipoOrdine.PerformLayout()
        Me.GroupSelData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
