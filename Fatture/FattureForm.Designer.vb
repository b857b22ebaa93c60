Partial Class FattureForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FattureForm))
        Me.GroupFattura = New System.Windows.Forms.GroupBox()
        Me.txbDocNumPrefix = New System.Windows.Forms.TextBox()
        Me.DataViewFatture = New System.Data.DataView()
        Me.DsFatture1 = New Fatture.dsFatture()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.labOSS = New System.Windows.Forms.Label()
        Me.txbOSS = New System.Windows.Forms.TextBox()
        Me.butChangeProvvig = New System.Windows.Forms.Button()
        Me.CheckAnnoPrec = New System.Windows.Forms.CheckBox()
        Me.CheckPrezziA1 = New System.Windows.Forms.CheckBox()
        Me.GroupScadenze = New System.Windows.Forms.GroupBox()
        Me.txbDataScad3 = New System.Windows.Forms.TextBox()
        Me.labDataScad3 = New System.Windows.Forms.Label()
        Me.txbScad3 = New System.Windows.Forms.TextBox()
        Me.labScad3 = New System.Windows.Forms.Label()
        Me.txbDataScad2 = New System.Windows.Forms.TextBox()
        Me.labDataScad2 = New System.Windows.Forms.Label()
        Me.txbScad2 = New System.Windows.Forms.TextBox()
        Me.labScad2 = New System.Windows.Forms.Label()
        Me.txbDataScad1 = New System.Windows.Forms.TextBox()
        Me.labScadData1 = New System.Windows.Forms.Label()
        Me.txbScad1 = New System.Windows.Forms.TextBox()
        Me.labScad1 = New System.Windows.Forms.Label()
        Me.GroupProvvig = New System.Windows.Forms.GroupBox()
        Me.labProvvigStandard = New System.Windows.Forms.Label()
        Me.butProvvigCancel = New System.Windows.Forms.Button()
        Me.butProvvigApplica = New System.Windows.Forms.Button()
        Me.butProvvigStandard = New System.Windows.Forms.Button()
        Me.labProvvigInfo = New System.Windows.Forms.Label()
        Me.txbProvvigione = New System.Windows.Forms.TextBox()
        Me.labProv = New System.Windows.Forms.Label()
        Me.labDocData = New System.Windows.Forms.Label()
        Me.labDocTipo = New System.Windows.Forms.Label()
        Me.ComboPagamID = New System.Windows.Forms.ComboBox()
        Me.TabPagamentiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ComboAgente = New System.Windows.Forms.ComboBox()
        Me.labAgente = New System.Windows.Forms.Label()
        Me.labPagamID = New System.Windows.Forms.Label()
        Me.ComboOperatore = New System.Windows.Forms.ComboBox()
        Me.txbClienteID = New System.Windows.Forms.TextBox()
        Me.labClienteID = New System.Windows.Forms.Label()
        Me.txbDocData = New System.Windows.Forms.TextBox()
        Me.txbDocNum = New System.Windows.Forms.TextBox()
        Me.ComboBancaID = New System.Windows.Forms.ComboBox()
        Me.ComboTipoRic = New System.Windows.Forms.ComboBox()
        Me.labBancaID = New System.Windows.Forms.Label()
        Me.pibLogoInsegna = New System.Windows.Forms.PictureBox()
        Me.ComboInsegnaLayout = New System.Windows.Forms.ComboBox()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.CheckProformaVis = New System.Windows.Forms.CheckBox()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labDataA = New System.Windows.Forms.Label()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.CheckCliente = New System.Windows.Forms.CheckBox()
        Me.GroupSpedizione = New System.Windows.Forms.GroupBox()
        Me.ComboPoolCli = New System.Windows.Forms.ComboBox()
        Me.DataViewCliPool = New System.Data.DataView()
        Me.labSpedCli = New System.Windows.Forms.Label()
        Me.GroupDestinazione = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.labSpedNaz = New System.Windows.Forms.Label()
        Me.txbSpedEmail = New System.Windows.Forms.TextBox()
        Me.ComboSpedNaz = New System.Windows.Forms.ComboBox()
        Me.txbSpedTel = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butAnaSpedizione = New System.Windows.Forms.Button()
        Me.labSpedInd = New System.Windows.Forms.Label()
        Me.labSpedLoc = New System.Windows.Forms.Label()
        Me.txbSpedInd = New System.Windows.Forms.TextBox()
        Me.txbSpedLoc = New System.Windows.Forms.TextBox()
        Me.labSpedCap = New System.Windows.Forms.Label()
        Me.txbSpedCap = New System.Windows.Forms.TextBox()
        Me.labSpedProv = New System.Windows.Forms.Label()
        Me.txbSpedProv = New System.Windows.Forms.TextBox()
        Me.txbSpedNome = New System.Windows.Forms.TextBox()
        Me.labSpedNome = New System.Windows.Forms.Label()
        Me.ComboPorto = New System.Windows.Forms.ComboBox()
        Me.labPorto = New System.Windows.Forms.Label()
        Me.txbPeso = New System.Windows.Forms.TextBox()
        Me.labPeso = New System.Windows.Forms.Label()
        Me.txbColli = New System.Windows.Forms.TextBox()
        Me.labColli = New System.Windows.Forms.Label()
        Me.ComboVettore = New System.Windows.Forms.ComboBox()
        Me.labVettore = New System.Windows.Forms.Label()
        Me.txbDocID = New System.Windows.Forms.TextBox()
        Me.GroupSelArt = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BelvevikNumPad1 = New ControlsDorribex.BelvevikNumPad()
        Me.ComboProdCat = New System.Windows.Forms.ComboBox()
        Me.butLVImageLarge = New System.Windows.Forms.Button()
        Me.butLVDetail = New System.Windows.Forms.Button()
        Me.ListViewArt = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.pibFoto = New System.Windows.Forms.PictureBox()
        Me.butSelArtOK = New System.Windows.Forms.Button()
        Me.ComboColore = New System.Windows.Forms.ComboBox()
        Me.ComboMisura = New System.Windows.Forms.ComboBox()
        Me.ComboGruppo = New System.Windows.Forms.ComboBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuNewMain = New System.Windows.Forms.MenuItem()
        Me.MenuFattDaBolla = New System.Windows.Forms.MenuItem()
        Me.MenuFattImmediata = New System.Windows.Forms.MenuItem()
        Me.MenuRicevutaDaBolla = New System.Windows.Forms.MenuItem()
        Me.MenuRicevuta = New System.Windows.Forms.MenuItem()
        Me.MenuProformaMain = New System.Windows.Forms.MenuItem()
        Me.MenuProformaDaBolla = New System.Windows.Forms.MenuItem()
        Me.MenuProforma = New System.Windows.Forms.MenuItem()
        Me.MenuProformaInfo = New System.Windows.Forms.MenuItem()
        Me.MenuProformaDaOrdineOfferta = New System.Windows.Forms.MenuItem()
        Me.MenuFattDaOrdineOfferta = New System.Windows.Forms.MenuItem()
        Me.MenuRicevutaDaOrdineOfferta = New System.Windows.Forms.MenuItem()
        Me.MenuEdit = New System.Windows.Forms.MenuItem()
        Me.MenuStampa = New System.Windows.Forms.MenuItem()
        Me.MenuFatturaElettronica = New System.Windows.Forms.MenuItem()
        Me.MenuStampaEti = New System.Windows.Forms.MenuItem()
        Me.MenuTabVendite = New System.Windows.Forms.MenuItem()
        Me.MenuStatFatture = New System.Windows.Forms.MenuItem()
        Me.MenuContabFatture = New System.Windows.Forms.MenuItem()
        Me.MenuImpostazioni = New System.Windows.Forms.MenuItem()
        Me.DataGridFatture = New ControlsDorribex.BelvevikDataGrid()
        Me.ContextMenuFatture = New System.Windows.Forms.ContextMenu()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridComboBoxColumn1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridBoolColumn2 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridFattureDetail = New ControlsDorribex.BelvevikDataGrid()
        Me.ContextMenuDetail = New System.Windows.Forms.ContextMenu()
        Me.DataViewDetail = New System.Data.DataView()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daOperatori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daAgenti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.daVettori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.daTabPorto = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.daBolleDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daBolle = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.GroupIntra = New System.Windows.Forms.GroupBox()
        Me.ComboNomencComb = New System.Windows.Forms.ComboBox()
        Me.IntraStatBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ComboPaeseOrigine = New System.Windows.Forms.ComboBox()
        Me.TabNazioniBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.LabPaeseOrig = New System.Windows.Forms.Label()
        Me.txbProvOrig = New System.Windows.Forms.TextBox()
        Me.CheckSkipIntraStat = New System.Windows.Forms.CheckBox()
        Me.ComboPaeseDest = New System.Windows.Forms.ComboBox()
        Me.labProvOrig = New System.Windows.Forms.Label()
        Me.txbMassaNetta = New System.Windows.Forms.TextBox()
        Me.labMassaNetta = New System.Windows.Forms.Label()
        Me.labNomenclComb = New System.Windows.Forms.Label()
        Me.ComboNatTrans = New System.Windows.Forms.ComboBox()
        Me.labNatTrans = New System.Windows.Forms.Label()
        Me.txbImponibile = New System.Windows.Forms.TextBox()
        Me.labImponibile = New System.Windows.Forms.Label()
        Me.txbPiva = New System.Windows.Forms.TextBox()
        Me.labPiva = New System.Windows.Forms.Label()
        Me.labPaeseDest = New System.Windows.Forms.Label()
        Me.GroupTotali = New System.Windows.Forms.GroupBox()
        Me.LinkTestoDoc = New System.Windows.Forms.LinkLabel()
        Me.labScontoPag = New System.Windows.Forms.Label()
        Me.labDescScontoPag = New System.Windows.Forms.Label()
        Me.labSconto = New System.Windows.Forms.Label()
        Me.txbSconto = New System.Windows.Forms.TextBox()
        Me.LabTotFattura = New System.Windows.Forms.Label()
        Me.labDescTotFatt = New System.Windows.Forms.Label()
        Me.labTotIva = New System.Windows.Forms.Label()
        Me.labTotImponibile = New System.Windows.Forms.Label()
        Me.ComboCodiceIva = New System.Windows.Forms.ComboBox()
        Me.labCodiceIva = New System.Windows.Forms.Label()
        Me.labDescIva = New System.Windows.Forms.Label()
        Me.labDescImp = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabCliente = New System.Windows.Forms.LinkLabel()
        Me.daTabIva = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.daCodiciEU = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand15 = New System.Data.SqlClient.SqlCommand()
        Me.daTabCauParti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.daBanche = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.daTabRicevute = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand19 = New System.Data.SqlClient.SqlCommand()
        Me.daSelArt = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton()
        Me.ImageTools = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.daSelCliPool = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand20 = New System.Data.SqlClient.SqlCommand()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DataViewGruppi = New System.Data.DataView()
        Me.SqlSelectCommand21 = New System.Data.SqlClient.SqlCommand()
        Me.daTabAttribConti = New System.Data.SqlClient.SqlDataAdapter()
        Me.TabPagamentiTableAdapter1 = New Fatture.dsFattureTableAdapters.TabPagamentiTableAdapter()
        Me.FattureDetailTableAdapter1 = New Fatture.dsFattureTableAdapters.FattureDetailTableAdapter()
        Me.FattureTableAdapter1 = New Fatture.dsFattureTableAdapters.FattureTableAdapter()
        Me.PartiCliTableAdapter1 = New Fatture.dsFattureTableAdapters.PartiCliTableAdapter()
        Me.IntraStatTableAdapter1 = New Fatture.dsFattureTableAdapters.IntraStatTableAdapter()
        Me.PacchiListaTableAdapter1 = New Fatture.dsFattureTableAdapters.PacchiListaTableAdapter()
        Me.ImageListInsegna = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupInsegna = New System.Windows.Forms.GroupBox()
        Me.PanelTestoDoc = New System.Windows.Forms.Panel()
        Me.txbTestoDoc = New System.Windows.Forms.TextBox()
        Me.OfferteTableAdapter1 = New Fatture.dsFattureTableAdapters.OfferteTableAdapter()
        Me.OrdiniTableAdapter1 = New Fatture.dsFattureTableAdapters.OrdiniTableAdapter()
        Me.DsFatture = New Fatture.dsFatture()
        Me.TabNazioniBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FattureAutoTableAdapter1 = New Fatture.dsFattureTableAdapters.FattureAutoTableAdapter()
        Me.PianoFattDetailTableAdapter1 = New Fatture.dsFattureTableAdapters.PianoFattDetailTableAdapter()
        Me.GroupFattura.SuspendLayout
        CType(Me.DataViewFatture,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsFatture1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupScadenze.SuspendLayout
        Me.GroupProvvig.SuspendLayout
        CType(Me.TabPagamentiBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.pibLogoInsegna,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupOptions.SuspendLayout
        Me.GroupSpedizione.SuspendLayout
        CType(Me.DataViewCliPool,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupDestinazione.SuspendLayout
        Me.GroupSelArt.SuspendLayout
        CType(Me.pibFoto,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DataGridFatture,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DataGridFattureDetail,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DataViewDetail,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupIntra.SuspendLayout
        CType(Me.IntraStatBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TabNazioniBindingSource1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupTotali.SuspendLayout
        CType(Me.ErrorProvider1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DataViewGruppi,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupInsegna.SuspendLayout
        Me.PanelTestoDoc.SuspendLayout
        CType(Me.DsFatture,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TabNazioniBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'GroupFattura
        '
        Me.GroupFattura.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupFattura.Controls.Add(Me.txbDocNumPrefix)
        Me.GroupFattura.Controls.Add(Me.Label3)
        Me.GroupFattura.Controls.Add(Me.labOSS)
        Me.GroupFattura.Controls.Add(Me.txbOSS)
        Me.GroupFattura.Controls.Add(Me.butChangeProvvig)
        Me.GroupFattura.Controls.Add(Me.CheckAnnoPrec)
        Me.GroupFattura.Controls.Add(Me.CheckPrezziA1)
        Me.GroupFattura.Controls.Add(Me.GroupScadenze)
        Me.GroupFattura.Controls.Add(Me.labDocData)
        Me.GroupFattura.Controls.Add(Me.labDocTipo)
        Me.GroupFattura.Controls.Add(Me.ComboPagamID)
        Me.GroupFattura.Controls.Add(Me.ComboAgente)
        Me.GroupFattura.Controls.Add(Me.labAgente)
        Me.GroupFattura.Controls.Add(Me.labPagamID)
        Me.GroupFattura.Controls.Add(Me.ComboOperatore)
        Me.GroupFattura.Controls.Add(Me.txbClienteID)
        Me.GroupFattura.Controls.Add(Me.labClienteID)
        Me.GroupFattura.Controls.Add(Me.txbDocData)
        Me.GroupFattura.Controls.Add(Me.txbDocNum)
        Me.GroupFattura.Controls.Add(Me.ComboBancaID)
        Me.GroupFattura.Controls.Add(Me.ComboTipoRic)
        Me.GroupFattura.Controls.Add(Me.labBancaID)
        Me.GroupFattura.Location = New System.Drawing.Point(8, 72)
        Me.GroupFattura.Name = "GroupFattura"
        Me.GroupFattura.Size = New System.Drawing.Size(564, 188)
        Me.GroupFattura.TabIndex = 6
        Me.GroupFattura.TabStop = false
        Me.GroupFattura.Text = "Rechnungskopf"
        '
        'txbDocNumPrefix
        '
        Me.txbDocNumPrefix.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "NumeroPrefix", true))
        Me.txbDocNumPrefix.Location = New System.Drawing.Point(201, 13)
        Me.txbDocNumPrefix.Name = "txbDocNumPrefix"
        Me.txbDocNumPrefix.ReadOnly = true
        Me.txbDocNumPrefix.Size = New System.Drawing.Size(20, 21)
        Me.txbDocNumPrefix.TabIndex = 27
        '
        'DataViewFatture
        '
        Me.DataViewFatture.Table = Me.DsFatture1.Fatture
        '
        'DsFatture1
        '
        Me.DsFatture1.DataSetName = "dsFatture"
        Me.DsFatture1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsFatture1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(173, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Nr."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labOSS
        '
        Me.labOSS.AutoSize = true
        Me.labOSS.Location = New System.Drawing.Point(298, 98)
        Me.labOSS.Name = "labOSS"
        Me.labOSS.Size = New System.Drawing.Size(95, 13)
        Me.labOSS.TabIndex = 25
        Me.labOSS.Text = "One-Stop-Shop"
        Me.labOSS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbOSS
        '
        Me.txbOSS.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbOSS.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "OSS", true))
        Me.txbOSS.Location = New System.Drawing.Point(440, 94)
        Me.txbOSS.Name = "txbOSS"
        Me.txbOSS.Size = New System.Drawing.Size(112, 21)
        Me.txbOSS.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txbOSS, "One-Stop-Shop Schlüssel:"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"OSS-OWNER-I(Steuersatz) oder OSS-CUSTO-"& _ 
                "I(Steuersatz)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Steuersatz = Umsatzsteuersatz"& _ 
                " des Käufers. ZB. OSS-OWNER-I19 oder OSS-CUSTO-I19")
        '
        'butChangeProvvig
        '
        Me.butChangeProvvig.Location = New System.Drawing.Point(429, 37)
        Me.butChangeProvvig.Name = "butChangeProvvig"
        Me.butChangeProvvig.Size = New System.Drawing.Size(123, 23)
        Me.butChangeProvvig.TabIndex = 23
        Me.butChangeProvvig.Text = "Provision ändern"
        Me.butChangeProvvig.UseVisualStyleBackColor = false
        '
        'CheckAnnoPrec
        '
        Me.CheckAnnoPrec.AutoSize = true
        Me.CheckAnnoPrec.Location = New System.Drawing.Point(484, 15)
        Me.CheckAnnoPrec.Name = "CheckAnnoPrec"
        Me.CheckAnnoPrec.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckAnnoPrec.Size = New System.Drawing.Size(68, 17)
        Me.CheckAnnoPrec.TabIndex = 7
        Me.CheckAnnoPrec.Text = "Vorjahr"
        '
        'CheckPrezziA1
        '
        Me.CheckPrezziA1.AutoSize = true
        Me.CheckPrezziA1.Location = New System.Drawing.Point(470, 66)
        Me.CheckPrezziA1.Name = "CheckPrezziA1"
        Me.CheckPrezziA1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckPrezziA1.Size = New System.Drawing.Size(82, 17)
        Me.CheckPrezziA1.TabIndex = 8
        Me.CheckPrezziA1.Text = "Vor.Preise"
        Me.ToolTip1.SetToolTip(Me.CheckPrezziA1, "Preise Vorperiode")
        '
        'GroupScadenze
        '
        Me.GroupScadenze.Controls.Add(Me.txbDataScad3)
        Me.GroupScadenze.Controls.Add(Me.labDataScad3)
        Me.GroupScadenze.Controls.Add(Me.txbScad3)
        Me.GroupScadenze.Controls.Add(Me.labScad3)
        Me.GroupScadenze.Controls.Add(Me.txbDataScad2)
        Me.GroupScadenze.Controls.Add(Me.labDataScad2)
        Me.GroupScadenze.Controls.Add(Me.txbScad2)
        Me.GroupScadenze.Controls.Add(Me.labScad2)
        Me.GroupScadenze.Controls.Add(Me.txbDataScad1)
        Me.GroupScadenze.Controls.Add(Me.labScadData1)
        Me.GroupScadenze.Controls.Add(Me.txbScad1)
        Me.GroupScadenze.Controls.Add(Me.labScad1)
        Me.GroupScadenze.Controls.Add(Me.GroupProvvig)
        Me.GroupScadenze.Location = New System.Drawing.Point(11, 91)
        Me.GroupScadenze.Name = "GroupScadenze"
        Me.GroupScadenze.Size = New System.Drawing.Size(272, 88)
        Me.GroupScadenze.TabIndex = 9
        Me.GroupScadenze.TabStop = false
        Me.GroupScadenze.Text = "Fälligkeiten"
        '
        'txbDataScad3
        '
        Me.txbDataScad3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "ScadData3", true))
        Me.txbDataScad3.Location = New System.Drawing.Point(192, 60)
        Me.txbDataScad3.Name = "txbDataScad3"
        Me.txbDataScad3.Size = New System.Drawing.Size(72, 21)
        Me.txbDataScad3.TabIndex = 5
        '
        'labDataScad3
        '
        Me.labDataScad3.Location = New System.Drawing.Point(160, 60)
        Me.labDataScad3.Name = "labDataScad3"
        Me.labDataScad3.Size = New System.Drawing.Size(32, 24)
        Me.labDataScad3.TabIndex = 21
        Me.labDataScad3.Text = "am"
        Me.labDataScad3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbScad3
        '
        Me.txbScad3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Scad3", true))
        Me.txbScad3.Location = New System.Drawing.Point(72, 60)
        Me.txbScad3.Name = "txbScad3"
        Me.txbScad3.Size = New System.Drawing.Size(88, 21)
        Me.txbScad3.TabIndex = 4
        '
        'labScad3
        '
        Me.labScad3.Location = New System.Drawing.Point(8, 60)
        Me.labScad3.Name = "labScad3"
        Me.labScad3.Size = New System.Drawing.Size(56, 24)
        Me.labScad3.TabIndex = 19
        Me.labScad3.Text = "Betrag"
        Me.labScad3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDataScad2
        '
        Me.txbDataScad2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "ScadData2", true))
        Me.txbDataScad2.Location = New System.Drawing.Point(192, 38)
        Me.txbDataScad2.Name = "txbDataScad2"
        Me.txbDataScad2.Size = New System.Drawing.Size(72, 21)
        Me.txbDataScad2.TabIndex = 3
        '
        'labDataScad2
        '
        Me.labDataScad2.Location = New System.Drawing.Point(160, 38)
        Me.labDataScad2.Name = "labDataScad2"
        Me.labDataScad2.Size = New System.Drawing.Size(32, 24)
        Me.labDataScad2.TabIndex = 17
        Me.labDataScad2.Text = "am"
        Me.labDataScad2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbScad2
        '
        Me.txbScad2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Scad2", true))
        Me.txbScad2.Location = New System.Drawing.Point(72, 38)
        Me.txbScad2.Name = "txbScad2"
        Me.txbScad2.Size = New System.Drawing.Size(88, 21)
        Me.txbScad2.TabIndex = 2
        '
        'labScad2
        '
        Me.labScad2.Location = New System.Drawing.Point(8, 38)
        Me.labScad2.Name = "labScad2"
        Me.labScad2.Size = New System.Drawing.Size(56, 24)
        Me.labScad2.TabIndex = 15
        Me.labScad2.Text = "Betrag"
        Me.labScad2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDataScad1
        '
        Me.txbDataScad1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "ScadData1", true))
        Me.txbDataScad1.Location = New System.Drawing.Point(192, 16)
        Me.txbDataScad1.Name = "txbDataScad1"
        Me.txbDataScad1.Size = New System.Drawing.Size(72, 21)
        Me.txbDataScad1.TabIndex = 1
        '
        'labScadData1
        '
        Me.labScadData1.Location = New System.Drawing.Point(160, 16)
        Me.labScadData1.Name = "labScadData1"
        Me.labScadData1.Size = New System.Drawing.Size(32, 24)
        Me.labScadData1.TabIndex = 13
        Me.labScadData1.Text = "am"
        Me.labScadData1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbScad1
        '
        Me.txbScad1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Scad1", true))
        Me.txbScad1.Location = New System.Drawing.Point(72, 16)
        Me.txbScad1.Name = "txbScad1"
        Me.txbScad1.Size = New System.Drawing.Size(88, 21)
        Me.txbScad1.TabIndex = 0
        '
        'labScad1
        '
        Me.labScad1.Location = New System.Drawing.Point(8, 16)
        Me.labScad1.Name = "labScad1"
        Me.labScad1.Size = New System.Drawing.Size(56, 24)
        Me.labScad1.TabIndex = 11
        Me.labScad1.Text = "Betrag"
        Me.labScad1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupProvvig
        '
        Me.GroupProvvig.BackColor = System.Drawing.Color.LightCyan
        Me.GroupProvvig.Controls.Add(Me.labProvvigStandard)
        Me.GroupProvvig.Controls.Add(Me.butProvvigCancel)
        Me.GroupProvvig.Controls.Add(Me.butProvvigApplica)
        Me.GroupProvvig.Controls.Add(Me.butProvvigStandard)
        Me.GroupProvvig.Controls.Add(Me.labProvvigInfo)
        Me.GroupProvvig.Controls.Add(Me.txbProvvigione)
        Me.GroupProvvig.Controls.Add(Me.labProv)
        Me.GroupProvvig.Location = New System.Drawing.Point(48, 0)
        Me.GroupProvvig.Name = "GroupProvvig"
        Me.GroupProvvig.Size = New System.Drawing.Size(216, 88)
        Me.GroupProvvig.TabIndex = 0
        Me.GroupProvvig.TabStop = false
        Me.GroupProvvig.Text = "Provision ändern"
        Me.GroupProvvig.UseCompatibleTextRendering = true
        '
        'labProvvigStandard
        '
        Me.labProvvigStandard.AutoSize = true
        Me.labProvvigStandard.Location = New System.Drawing.Point(135, 16)
        Me.labProvvigStandard.Name = "labProvvigStandard"
        Me.labProvvigStandard.Size = New System.Drawing.Size(44, 13)
        Me.labProvvigStandard.TabIndex = 26
        Me.labProvvigStandard.Text = "Label1"
        '
        'butProvvigCancel
        '
        Me.butProvvigCancel.AllowDrop = true
        Me.butProvvigCancel.Location = New System.Drawing.Point(135, 58)
        Me.butProvvigCancel.Name = "butProvvigCancel"
        Me.butProvvigCancel.Size = New System.Drawing.Size(75, 23)
        Me.butProvvigCancel.TabIndex = 25
        Me.butProvvigCancel.Text = "abbrechen"
        Me.butProvvigCancel.UseVisualStyleBackColor = true
        '
        'butProvvigApplica
        '
        Me.butProvvigApplica.Location = New System.Drawing.Point(135, 35)
        Me.butProvvigApplica.Name = "butProvvigApplica"
        Me.butProvvigApplica.Size = New System.Drawing.Size(75, 23)
        Me.butProvvigApplica.TabIndex = 24
        Me.butProvvigApplica.Text = "anwenden"
        Me.butProvvigApplica.UseVisualStyleBackColor = true
        '
        'butProvvigStandard
        '
        Me.butProvvigStandard.Location = New System.Drawing.Point(5, 58)
        Me.butProvvigStandard.Name = "butProvvigStandard"
        Me.butProvvigStandard.Size = New System.Drawing.Size(121, 23)
        Me.butProvvigStandard.TabIndex = 23
        Me.butProvvigStandard.Text = "Standardprovision"
        Me.butProvvigStandard.UseVisualStyleBackColor = true
        '
        'labProvvigInfo
        '
        Me.labProvvigInfo.Location = New System.Drawing.Point(7, 16)
        Me.labProvvigInfo.Name = "labProvvigInfo"
        Me.labProvvigInfo.Size = New System.Drawing.Size(111, 18)
        Me.labProvvigInfo.TabIndex = 22
        Me.labProvvigInfo.Text = "Standardprovision"
        '
        'txbProvvigione
        '
        Me.txbProvvigione.Location = New System.Drawing.Point(86, 35)
        Me.txbProvvigione.Name = "txbProvvigione"
        Me.txbProvvigione.Size = New System.Drawing.Size(40, 21)
        Me.txbProvvigione.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txbProvvigione, "0 = Standardprovision des Vertreters"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(ev.Wertänderung"& _ 
                " wird auf alle Zeilen übertragen)")
        '
        'labProv
        '
        Me.labProv.Location = New System.Drawing.Point(6, 38)
        Me.labProv.Name = "labProv"
        Me.labProv.Size = New System.Drawing.Size(82, 18)
        Me.labProv.TabIndex = 20
        Me.labProv.Text = "neuer Satz"
        '
        'labDocData
        '
        Me.labDocData.AutoSize = true
        Me.labDocData.Location = New System.Drawing.Point(298, 17)
        Me.labDocData.Name = "labDocData"
        Me.labDocData.Size = New System.Drawing.Size(45, 13)
        Me.labDocData.TabIndex = 16
        Me.labDocData.Text = "Datum"
        Me.labDocData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labDocTipo
        '
        Me.labDocTipo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.labDocTipo.Location = New System.Drawing.Point(8, 16)
        Me.labDocTipo.Name = "labDocTipo"
        Me.labDocTipo.Size = New System.Drawing.Size(163, 42)
        Me.labDocTipo.TabIndex = 19
        Me.labDocTipo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPagamID
        '
        Me.ComboPagamID.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "PagamentoID", true))
        Me.ComboPagamID.DataSource = Me.TabPagamentiBindingSource
        Me.ComboPagamID.DisplayMember = "ID"
        Me.ComboPagamID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPagamID.DropDownWidth = 280
        Me.ComboPagamID.Location = New System.Drawing.Point(72, 64)
        Me.ComboPagamID.Name = "ComboPagamID"
        Me.ComboPagamID.Size = New System.Drawing.Size(250, 21)
        Me.ComboPagamID.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.ComboPagamID, "Zahlungsbedingungen")
        Me.ComboPagamID.ValueMember = "ID"
        '
        'TabPagamentiBindingSource
        '
        Me.TabPagamentiBindingSource.DataMember = "TabPagamenti"
        Me.TabPagamentiBindingSource.DataSource = Me.DsFatture1
        '
        'ComboAgente
        '
        Me.ComboAgente.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "AgenteID", true))
        Me.ComboAgente.DataSource = Me.DsFatture1.TabAgenti
        Me.ComboAgente.DisplayMember = "ID"
        Me.ComboAgente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAgente.DropDownWidth = 120
        Me.ComboAgente.Location = New System.Drawing.Point(349, 39)
        Me.ComboAgente.Name = "ComboAgente"
        Me.ComboAgente.Size = New System.Drawing.Size(74, 21)
        Me.ComboAgente.TabIndex = 3
        Me.ComboAgente.ValueMember = "ID"
        '
        'labAgente
        '
        Me.labAgente.AutoSize = true
        Me.labAgente.Location = New System.Drawing.Point(288, 43)
        Me.labAgente.Name = "labAgente"
        Me.labAgente.Size = New System.Drawing.Size(58, 13)
        Me.labAgente.TabIndex = 14
        Me.labAgente.Text = "Vertreter"
        Me.labAgente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labPagamID
        '
        Me.labPagamID.AutoSize = true
        Me.labPagamID.Location = New System.Drawing.Point(8, 67)
        Me.labPagamID.Name = "labPagamID"
        Me.labPagamID.Size = New System.Drawing.Size(53, 13)
        Me.labPagamID.TabIndex = 13
        Me.labPagamID.Text = "Zahlung"
        Me.labPagamID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboOperatore
        '
        Me.ComboOperatore.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "OperatoreID", true))
        Me.ComboOperatore.DataSource = Me.DsFatture1.TabOperatori
        Me.ComboOperatore.DisplayMember = "ID"
        Me.ComboOperatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOperatore.Location = New System.Drawing.Point(328, 64)
        Me.ComboOperatore.Name = "ComboOperatore"
        Me.ComboOperatore.Size = New System.Drawing.Size(104, 21)
        Me.ComboOperatore.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ComboOperatore, "Operator")
        Me.ComboOperatore.ValueMember = "ID"
        '
        'txbClienteID
        '
        Me.txbClienteID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "CliID", true))
        Me.txbClienteID.Enabled = false
        Me.txbClienteID.Location = New System.Drawing.Point(223, 39)
        Me.txbClienteID.Name = "txbClienteID"
        Me.txbClienteID.Size = New System.Drawing.Size(60, 21)
        Me.txbClienteID.TabIndex = 2
        '
        'labClienteID
        '
        Me.labClienteID.AutoSize = true
        Me.labClienteID.Location = New System.Drawing.Point(173, 43)
        Me.labClienteID.Name = "labClienteID"
        Me.labClienteID.Size = New System.Drawing.Size(34, 13)
        Me.labClienteID.TabIndex = 9
        Me.labClienteID.Text = "K.Nr."
        Me.labClienteID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDocData
        '
        Me.txbDocData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Data", true))
        Me.txbDocData.Location = New System.Drawing.Point(349, 13)
        Me.txbDocData.Name = "txbDocData"
        Me.txbDocData.Size = New System.Drawing.Size(120, 21)
        Me.txbDocData.TabIndex = 1
        '
        'txbDocNum
        '
        Me.txbDocNum.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Numero", true))
        Me.txbDocNum.Location = New System.Drawing.Point(223, 13)
        Me.txbDocNum.Name = "txbDocNum"
        Me.txbDocNum.Size = New System.Drawing.Size(60, 21)
        Me.txbDocNum.TabIndex = 0
        '
        'ComboBancaID
        '
        Me.ComboBancaID.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "BancaID", true))
        Me.ComboBancaID.DataSource = Me.DsFatture1.TabBanche
        Me.ComboBancaID.DisplayMember = "BancaDesc"
        Me.ComboBancaID.Location = New System.Drawing.Point(302, 134)
        Me.ComboBancaID.Name = "ComboBancaID"
        Me.ComboBancaID.Size = New System.Drawing.Size(250, 21)
        Me.ComboBancaID.TabIndex = 10
        Me.ComboBancaID.ValueMember = "ID"
        '
        'ComboTipoRic
        '
        Me.ComboTipoRic.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "RicevutaID", true))
        Me.ComboTipoRic.DataSource = Me.DsFatture1.TabRicevute
        Me.ComboTipoRic.DisplayMember = "ID"
        Me.ComboTipoRic.Location = New System.Drawing.Point(302, 158)
        Me.ComboTipoRic.Name = "ComboTipoRic"
        Me.ComboTipoRic.Size = New System.Drawing.Size(250, 21)
        Me.ComboTipoRic.TabIndex = 11
        Me.ComboTipoRic.ValueMember = "ID"
        '
        'labBancaID
        '
        Me.labBancaID.AutoSize = true
        Me.labBancaID.Location = New System.Drawing.Point(299, 118)
        Me.labBancaID.Name = "labBancaID"
        Me.labBancaID.Size = New System.Drawing.Size(180, 13)
        Me.labBancaID.TabIndex = 9
        Me.labBancaID.Text = "beauftragte Bank - Einzugstyp"
        Me.labBancaID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pibLogoInsegna
        '
        Me.pibLogoInsegna.Location = New System.Drawing.Point(108, 14)
        Me.pibLogoInsegna.Name = "pibLogoInsegna"
        Me.pibLogoInsegna.Size = New System.Drawing.Size(90, 21)
        Me.pibLogoInsegna.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibLogoInsegna.TabIndex = 25
        Me.pibLogoInsegna.TabStop = false
        '
        'ComboInsegnaLayout
        '
        Me.ComboInsegnaLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboInsegnaLayout.FormattingEnabled = true
        Me.ComboInsegnaLayout.Location = New System.Drawing.Point(12, 14)
        Me.ComboInsegnaLayout.Name = "ComboInsegnaLayout"
        Me.ComboInsegnaLayout.Size = New System.Drawing.Size(90, 21)
        Me.ComboInsegnaLayout.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboInsegnaLayout, "bestimme Dokumentlayout und Firmenschild")
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.LemonChiffon
        Me.GroupOptions.Controls.Add(Me.CheckProformaVis)
        Me.GroupOptions.Controls.Add(Me.labDataDa)
        Me.GroupOptions.Controls.Add(Me.DateTimeDa)
        Me.GroupOptions.Controls.Add(Me.labDataA)
        Me.GroupOptions.Controls.Add(Me.DateTimeA)
        Me.GroupOptions.Controls.Add(Me.CheckCliente)
        Me.GroupOptions.Location = New System.Drawing.Point(572, 32)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(684, 40)
        Me.GroupOptions.TabIndex = 4
        Me.GroupOptions.TabStop = false
        Me.GroupOptions.Text = "Auswahl Optionen:"
        '
        'CheckProformaVis
        '
        Me.CheckProformaVis.AutoSize = true
        Me.CheckProformaVis.Location = New System.Drawing.Point(145, 16)
        Me.CheckProformaVis.Name = "CheckProformaVis"
        Me.CheckProformaVis.Size = New System.Drawing.Size(102, 17)
        Me.CheckProformaVis.TabIndex = 9
        Me.CheckProformaVis.Text = "Proforma Re."
        Me.ToolTip1.SetToolTip(Me.CheckProformaVis, "nur Proforma Rechnungen anzeigen")
        Me.CheckProformaVis.UseVisualStyleBackColor = true
        '
        'labDataDa
        '
        Me.labDataDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.labDataDa.Location = New System.Drawing.Point(392, 15)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(40, 16)
        Me.labDataDa.TabIndex = 8
        Me.labDataDa.Text = "vom"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(438, 12)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 4
        '
        'labDataA
        '
        Me.labDataA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.labDataA.Location = New System.Drawing.Point(540, 15)
        Me.labDataA.Name = "labDataA"
        Me.labDataA.Size = New System.Drawing.Size(24, 16)
        Me.labDataA.TabIndex = 6
        Me.labDataA.Text = "bis"
        Me.labDataA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateTimeA
        '
        Me.DateTimeA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(570, 12)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 5
        '
        'CheckCliente
        '
        Me.CheckCliente.AutoSize = true
        Me.CheckCliente.Location = New System.Drawing.Point(11, 17)
        Me.CheckCliente.Name = "CheckCliente"
        Me.CheckCliente.Size = New System.Drawing.Size(118, 17)
        Me.CheckCliente.TabIndex = 0
        Me.CheckCliente.Text = "einzelner Kunde"
        Me.ToolTip1.SetToolTip(Me.CheckCliente, "zeigt alle Dokumente des gewählten Kunden an"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(kein"& _ 
                "e Zeitbegrenzung)")
        '
        'GroupSpedizione
        '
        Me.GroupSpedizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupSpedizione.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupSpedizione.Controls.Add(Me.ComboPoolCli)
        Me.GroupSpedizione.Controls.Add(Me.labSpedCli)
        Me.GroupSpedizione.Controls.Add(Me.GroupDestinazione)
        Me.GroupSpedizione.Controls.Add(Me.ComboPorto)
        Me.GroupSpedizione.Controls.Add(Me.labPorto)
        Me.GroupSpedizione.Controls.Add(Me.txbPeso)
        Me.GroupSpedizione.Controls.Add(Me.labPeso)
        Me.GroupSpedizione.Controls.Add(Me.txbColli)
        Me.GroupSpedizione.Controls.Add(Me.labColli)
        Me.GroupSpedizione.Controls.Add(Me.ComboVettore)
        Me.GroupSpedizione.Controls.Add(Me.labVettore)
        Me.GroupSpedizione.Location = New System.Drawing.Point(572, 32)
        Me.GroupSpedizione.Name = "GroupSpedizione"
        Me.GroupSpedizione.Size = New System.Drawing.Size(684, 228)
        Me.GroupSpedizione.TabIndex = 7
        Me.GroupSpedizione.TabStop = false
        Me.GroupSpedizione.Text = "Spedition"
        '
        'ComboPoolCli
        '
        Me.ComboPoolCli.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "PoolCliID", true))
        Me.ComboPoolCli.DataSource = Me.DataViewCliPool
        Me.ComboPoolCli.DisplayMember = "RagioneSoc"
        Me.ComboPoolCli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPoolCli.Location = New System.Drawing.Point(104, 40)
        Me.ComboPoolCli.Name = "ComboPoolCli"
        Me.ComboPoolCli.Size = New System.Drawing.Size(265, 21)
        Me.ComboPoolCli.TabIndex = 4
        Me.ComboPoolCli.ValueMember = "ID"
        '
        'DataViewCliPool
        '
        Me.DataViewCliPool.Table = Me.DsFatture1.SelCliPool
        '
        'labSpedCli
        '
        Me.labSpedCli.AutoSize = true
        Me.labSpedCli.Location = New System.Drawing.Point(15, 43)
        Me.labSpedCli.Name = "labSpedCli"
        Me.labSpedCli.Size = New System.Drawing.Size(64, 13)
        Me.labSpedCli.TabIndex = 26
        Me.labSpedCli.Text = "Kund.Pool"
        Me.labSpedCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupDestinazione
        '
        Me.GroupDestinazione.Controls.Add(Me.Label2)
        Me.GroupDestinazione.Controls.Add(Me.labSpedNaz)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedEmail)
        Me.GroupDestinazione.Controls.Add(Me.ComboSpedNaz)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedTel)
        Me.GroupDestinazione.Controls.Add(Me.Label1)
        Me.GroupDestinazione.Controls.Add(Me.butAnaSpedizione)
        Me.GroupDestinazione.Controls.Add(Me.labSpedInd)
        Me.GroupDestinazione.Controls.Add(Me.labSpedLoc)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedInd)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedLoc)
        Me.GroupDestinazione.Controls.Add(Me.labSpedCap)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedCap)
        Me.GroupDestinazione.Controls.Add(Me.labSpedProv)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedProv)
        Me.GroupDestinazione.Controls.Add(Me.txbSpedNome)
        Me.GroupDestinazione.Controls.Add(Me.labSpedNome)
        Me.GroupDestinazione.Location = New System.Drawing.Point(18, 67)
        Me.GroupDestinazione.Name = "GroupDestinazione"
        Me.GroupDestinazione.Size = New System.Drawing.Size(648, 152)
        Me.GroupDestinazione.TabIndex = 5
        Me.GroupDestinazione.TabStop = false
        Me.GroupDestinazione.Text = "Bestimmungsort"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(8, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Email"
        '
        'labSpedNaz
        '
        Me.labSpedNaz.AutoSize = true
        Me.labSpedNaz.Location = New System.Drawing.Point(8, 97)
        Me.labSpedNaz.Name = "labSpedNaz"
        Me.labSpedNaz.Size = New System.Drawing.Size(34, 13)
        Me.labSpedNaz.TabIndex = 24
        Me.labSpedNaz.Text = "Land"
        '
        'txbSpedEmail
        '
        Me.txbSpedEmail.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedEmail", true))
        Me.txbSpedEmail.Location = New System.Drawing.Point(86, 120)
        Me.txbSpedEmail.Name = "txbSpedEmail"
        Me.txbSpedEmail.Size = New System.Drawing.Size(338, 21)
        Me.txbSpedEmail.TabIndex = 23
        '
        'ComboSpedNaz
        '
        Me.ComboSpedNaz.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedNaz", true))
        Me.ComboSpedNaz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSpedNaz.FormattingEnabled = true
        Me.ComboSpedNaz.Location = New System.Drawing.Point(86, 94)
        Me.ComboSpedNaz.Name = "ComboSpedNaz"
        Me.ComboSpedNaz.Size = New System.Drawing.Size(240, 21)
        Me.ComboSpedNaz.TabIndex = 22
        '
        'txbSpedTel
        '
        Me.txbSpedTel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txbSpedTel.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedTel", true))
        Me.txbSpedTel.Location = New System.Drawing.Point(470, 94)
        Me.txbSpedTel.Name = "txbSpedTel"
        Me.txbSpedTel.Size = New System.Drawing.Size(166, 21)
        Me.txbSpedTel.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(383, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Sped. Telefon"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butAnaSpedizione
        '
        Me.butAnaSpedizione.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.butAnaSpedizione.Location = New System.Drawing.Point(430, 118)
        Me.butAnaSpedizione.Name = "butAnaSpedizione"
        Me.butAnaSpedizione.Size = New System.Drawing.Size(206, 23)
        Me.butAnaSpedizione.TabIndex = 18
        Me.butAnaSpedizione.Text = "Bestimmungsort ein-ausblenden"
        Me.butAnaSpedizione.UseVisualStyleBackColor = true
        '
        'labSpedInd
        '
        Me.labSpedInd.AutoSize = true
        Me.labSpedInd.Location = New System.Drawing.Point(8, 45)
        Me.labSpedInd.Name = "labSpedInd"
        Me.labSpedInd.Size = New System.Drawing.Size(53, 13)
        Me.labSpedInd.TabIndex = 12
        Me.labSpedInd.Text = "Adresse"
        Me.labSpedInd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labSpedLoc
        '
        Me.labSpedLoc.AutoSize = true
        Me.labSpedLoc.Location = New System.Drawing.Point(8, 71)
        Me.labSpedLoc.Name = "labSpedLoc"
        Me.labSpedLoc.Size = New System.Drawing.Size(59, 13)
        Me.labSpedLoc.TabIndex = 13
        Me.labSpedLoc.Text = "Ortschaft"
        Me.labSpedLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedInd
        '
        Me.txbSpedInd.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedInd", true))
        Me.txbSpedInd.Location = New System.Drawing.Point(86, 42)
        Me.txbSpedInd.Name = "txbSpedInd"
        Me.txbSpedInd.Size = New System.Drawing.Size(338, 21)
        Me.txbSpedInd.TabIndex = 1
        '
        'txbSpedLoc
        '
        Me.txbSpedLoc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedLoc", true))
        Me.txbSpedLoc.Location = New System.Drawing.Point(86, 68)
        Me.txbSpedLoc.Name = "txbSpedLoc"
        Me.txbSpedLoc.Size = New System.Drawing.Size(338, 21)
        Me.txbSpedLoc.TabIndex = 3
        '
        'labSpedCap
        '
        Me.labSpedCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.labSpedCap.AutoSize = true
        Me.labSpedCap.Location = New System.Drawing.Point(540, 45)
        Me.labSpedCap.Name = "labSpedCap"
        Me.labSpedCap.Size = New System.Drawing.Size(28, 13)
        Me.labSpedCap.TabIndex = 14
        Me.labSpedCap.Text = "PLZ"
        Me.labSpedCap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbSpedCap
        '
        Me.txbSpedCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txbSpedCap.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedCap", true))
        Me.txbSpedCap.Location = New System.Drawing.Point(574, 42)
        Me.txbSpedCap.Name = "txbSpedCap"
        Me.txbSpedCap.Size = New System.Drawing.Size(62, 21)
        Me.txbSpedCap.TabIndex = 2
        '
        'labSpedProv
        '
        Me.labSpedProv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.labSpedProv.AutoSize = true
        Me.labSpedProv.Location = New System.Drawing.Point(467, 71)
        Me.labSpedProv.Name = "labSpedProv"
        Me.labSpedProv.Size = New System.Drawing.Size(49, 13)
        Me.labSpedProv.TabIndex = 17
        Me.labSpedProv.Text = "Provinz"
        Me.labSpedProv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbSpedProv
        '
        Me.txbSpedProv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txbSpedProv.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedProv", true))
        Me.txbSpedProv.Location = New System.Drawing.Point(522, 68)
        Me.txbSpedProv.Name = "txbSpedProv"
        Me.txbSpedProv.Size = New System.Drawing.Size(114, 21)
        Me.txbSpedProv.TabIndex = 4
        '
        'txbSpedNome
        '
        Me.txbSpedNome.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedNome", true))
        Me.txbSpedNome.Location = New System.Drawing.Point(86, 16)
        Me.txbSpedNome.Name = "txbSpedNome"
        Me.txbSpedNome.Size = New System.Drawing.Size(405, 21)
        Me.txbSpedNome.TabIndex = 0
        '
        'labSpedNome
        '
        Me.labSpedNome.AutoSize = true
        Me.labSpedNome.Location = New System.Drawing.Point(8, 19)
        Me.labSpedNome.Name = "labSpedNome"
        Me.labSpedNome.Size = New System.Drawing.Size(40, 13)
        Me.labSpedNome.TabIndex = 11
        Me.labSpedNome.Text = "Name"
        Me.labSpedNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPorto
        '
        Me.ComboPorto.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "Porto", true))
        Me.ComboPorto.DataSource = Me.DsFatture1.TabPorto
        Me.ComboPorto.DisplayMember = "ID"
        Me.ComboPorto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPorto.Location = New System.Drawing.Point(503, 40)
        Me.ComboPorto.Name = "ComboPorto"
        Me.ComboPorto.Size = New System.Drawing.Size(163, 21)
        Me.ComboPorto.TabIndex = 3
        Me.ComboPorto.ValueMember = "ID"
        '
        'labPorto
        '
        Me.labPorto.AutoSize = true
        Me.labPorto.Location = New System.Drawing.Point(445, 43)
        Me.labPorto.Name = "labPorto"
        Me.labPorto.Size = New System.Drawing.Size(37, 13)
        Me.labPorto.TabIndex = 16
        Me.labPorto.Text = "Porto"
        Me.labPorto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbPeso
        '
        Me.txbPeso.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Peso", true))
        Me.txbPeso.Location = New System.Drawing.Point(503, 15)
        Me.txbPeso.Name = "txbPeso"
        Me.txbPeso.Size = New System.Drawing.Size(64, 21)
        Me.txbPeso.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txbPeso, "Gewicht in Kg. (nur Nummern)")
        '
        'labPeso
        '
        Me.labPeso.AutoSize = true
        Me.labPeso.Location = New System.Drawing.Point(445, 18)
        Me.labPeso.Name = "labPeso"
        Me.labPeso.Size = New System.Drawing.Size(52, 13)
        Me.labPeso.TabIndex = 15
        Me.labPeso.Text = "Gewicht"
        Me.labPeso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbColli
        '
        Me.txbColli.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Colli", true))
        Me.txbColli.Location = New System.Drawing.Point(610, 15)
        Me.txbColli.Name = "txbColli"
        Me.txbColli.Size = New System.Drawing.Size(56, 21)
        Me.txbColli.TabIndex = 2
        '
        'labColli
        '
        Me.labColli.AutoSize = true
        Me.labColli.Location = New System.Drawing.Point(573, 18)
        Me.labColli.Name = "labColli"
        Me.labColli.Size = New System.Drawing.Size(31, 13)
        Me.labColli.TabIndex = 10
        Me.labColli.Text = "Kolli"
        Me.labColli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboVettore
        '
        Me.ComboVettore.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "VettoreID", true))
        Me.ComboVettore.DataSource = Me.DsFatture1.TabVettori
        Me.ComboVettore.DisplayMember = "ID"
        Me.ComboVettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboVettore.Location = New System.Drawing.Point(104, 15)
        Me.ComboVettore.Name = "ComboVettore"
        Me.ComboVettore.Size = New System.Drawing.Size(265, 21)
        Me.ComboVettore.TabIndex = 0
        Me.ComboVettore.ValueMember = "ID"
        '
        'labVettore
        '
        Me.labVettore.AutoSize = true
        Me.labVettore.Location = New System.Drawing.Point(15, 18)
        Me.labVettore.Name = "labVettore"
        Me.labVettore.Size = New System.Drawing.Size(54, 13)
        Me.labVettore.TabIndex = 9
        Me.labVettore.Text = "Frächter"
        Me.labVettore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDocID
        '
        Me.txbDocID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "ID", true))
        Me.txbDocID.Location = New System.Drawing.Point(296, 488)
        Me.txbDocID.Name = "txbDocID"
        Me.txbDocID.ReadOnly = true
        Me.txbDocID.Size = New System.Drawing.Size(56, 21)
        Me.txbDocID.TabIndex = 18
        '
        'GroupSelArt
        '
        Me.GroupSelArt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupSelArt.BackColor = System.Drawing.Color.DarkKhaki
        Me.GroupSelArt.Controls.Add(Me.ProgressBar1)
        Me.GroupSelArt.Controls.Add(Me.BelvevikNumPad1)
        Me.GroupSelArt.Controls.Add(Me.ComboProdCat)
        Me.GroupSelArt.Controls.Add(Me.butLVImageLarge)
        Me.GroupSelArt.Controls.Add(Me.butLVDetail)
        Me.GroupSelArt.Controls.Add(Me.ListViewArt)
        Me.GroupSelArt.Controls.Add(Me.pibFoto)
        Me.GroupSelArt.Controls.Add(Me.butSelArtOK)
        Me.GroupSelArt.Controls.Add(Me.ComboColore)
        Me.GroupSelArt.Controls.Add(Me.ComboMisura)
        Me.GroupSelArt.Controls.Add(Me.ComboGruppo)
        Me.GroupSelArt.Location = New System.Drawing.Point(8, 260)
        Me.GroupSelArt.Name = "GroupSelArt"
        Me.GroupSelArt.Size = New System.Drawing.Size(1018, 214)
        Me.GroupSelArt.TabIndex = 8
        Me.GroupSelArt.TabStop = false
        Me.GroupSelArt.Text = "suche Artikel"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 191)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(336, 10)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 11
        '
        'BelvevikNumPad1
        '
        Me.BelvevikNumPad1.Location = New System.Drawing.Point(8, 108)
        Me.BelvevikNumPad1.Name = "BelvevikNumPad1"
        Me.BelvevikNumPad1.Result = "1"
        Me.BelvevikNumPad1.Size = New System.Drawing.Size(120, 72)
        Me.BelvevikNumPad1.TabIndex = 10
        '
        'ComboProdCat
        '
        Me.ComboProdCat.Location = New System.Drawing.Point(8, 22)
        Me.ComboProdCat.Name = "ComboProdCat"
        Me.ComboProdCat.Size = New System.Drawing.Size(184, 21)
        Me.ComboProdCat.TabIndex = 9
        '
        'butLVImageLarge
        '
        Me.butLVImageLarge.Image = CType(resources.GetObject("butLVImageLarge.Image"),System.Drawing.Image)
        Me.butLVImageLarge.Location = New System.Drawing.Point(163, 157)
        Me.butLVImageLarge.Name = "butLVImageLarge"
        Me.butLVImageLarge.Size = New System.Drawing.Size(22, 22)
        Me.butLVImageLarge.TabIndex = 7
        '
        'butLVDetail
        '
        Me.butLVDetail.Image = CType(resources.GetObject("butLVDetail.Image"),System.Drawing.Image)
        Me.butLVDetail.Location = New System.Drawing.Point(139, 157)
        Me.butLVDetail.Name = "butLVDetail"
        Me.butLVDetail.Size = New System.Drawing.Size(22, 22)
        Me.butLVDetail.TabIndex = 6
        '
        'ListViewArt
        '
        Me.ListViewArt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ListViewArt.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListViewArt.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewArt.HideSelection = false
        Me.ListViewArt.LargeImageList = Me.ImageLarge
        Me.ListViewArt.Location = New System.Drawing.Point(354, 20)
        Me.ListViewArt.MultiSelect = false
        Me.ListViewArt.Name = "ListViewArt"
        Me.ListViewArt.Size = New System.Drawing.Size(652, 181)
        Me.ListViewArt.SmallImageList = Me.ImageSmall
        Me.ListViewArt.TabIndex = 4
        Me.ListViewArt.UseCompatibleStateImageBehavior = false
        Me.ListViewArt.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 320
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ModID"
        Me.ColumnHeader2.Width = 0
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "MisID"
        Me.ColumnHeader3.Width = 0
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ColID"
        Me.ColumnHeader4.Width = 0
        '
        'ImageLarge
        '
        Me.ImageLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageLarge.ImageSize = New System.Drawing.Size(120, 120)
        Me.ImageLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageSmall
        '
        Me.ImageSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageSmall.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'pibFoto
        '
        Me.pibFoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibFoto.Location = New System.Drawing.Point(198, 22)
        Me.pibFoto.Name = "pibFoto"
        Me.pibFoto.Size = New System.Drawing.Size(146, 148)
        Me.pibFoto.TabIndex = 4
        Me.pibFoto.TabStop = false
        '
        'butSelArtOK
        '
        Me.butSelArtOK.Location = New System.Drawing.Point(136, 108)
        Me.butSelArtOK.Name = "butSelArtOK"
        Me.butSelArtOK.Size = New System.Drawing.Size(56, 24)
        Me.butSelArtOK.TabIndex = 3
        Me.butSelArtOK.Text = "OK"
        '
        'ComboColore
        '
        Me.ComboColore.Location = New System.Drawing.Point(72, 76)
        Me.ComboColore.MaxDropDownItems = 32
        Me.ComboColore.Name = "ComboColore"
        Me.ComboColore.Size = New System.Drawing.Size(120, 21)
        Me.ComboColore.TabIndex = 2
        '
        'ComboMisura
        '
        Me.ComboMisura.DropDownWidth = 64
        Me.ComboMisura.Location = New System.Drawing.Point(8, 76)
        Me.ComboMisura.MaxDropDownItems = 32
        Me.ComboMisura.Name = "ComboMisura"
        Me.ComboMisura.Size = New System.Drawing.Size(64, 21)
        Me.ComboMisura.TabIndex = 1
        '
        'ComboGruppo
        '
        Me.ComboGruppo.Location = New System.Drawing.Point(8, 49)
        Me.ComboGruppo.MaxDropDownItems = 48
        Me.ComboGruppo.Name = "ComboGruppo"
        Me.ComboGruppo.Size = New System.Drawing.Size(184, 21)
        Me.ComboGruppo.TabIndex = 0
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNewMain, Me.MenuEdit, Me.MenuStampa, Me.MenuFatturaElettronica, Me.MenuStampaEti, Me.MenuTabVendite, Me.MenuStatFatture, Me.MenuContabFatture, Me.MenuImpostazioni})
        '
        'MenuNewMain
        '
        Me.MenuNewMain.Index = 0
        Me.MenuNewMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFattDaBolla, Me.MenuFattImmediata, Me.MenuRicevutaDaBolla, Me.MenuRicevuta, Me.MenuProformaMain, Me.MenuFattDaOrdineOfferta, Me.MenuRicevutaDaOrdineOfferta})
        Me.MenuNewMain.Text = "Neu"
        '
        'MenuFattDaBolla
        '
        Me.MenuFattDaBolla.Index = 0
        Me.MenuFattDaBolla.Text = "Rechnung von Transportdok-Auftrag"
        '
        'MenuFattImmediata
        '
        Me.MenuFattImmediata.Index = 1
        Me.MenuFattImmediata.Text = "Sofortrechnung"
        '
        'MenuRicevutaDaBolla
        '
        Me.MenuRicevutaDaBolla.Index = 2
        Me.MenuRicevutaDaBolla.Text = "Ricevuta-Quittung von Auftrag"
        '
        'MenuRicevuta
        '
        Me.MenuRicevuta.Index = 3
        Me.MenuRicevuta.Text = "Ricevuta-Quittung"
        '
        'MenuProformaMain
        '
        Me.MenuProformaMain.Index = 4
        Me.MenuProformaMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuProformaDaBolla, Me.MenuProforma, Me.MenuProformaInfo, Me.MenuProformaDaOrdineOfferta})
        Me.MenuProformaMain.Text = "Proformarechnung"
        '
        'MenuProformaDaBolla
        '
        Me.MenuProformaDaBolla.Index = 0
        Me.MenuProformaDaBolla.Text = "Proforma vom Auftrag"
        '
        'MenuProforma
        '
        Me.MenuProforma.Index = 1
        Me.MenuProforma.Text = "Proforma Sofortrechnung"
        '
        'MenuProformaInfo
        '
        Me.MenuProformaInfo.Index = 2
        Me.MenuProformaInfo.Text = "Proforma fakturieren"
        '
        'MenuProformaDaOrdineOfferta
        '
        Me.MenuProformaDaOrdineOfferta.Index = 3
        Me.MenuProformaDaOrdineOfferta.Text = "Proforma von Angebot-Bestellung"
        '
        'MenuFattDaOrdineOfferta
        '
        Me.MenuFattDaOrdineOfferta.Index = 5
        Me.MenuFattDaOrdineOfferta.Text = "Rechung von Angebot-Bestellung"
        '
        'MenuRicevutaDaOrdineOfferta
        '
        Me.MenuRicevutaDaOrdineOfferta.Index = 6
        Me.MenuRicevutaDaOrdineOfferta.Text = "Ricevuta-Quittung von Angebot-Bestellung"
        '
        'MenuEdit
        '
        Me.MenuEdit.Index = 1
        Me.MenuEdit.Text = "Bearbeiten"
        '
        'MenuStampa
        '
        Me.MenuStampa.Index = 2
        Me.MenuStampa.Text = "Abrufen-Drucken"
        '
        'MenuFatturaElettronica
        '
        Me.MenuFatturaElettronica.Index = 3
        Me.MenuFatturaElettronica.Text = "Fatture elettroniche"
        '
        'MenuStampaEti
        '
        Me.MenuStampaEti.Index = 4
        Me.MenuStampaEti.Text = "Etikettendruck"
        '
        'MenuTabVendite
        '
        Me.MenuTabVendite.Index = 5
        Me.MenuTabVendite.Text = "Tabellen"
        '
        'MenuStatFatture
        '
        Me.MenuStatFatture.Index = 6
        Me.MenuStatFatture.Text = "Auswertungen"
        '
        'MenuContabFatture
        '
        Me.MenuContabFatture.Index = 7
        Me.MenuContabFatture.Text = "Buchen"
        '
        'MenuImpostazioni
        '
        Me.MenuImpostazioni.Index = 8
        Me.MenuImpostazioni.Text = "Einstellungen ..."
        '
        'DataGridFatture
        '
        Me.DataGridFatture.AllowNavigation = false
        Me.DataGridFatture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DataGridFatture.CaptionText = "Liste der Rechnungen"
        Me.DataGridFatture.ContextMenu = Me.ContextMenuFatture
        Me.DataGridFatture.DataMember = ""
        Me.DataGridFatture.DataSource = Me.DataViewFatture
        Me.DataGridFatture.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridFatture.Location = New System.Drawing.Point(572, 72)
        Me.DataGridFatture.Name = "DataGridFatture"
        Me.DataGridFatture.Size = New System.Drawing.Size(684, 188)
        Me.DataGridFatture.TabIndex = 5
        Me.DataGridFatture.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.LemonChiffon
        Me.DataGridTableStyle1.DataGrid = Me.DataGridFatture
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridComboBoxColumn1, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridBoolColumn1, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn6, Me.DataGridBoolColumn2})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "Fatture"
        Me.DataGridTableStyle1.ReadOnly = true
        '
        'DataGridComboBoxColumn1
        '
        Me.DataGridComboBoxColumn1.Format = ""
        Me.DataGridComboBoxColumn1.FormatInfo = Nothing
        Me.DataGridComboBoxColumn1.HeaderText = "Dokument"
        Me.DataGridComboBoxColumn1.MappingName = "CauPartiID"
        Me.DataGridComboBoxColumn1.Width = 66
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.HeaderText = "pf"
        Me.DataGridTextBoxColumn21.MappingName = "NumeroPrefix"
        Me.DataGridTextBoxColumn21.NullText = ""
        Me.DataGridTextBoxColumn21.Width = 22
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Nr."
        Me.DataGridTextBoxColumn1.MappingName = "Numero"
        Me.DataGridTextBoxColumn1.Width = 50
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Datum"
        Me.DataGridTextBoxColumn2.MappingName = "Data"
        Me.DataGridTextBoxColumn2.Width = 78
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "K.Nr."
        Me.DataGridTextBoxColumn3.MappingName = "CliID"
        Me.DataGridTextBoxColumn3.Width = 50
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Firma"
        Me.DataGridTextBoxColumn4.MappingName = "RagioneSoc"
        Me.DataGridTextBoxColumn4.Width = 206
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.MappingName = "Evaso"
        Me.DataGridBoolColumn1.Width = 25
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn5.Format = "0.00"
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Betrag."
        Me.DataGridTextBoxColumn5.MappingName = "TotFattura"
        Me.DataGridTextBoxColumn5.Width = 80
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Poolkunde"
        Me.DataGridTextBoxColumn12.MappingName = "PoolCliDesc"
        Me.DataGridTextBoxColumn12.NullText = ""
        Me.DataGridTextBoxColumn12.Width = 160
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.MappingName = "ID"
        Me.DataGridTextBoxColumn6.Width = 0
        '
        'DataGridBoolColumn2
        '
        Me.DataGridBoolColumn2.HeaderText = "gebucht"
        Me.DataGridBoolColumn2.MappingName = "Contabilizzato"
        Me.DataGridBoolColumn2.Width = 50
        '
        'DataGridFattureDetail
        '
        Me.DataGridFattureDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DataGridFattureDetail.CaptionText = "Rechnungszeilen"
        Me.DataGridFattureDetail.ContextMenu = Me.ContextMenuDetail
        Me.DataGridFattureDetail.DataMember = ""
        Me.DataGridFattureDetail.DataSource = Me.DataViewDetail
        Me.DataGridFattureDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridFattureDetail.Location = New System.Drawing.Point(8, 474)
        Me.DataGridFattureDetail.Name = "DataGridFattureDetail"
        Me.DataGridFattureDetail.Size = New System.Drawing.Size(1248, 278)
        Me.DataGridFattureDetail.TabIndex = 10
        Me.DataGridFattureDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataViewDetail
        '
        Me.DataViewDetail.Table = Me.DsFatture1.FattureDetail
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.DataGridFattureDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn20})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "FattureDetail"
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn7.MappingName = "ModID"
        Me.DataGridTextBoxColumn7.Width = 88
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Mass"
        Me.DataGridTextBoxColumn8.MappingName = "MisID"
        Me.DataGridTextBoxColumn8.Width = 48
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Ausf"
        Me.DataGridTextBoxColumn9.MappingName = "ColID"
        Me.DataGridTextBoxColumn9.Width = 42
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn10.MappingName = "DescMod"
        Me.DataGridTextBoxColumn10.Width = 470
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.MappingName = "DescMis"
        Me.DataGridTextBoxColumn11.Width = 70
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "(HM)"
        Me.DataGridTextBoxColumn13.MappingName = "DescCol"
        Me.DataGridTextBoxColumn13.Width = 90
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "Menge"
        Me.DataGridTextBoxColumn14.MappingName = "Quantita"
        Me.DataGridTextBoxColumn14.Width = 48
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "Preis"
        Me.DataGridTextBoxColumn15.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn15.Width = 72
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.HeaderText = "Betrag."
        Me.DataGridTextBoxColumn16.MappingName = "Importo"
        Me.DataGridTextBoxColumn16.Width = 92
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = "0.0%"
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Skonto"
        Me.DataGridTextBoxColumn19.MappingName = "Sconto"
        Me.DataGridTextBoxColumn19.Width = 48
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "MwStKod"
        Me.DataGridTextBoxColumn17.MappingName = "IvaID"
        Me.DataGridTextBoxColumn17.NullText = ""
        Me.DataGridTextBoxColumn17.Width = 64
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "Konto"
        Me.DataGridTextBoxColumn18.MappingName = "ContoID"
        Me.DataGridTextBoxColumn18.NullText = ""
        Me.DataGridTextBoxColumn18.Width = 60
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.HeaderText = "Provision"
        Me.DataGridTextBoxColumn20.MappingName = "Provvigione"
        Me.DataGridTextBoxColumn20.Width = 58
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = false
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand1
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand4
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra"), New System.Data.Common.DataColumnMapping("VisVendita", "VisVendita")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT     ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdIta, ProdDeu, ProdEng,"& _ 
            " ProdEsp, ProdFra, VisVendita"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         TabArtGruppi"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE     (VisVendita = 1)"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daOperatori
        '
        Me.daOperatori.SelectCommand = Me.SqlSelectCommand6
        Me.daOperatori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabOperatori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ID, Cognome, Nome, Status FROM TabOperatori"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'daAgenti
        '
        Me.daAgenti.SelectCommand = Me.SqlSelectCommand8
        Me.daAgenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabAgenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Provvigione1", "Provvigione1"), New System.Data.Common.DataColumnMapping("Provvigione2", "Provvigione2"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ID, Cognome, Nome, Provvigione1, Provvigione2, Status FROM TabAgenti"
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        '
        'daVettori
        '
        Me.daVettori.SelectCommand = Me.SqlSelectCommand9
        Me.daVettori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabVettori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono")})})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT ID, RagioneSoc, Indirizzo, Localita, Cap, Nazione, Piva, Telefono FROM T"& _ 
            "abVettori"
        Me.SqlSelectCommand9.Connection = Me.SqlConn
        '
        'daTabPorto
        '
        Me.daTabPorto.SelectCommand = Me.SqlSelectCommand10
        Me.daTabPorto.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPorto", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("Flag", "Flag")})})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, Flag FROM TabPorto"
        Me.SqlSelectCommand10.Connection = Me.SqlConn
        '
        'daBolleDetail
        '
        Me.daBolleDetail.SelectCommand = Me.SqlSelectCommand5
        Me.daBolleDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "BolleDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("BollaID", "BollaID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("QPreparato", "QPreparato"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("OrdDetailID", "OrdDetailID"), New System.Data.Common.DataColumnMapping("OrdID", "OrdID")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = resources.GetString("SqlSelectCommand5.CommandText")
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        Me.SqlSelectCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BollaID", System.Data.SqlDbType.Int, 4, "BollaID")})
        '
        'daBolle
        '
        Me.daBolle.SelectCommand = Me.SqlSelectCommand12
        Me.daBolle.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Bolle", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("MagID", "MagID"), New System.Data.Common.DataColumnMapping("FatturaID", "FatturaID"), New System.Data.Common.DataColumnMapping("ConsegnaData", "ConsegnaData"), New System.Data.Common.DataColumnMapping("ConsegnaNote", "ConsegnaNote"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("CausaleTraspID", "CausaleTraspID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("Colli", "Colli"), New System.Data.Common.DataColumnMapping("Peso", "Peso"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("Preparato", "Preparato"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso")})})
        Me.daBolle.UpdateCommand = Me.SqlCommand1
        '
        'SqlSelectCommand12
        '
        Me.SqlSelectCommand12.CommandText = resources.GetString("SqlSelectCommand12.CommandText")
        Me.SqlSelectCommand12.Connection = Me.SqlConn
        Me.SqlSelectCommand12.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@FatturaID", System.Data.SqlDbType.Int, 4, "FatturaID")})
        '
        'SqlCommand1
        '
        Me.SqlCommand1.CommandText = resources.GetString("SqlCommand1.CommandText")
        Me.SqlCommand1.Connection = Me.SqlConn
        Me.SqlCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@FatturaID", System.Data.SqlDbType.Int, 4, "FatturaID"), New System.Data.SqlClient.SqlParameter("@Fattura", System.Data.SqlDbType.NVarChar, 10, "Fattura"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 1, "Evaso"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_FatturaID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "FatturaID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Evaso", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "Evaso", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Fattura", System.Data.SqlDbType.NVarChar, 10, System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "Fattura", System.Data.DataRowVersion.Original, Nothing)})
        '
        'GroupIntra
        '
        Me.GroupIntra.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupIntra.BackColor = System.Drawing.Color.Thistle
        Me.GroupIntra.Controls.Add(Me.ComboNomencComb)
        Me.GroupIntra.Controls.Add(Me.ComboPaeseOrigine)
        Me.GroupIntra.Controls.Add(Me.LabPaeseOrig)
        Me.GroupIntra.Controls.Add(Me.txbProvOrig)
        Me.GroupIntra.Controls.Add(Me.CheckSkipIntraStat)
        Me.GroupIntra.Controls.Add(Me.ComboPaeseDest)
        Me.GroupIntra.Controls.Add(Me.labProvOrig)
        Me.GroupIntra.Controls.Add(Me.txbMassaNetta)
        Me.GroupIntra.Controls.Add(Me.labMassaNetta)
        Me.GroupIntra.Controls.Add(Me.labNomenclComb)
        Me.GroupIntra.Controls.Add(Me.ComboNatTrans)
        Me.GroupIntra.Controls.Add(Me.labNatTrans)
        Me.GroupIntra.Controls.Add(Me.txbImponibile)
        Me.GroupIntra.Controls.Add(Me.labImponibile)
        Me.GroupIntra.Controls.Add(Me.txbPiva)
        Me.GroupIntra.Controls.Add(Me.labPiva)
        Me.GroupIntra.Controls.Add(Me.labPaeseDest)
        Me.GroupIntra.Location = New System.Drawing.Point(1026, 260)
        Me.GroupIntra.Name = "GroupIntra"
        Me.GroupIntra.Size = New System.Drawing.Size(230, 214)
        Me.GroupIntra.TabIndex = 9
        Me.GroupIntra.TabStop = false
        Me.GroupIntra.Text = "Intrastat"
        '
        'ComboNomencComb
        '
        Me.ComboNomencComb.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.IntraStatBindingSource, "NomencComb", true))
        Me.ComboNomencComb.FormattingEnabled = true
        Me.ComboNomencComb.Location = New System.Drawing.Point(122, 118)
        Me.ComboNomencComb.Name = "ComboNomencComb"
        Me.ComboNomencComb.Size = New System.Drawing.Size(92, 21)
        Me.ComboNomencComb.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.ComboNomencComb, "Puoi attivare l'impostazione automatica di questo campo, definendo le "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"attribuzioni cod.nomenclatur"& _ 
                "a/cod.conto nelle impostazioni Intrastat 2022")
        '
        'IntraStatBindingSource
        '
        Me.IntraStatBindingSource.DataMember = "IntraStat"
        Me.IntraStatBindingSource.DataSource = Me.DsFatture1
        '
        'ComboPaeseOrigine
        '
        Me.ComboPaeseOrigine.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DsFatture1, "IntraStat.PaeseOrigine", true))
        Me.ComboPaeseOrigine.DataSource = Me.TabNazioniBindingSource1
        Me.ComboPaeseOrigine.DisplayMember = "NazEUFormat"
        Me.ComboPaeseOrigine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPaeseOrigine.FormattingEnabled = true
        Me.ComboPaeseOrigine.Location = New System.Drawing.Point(81, 183)
        Me.ComboPaeseOrigine.Name = "ComboPaeseOrigine"
        Me.ComboPaeseOrigine.Size = New System.Drawing.Size(49, 21)
        Me.ComboPaeseOrigine.TabIndex = 26
        Me.ComboPaeseOrigine.ValueMember = "NazEUFormat"
        '
        'TabNazioniBindingSource1
        '
        Me.TabNazioniBindingSource1.DataMember = "TabNazioni"
        Me.TabNazioniBindingSource1.DataSource = Me.DsFatture1
        '
        'LabPaeseOrig
        '
        Me.LabPaeseOrig.AutoSize = true
        Me.LabPaeseOrig.Location = New System.Drawing.Point(8, 186)
        Me.LabPaeseOrig.Name = "LabPaeseOrig"
        Me.LabPaeseOrig.Size = New System.Drawing.Size(67, 13)
        Me.LabPaeseOrig.TabIndex = 25
        Me.LabPaeseOrig.Text = "Paese orig"
        Me.LabPaeseOrig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbProvOrig
        '
        Me.txbProvOrig.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbProvOrig.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsFatture1, "IntraStat.ProvOrig", true))
        Me.txbProvOrig.Location = New System.Drawing.Point(156, 183)
        Me.txbProvOrig.MaxLength = 2
        Me.txbProvOrig.Name = "txbProvOrig"
        Me.txbProvOrig.Size = New System.Drawing.Size(56, 21)
        Me.txbProvOrig.TabIndex = 24
        '
        'CheckSkipIntraStat
        '
        Me.CheckSkipIntraStat.Location = New System.Drawing.Point(27, 16)
        Me.CheckSkipIntraStat.Name = "CheckSkipIntraStat"
        Me.CheckSkipIntraStat.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckSkipIntraStat.Size = New System.Drawing.Size(185, 15)
        Me.CheckSkipIntraStat.TabIndex = 0
        Me.CheckSkipIntraStat.Text = "Intrastat ausschliessen"
        '
        'ComboPaeseDest
        '
        Me.ComboPaeseDest.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DsFatture1, "IntraStat.PaeseDest", true))
        Me.ComboPaeseDest.DataSource = Me.DsFatture1.TabNazioni
        Me.ComboPaeseDest.DisplayMember = "NazEUFormat"
        Me.ComboPaeseDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPaeseDest.Location = New System.Drawing.Point(81, 156)
        Me.ComboPaeseDest.Name = "ComboPaeseDest"
        Me.ComboPaeseDest.Size = New System.Drawing.Size(49, 21)
        Me.ComboPaeseDest.TabIndex = 22
        Me.ComboPaeseDest.ValueMember = "NazEUFormat"
        '
        'labProvOrig
        '
        Me.labProvOrig.AutoSize = true
        Me.labProvOrig.Location = New System.Drawing.Point(153, 154)
        Me.labProvOrig.Name = "labProvOrig"
        Me.labProvOrig.Size = New System.Drawing.Size(59, 26)
        Me.labProvOrig.TabIndex = 23
        Me.labProvOrig.Text = "Provincia"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"origine"
        Me.labProvOrig.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbMassaNetta
        '
        Me.txbMassaNetta.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsFatture1, "IntraStat.MassaNetta", true))
        Me.txbMassaNetta.Location = New System.Drawing.Point(166, 64)
        Me.txbMassaNetta.Name = "txbMassaNetta"
        Me.txbMassaNetta.Size = New System.Drawing.Size(46, 21)
        Me.txbMassaNetta.TabIndex = 12
        '
        'labMassaNetta
        '
        Me.labMassaNetta.AutoSize = true
        Me.labMassaNetta.Location = New System.Drawing.Point(118, 67)
        Me.labMassaNetta.Name = "labMassaNetta"
        Me.labMassaNetta.Size = New System.Drawing.Size(42, 13)
        Me.labMassaNetta.TabIndex = 11
        Me.labMassaNetta.Text = "Massa"
        Me.labMassaNetta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.labMassaNetta, "Massa netta")
        '
        'labNomenclComb
        '
        Me.labNomenclComb.Location = New System.Drawing.Point(10, 113)
        Me.labNomenclComb.Name = "labNomenclComb"
        Me.labNomenclComb.Size = New System.Drawing.Size(108, 28)
        Me.labNomenclComb.TabIndex = 9
        Me.labNomenclComb.Text = "Nom.combinata"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Codice servizio"
        Me.labNomenclComb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.labNomenclComb, resources.GetString("labNomenclComb.ToolTip"))
        '
        'ComboNatTrans
        '
        Me.ComboNatTrans.DataBindings.Add(New System.Windows.Forms.Binding("SelectedItem", Me.DsFatture1, "IntraStat.NaturaTrans", true))
        Me.ComboNatTrans.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboNatTrans.Location = New System.Drawing.Point(64, 64)
        Me.ComboNatTrans.Name = "ComboNatTrans"
        Me.ComboNatTrans.Size = New System.Drawing.Size(46, 21)
        Me.ComboNatTrans.TabIndex = 4
        '
        'labNatTrans
        '
        Me.labNatTrans.AutoSize = true
        Me.labNatTrans.Location = New System.Drawing.Point(10, 67)
        Me.labNatTrans.Name = "labNatTrans"
        Me.labNatTrans.Size = New System.Drawing.Size(45, 13)
        Me.labNatTrans.TabIndex = 3
        Me.labNatTrans.Text = "Natura"
        Me.labNatTrans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.labNatTrans, "Natura transitoria")
        '
        'txbImponibile
        '
        Me.txbImponibile.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsFatture1, "IntraStat.Imponibile", true))
        Me.txbImponibile.Location = New System.Drawing.Point(121, 91)
        Me.txbImponibile.Name = "txbImponibile"
        Me.txbImponibile.ReadOnly = true
        Me.txbImponibile.Size = New System.Drawing.Size(91, 21)
        Me.txbImponibile.TabIndex = 6
        '
        'labImponibile
        '
        Me.labImponibile.AutoSize = true
        Me.labImponibile.Location = New System.Drawing.Point(10, 94)
        Me.labImponibile.Name = "labImponibile"
        Me.labImponibile.Size = New System.Drawing.Size(67, 13)
        Me.labImponibile.TabIndex = 5
        Me.labImponibile.Text = "Imponibile"
        Me.labImponibile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbPiva
        '
        Me.txbPiva.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsFatture1, "IntraStat.Piva", true))
        Me.txbPiva.Location = New System.Drawing.Point(98, 37)
        Me.txbPiva.Name = "txbPiva"
        Me.txbPiva.Size = New System.Drawing.Size(114, 21)
        Me.txbPiva.TabIndex = 2
        '
        'labPiva
        '
        Me.labPiva.AutoSize = true
        Me.labPiva.Location = New System.Drawing.Point(8, 40)
        Me.labPiva.Name = "labPiva"
        Me.labPiva.Size = New System.Drawing.Size(67, 13)
        Me.labPiva.TabIndex = 1
        Me.labPiva.Text = "Partita Iva"
        Me.labPiva.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.labPiva, "Partita Iva acquirente")
        '
        'labPaeseDest
        '
        Me.labPaeseDest.AutoSize = true
        Me.labPaeseDest.Location = New System.Drawing.Point(6, 159)
        Me.labPaeseDest.Name = "labPaeseDest"
        Me.labPaeseDest.Size = New System.Drawing.Size(69, 13)
        Me.labPaeseDest.TabIndex = 21
        Me.labPaeseDest.Text = "Paese dest"
        Me.labPaeseDest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupTotali
        '
        Me.GroupTotali.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupTotali.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupTotali.Controls.Add(Me.LinkTestoDoc)
        Me.GroupTotali.Controls.Add(Me.labScontoPag)
        Me.GroupTotali.Controls.Add(Me.labDescScontoPag)
        Me.GroupTotali.Controls.Add(Me.labSconto)
        Me.GroupTotali.Controls.Add(Me.txbSconto)
        Me.GroupTotali.Controls.Add(Me.LabTotFattura)
        Me.GroupTotali.Controls.Add(Me.labDescTotFatt)
        Me.GroupTotali.Controls.Add(Me.labTotIva)
        Me.GroupTotali.Controls.Add(Me.labTotImponibile)
        Me.GroupTotali.Controls.Add(Me.ComboCodiceIva)
        Me.GroupTotali.Controls.Add(Me.labCodiceIva)
        Me.GroupTotali.Controls.Add(Me.labDescIva)
        Me.GroupTotali.Controls.Add(Me.labDescImp)
        Me.GroupTotali.ForeColor = System.Drawing.Color.Black
        Me.GroupTotali.Location = New System.Drawing.Point(8, 752)
        Me.GroupTotali.Name = "GroupTotali"
        Me.GroupTotali.Size = New System.Drawing.Size(1248, 40)
        Me.GroupTotali.TabIndex = 9
        Me.GroupTotali.TabStop = false
        Me.GroupTotali.Text = "Summen"
        '
        'LinkTestoDoc
        '
        Me.LinkTestoDoc.AutoSize = true
        Me.LinkTestoDoc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LinkTestoDoc.Location = New System.Drawing.Point(8, 17)
        Me.LinkTestoDoc.Name = "LinkTestoDoc"
        Me.LinkTestoDoc.Size = New System.Drawing.Size(139, 13)
        Me.LinkTestoDoc.TabIndex = 12
        Me.LinkTestoDoc.TabStop = true
        Me.LinkTestoDoc.Text = "Dokument Nachricht"
        '
        'labScontoPag
        '
        Me.labScontoPag.BackColor = System.Drawing.Color.LemonChiffon
        Me.labScontoPag.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.labScontoPag.ForeColor = System.Drawing.Color.Maroon
        Me.labScontoPag.Location = New System.Drawing.Point(506, 11)
        Me.labScontoPag.Name = "labScontoPag"
        Me.labScontoPag.Size = New System.Drawing.Size(78, 23)
        Me.labScontoPag.TabIndex = 11
        Me.labScontoPag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labDescScontoPag
        '
        Me.labDescScontoPag.Location = New System.Drawing.Point(442, 11)
        Me.labDescScontoPag.Name = "labDescScontoPag"
        Me.labDescScontoPag.Size = New System.Drawing.Size(62, 23)
        Me.labDescScontoPag.TabIndex = 10
        Me.labDescScontoPag.Text = "Z.Skonto"
        Me.labDescScontoPag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labSconto
        '
        Me.labSconto.Location = New System.Drawing.Point(185, 12)
        Me.labSconto.Name = "labSconto"
        Me.labSconto.Size = New System.Drawing.Size(48, 23)
        Me.labSconto.TabIndex = 0
        Me.labSconto.Text = "Skonto"
        Me.labSconto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbSconto
        '
        Me.txbSconto.Location = New System.Drawing.Point(239, 12)
        Me.txbSconto.Name = "txbSconto"
        Me.txbSconto.Size = New System.Drawing.Size(44, 21)
        Me.txbSconto.TabIndex = 1
        Me.txbSconto.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txbSconto, "ev.Wertänderung wird auf alle Zeilen übertragen")
        '
        'LabTotFattura
        '
        Me.LabTotFattura.BackColor = System.Drawing.Color.LemonChiffon
        Me.LabTotFattura.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LabTotFattura.ForeColor = System.Drawing.Color.Maroon
        Me.LabTotFattura.Location = New System.Drawing.Point(1110, 11)
        Me.LabTotFattura.Name = "LabTotFattura"
        Me.LabTotFattura.Size = New System.Drawing.Size(120, 23)
        Me.LabTotFattura.TabIndex = 9
        Me.LabTotFattura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labDescTotFatt
        '
        Me.labDescTotFatt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.labDescTotFatt.Location = New System.Drawing.Point(1034, 11)
        Me.labDescTotFatt.Name = "labDescTotFatt"
        Me.labDescTotFatt.Size = New System.Drawing.Size(70, 23)
        Me.labDescTotFatt.TabIndex = 8
        Me.labDescTotFatt.Text = "Re.Betrag"
        Me.labDescTotFatt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTotIva
        '
        Me.labTotIva.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotIva.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.labTotIva.ForeColor = System.Drawing.Color.Maroon
        Me.labTotIva.Location = New System.Drawing.Point(918, 11)
        Me.labTotIva.Name = "labTotIva"
        Me.labTotIva.Size = New System.Drawing.Size(104, 23)
        Me.labTotIva.TabIndex = 7
        Me.labTotIva.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labTotImponibile
        '
        Me.labTotImponibile.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotImponibile.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.labTotImponibile.ForeColor = System.Drawing.Color.Maroon
        Me.labTotImponibile.Location = New System.Drawing.Point(722, 11)
        Me.labTotImponibile.Name = "labTotImponibile"
        Me.labTotImponibile.Size = New System.Drawing.Size(120, 23)
        Me.labTotImponibile.TabIndex = 5
        Me.labTotImponibile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboCodiceIva
        '
        Me.ComboCodiceIva.DataSource = Me.DsFatture1.TabIva
        Me.ComboCodiceIva.DisplayMember = "ID"
        Me.ComboCodiceIva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCodiceIva.Location = New System.Drawing.Point(372, 12)
        Me.ComboCodiceIva.Name = "ComboCodiceIva"
        Me.ComboCodiceIva.Size = New System.Drawing.Size(57, 21)
        Me.ComboCodiceIva.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ComboCodiceIva, "ev.Kodexänderung wird auf alle Zeilen übertragen")
        Me.ComboCodiceIva.ValueMember = "ID"
        '
        'labCodiceIva
        '
        Me.labCodiceIva.Location = New System.Drawing.Point(304, 12)
        Me.labCodiceIva.Name = "labCodiceIva"
        Me.labCodiceIva.Size = New System.Drawing.Size(64, 23)
        Me.labCodiceIva.TabIndex = 2
        Me.labCodiceIva.Text = "MwSt.Kod"
        Me.labCodiceIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labDescIva
        '
        Me.labDescIva.Location = New System.Drawing.Point(869, 11)
        Me.labDescIva.Name = "labDescIva"
        Me.labDescIva.Size = New System.Drawing.Size(41, 23)
        Me.labDescIva.TabIndex = 6
        Me.labDescIva.Text = "MwSt"
        Me.labDescIva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labDescImp
        '
        Me.labDescImp.Location = New System.Drawing.Point(644, 11)
        Me.labDescImp.Name = "labDescImp"
        Me.labDescImp.Size = New System.Drawing.Size(72, 23)
        Me.labDescImp.TabIndex = 4
        Me.labDescImp.Text = "Grundlage"
        Me.labDescImp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'LinkLabCliente
        '
        Me.LinkLabCliente.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LinkLabCliente.Location = New System.Drawing.Point(8, 32)
        Me.LinkLabCliente.Name = "LinkLabCliente"
        Me.LinkLabCliente.Size = New System.Drawing.Size(348, 38)
        Me.LinkLabCliente.TabIndex = 2
        Me.LinkLabCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LinkLabCliente, "klicke hier, um den Notizblock zu öffnen")
        '
        'daTabIva
        '
        Me.daTabIva.SelectCommand = Me.SqlSelectCommand14
        Me.daTabIva.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabIva", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("IvaIta", "IvaIta"), New System.Data.Common.DataColumnMapping("IvaDeu", "IvaDeu"), New System.Data.Common.DataColumnMapping("IvaEng", "IvaEng"), New System.Data.Common.DataColumnMapping("Aliquota", "Aliquota"), New System.Data.Common.DataColumnMapping("PercIndetraibile", "PercIndetraibile"), New System.Data.Common.DataColumnMapping("NaturaIva", "NaturaIva")})})
        '
        'SqlSelectCommand14
        '
        Me.SqlSelectCommand14.CommandText = "SELECT        ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIv"& _ 
            "a"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            TabIva"
        Me.SqlSelectCommand14.Connection = Me.SqlConn
        '
        'daCodiciEU
        '
        Me.daCodiciEU.SelectCommand = Me.SqlSelectCommand15
        Me.daCodiciEU.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabNazioni", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("NazEUFormat", "NazEUFormat"), New System.Data.Common.DataColumnMapping("DescInternaz", "DescInternaz")})})
        '
        'SqlSelectCommand15
        '
        Me.SqlSelectCommand15.CommandText = "SELECT        NazEUFormat, DescInternaz, IvaID"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM            TabNazioni"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE  "& _ 
            "      (NazEUFormat <> N'*')"
        Me.SqlSelectCommand15.Connection = Me.SqlConn
        '
        'daTabCauParti
        '
        Me.daTabCauParti.SelectCommand = Me.SqlSelectCommand16
        Me.daTabCauParti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabCauParti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("CauIta", "CauIta"), New System.Data.Common.DataColumnMapping("CauDeu", "CauDeu"), New System.Data.Common.DataColumnMapping("CauEng", "CauEng"), New System.Data.Common.DataColumnMapping("CauEsp", "CauEsp"), New System.Data.Common.DataColumnMapping("CauFra", "CauFra"), New System.Data.Common.DataColumnMapping("IsManual", "IsManual"), New System.Data.Common.DataColumnMapping("IsHidden", "IsHidden")})})
        '
        'SqlSelectCommand16
        '
        Me.SqlSelectCommand16.CommandText = "SELECT ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden FROM TabCa"& _ 
            "uParti"
        Me.SqlSelectCommand16.Connection = Me.SqlConn
        '
        'daBanche
        '
        Me.daBanche.SelectCommand = Me.SqlSelectCommand18
        Me.daBanche.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabBanche", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaNaz", "BancaNaz"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("RibaABI", "RibaABI"), New System.Data.Common.DataColumnMapping("RibaCAB", "RibaCAB"), New System.Data.Common.DataColumnMapping("RibaConto", "RibaConto"), New System.Data.Common.DataColumnMapping("RibaMittente", "RibaMittente")})})
        '
        'SqlSelectCommand18
        '
        Me.SqlSelectCommand18.CommandText = "SELECT ID, BancaDesc, BancaDom, BancaNaz, BancaIBAN, BancaBIC, RibaABI, RibaCAB,"& _ 
            " RibaConto, RibaMittente FROM TabBanche"
        Me.SqlSelectCommand18.Connection = Me.SqlConn
        '
        'daTabRicevute
        '
        Me.daTabRicevute.SelectCommand = Me.SqlSelectCommand19
        Me.daTabRicevute.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabRicevute", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng")})})
        '
        'SqlSelectCommand19
        '
        Me.SqlSelectCommand19.CommandText = "SELECT ID, DescIta, DescDeu, DescEng FROM TabRicevute"
        Me.SqlSelectCommand19.Connection = Me.SqlConn
        '
        'daSelArt
        '
        Me.daSelArt.SelectCommand = Me.SqlSelectCommand11
        Me.daSelArt.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArt", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoCol", "FotoCol"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("CodCompress", "CodCompress"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID")})})
        '
        'SqlSelectCommand11
        '
        Me.SqlSelectCommand11.CommandText = resources.GetString("SqlSelectCommand11.CommandText")
        Me.SqlSelectCommand11.Connection = Me.SqlConn
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(24, 22)
        Me.ToolBar1.DropDownArrows = true
        Me.ToolBar1.ImageList = Me.ImageTools
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = true
        Me.ToolBar1.Size = New System.Drawing.Size(1264, 34)
        Me.ToolBar1.TabIndex = 0
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.ToolTipText = "Dokument anzeigen, ändern"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.ToolTipText = "Dokument löschen"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.ToolTipText = "rückgängig"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.ToolTipText = "Ende, Eingabe verlassen"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 5
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton7.ToolTipText = "beim Speichern, drucke Rechnung oder Warenbegleitrechnung"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 6
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.ToolTipText = "kopiert alle oder gewählte Dokumentzeilen im Zwischenspeicher"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 7
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.ToolTipText = "fügt die kopierten Dokumentzeilen am Ende ein"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 8
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.ToolTipText = "Zeilenimport aus anderen Dokumenten"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.ImageIndex = 9
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.ToolTipText = "verschiebe Zeile nach oben"
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.ImageIndex = 10
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.ToolTipText = "verschiebe Zeile nach unten"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 11
        Me.ToolBarButton13.Name = "ToolBarButton13"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.ImageIndex = 12
        Me.ToolBarButton14.Name = "ToolBarButton14"
        '
        'ImageTools
        '
        Me.ImageTools.ImageStream = CType(resources.GetObject("ImageTools.ImageStream"),System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageTools.Images.Count = 0 Then Me.ImageTools.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(24, 24), 13).ToArray())
        Me.ImageTools.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageTools.Images.SetKeyName(0, "Salva_24.png")
        Me.ImageTools.Images.SetKeyName(1, "Mostra_24.png")
        Me.ImageTools.Images.SetKeyName(2, "Cancella_24.png")
        Me.ImageTools.Images.SetKeyName(3, "Undo_24.png")
        Me.ImageTools.Images.SetKeyName(4, "Fine_24.png")
        Me.ImageTools.Images.SetKeyName(5, "Transp_24.png")
        Me.ImageTools.Images.SetKeyName(6, "Copia.png")
        Me.ImageTools.Images.SetKeyName(7, "Incolla.png")
        Me.ImageTools.Images.SetKeyName(8, "Importa.png")
        Me.ImageTools.Images.SetKeyName(9, "ArrowUp_24.png")
        Me.ImageTools.Images.SetKeyName(10, "ArrowDown_24.png")
        Me.ImageTools.Images.SetKeyName(11, "gear_24.png")
        Me.ImageTools.Images.SetKeyName(12, "notes_24x24.gif")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'daSelCliPool
        '
        Me.daSelCliPool.SelectCommand = Me.SqlSelectCommand20
        Me.daSelCliPool.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelCliPool", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome")})})
        '
        'SqlSelectCommand20
        '
        Me.SqlSelectCommand20.CommandText = "SELECT     ID, RagioneSoc, Indirizzo, Localita, Cap, Provincia, SpedNome, L"& _ 
            "ingua, Listino"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         SelCliPool"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE     (SpedN"& _ 
            "ome LIKE N'pool#%')"
        Me.SqlSelectCommand20.Connection = Me.SqlConn
        '
        'DataViewGruppi
        '
        Me.DataViewGruppi.ApplyDefaultSort = true
        Me.DataViewGruppi.Sort = "ID"
        Me.DataViewGruppi.Table = Me.DsFatture1.TabArtGruppi
        '
        'SqlSelectCommand21
        '
        Me.SqlSelectCommand21.CommandText = "SELECT     ID, TipoAttrib, ForID, ModID, Gruppo, DescAttrib, ContoID, IvaI"& _ 
            "D, Status"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         TabAttribConti"
        Me.SqlSelectCommand21.Connection = Me.SqlConn
        '
        'daTabAttribConti
        '
        Me.daTabAttribConti.SelectCommand = Me.SqlSelectCommand21
        Me.daTabAttribConti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabAttribConti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("TipoAttrib", "TipoAttrib"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescAttrib", "DescAttrib"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'TabPagamentiTableAdapter1
        '
        Me.TabPagamentiTableAdapter1.ClearBeforeFill = true
        '
        'FattureDetailTableAdapter1
        '
        Me.FattureDetailTableAdapter1.ClearBeforeFill = true
        '
        'FattureTableAdapter1
        '
        Me.FattureTableAdapter1.ClearBeforeFill = true
        '
        'PartiCliTableAdapter1
        '
        Me.PartiCliTableAdapter1.ClearBeforeFill = true
        '
        'IntraStatTableAdapter1
        '
        Me.IntraStatTableAdapter1.ClearBeforeFill = true
        '
        'PacchiListaTableAdapter1
        '
        Me.PacchiListaTableAdapter1.ClearBeforeFill = true
        '
        'ImageListInsegna
        '
        Me.ImageListInsegna.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageListInsegna.ImageSize = New System.Drawing.Size(80, 24)
        Me.ImageListInsegna.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupInsegna
        '
        Me.GroupInsegna.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupInsegna.Controls.Add(Me.pibLogoInsegna)
        Me.GroupInsegna.Controls.Add(Me.ComboInsegnaLayout)
        Me.GroupInsegna.Location = New System.Drawing.Point(362, 32)
        Me.GroupInsegna.Name = "GroupInsegna"
        Me.GroupInsegna.Size = New System.Drawing.Size(210, 40)
        Me.GroupInsegna.TabIndex = 3
        Me.GroupInsegna.TabStop = false
        Me.GroupInsegna.Text = "Firmenschild"
        '
        'PanelTestoDoc
        '
        Me.PanelTestoDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.PanelTestoDoc.Controls.Add(Me.txbTestoDoc)
        Me.PanelTestoDoc.Location = New System.Drawing.Point(453, 603)
        Me.PanelTestoDoc.Name = "PanelTestoDoc"
        Me.PanelTestoDoc.Size = New System.Drawing.Size(785, 130)
        Me.PanelTestoDoc.TabIndex = 10
        Me.PanelTestoDoc.Visible = false
        '
        'txbTestoDoc
        '
        Me.txbTestoDoc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txbTestoDoc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "TestoDoc", true))
        Me.txbTestoDoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txbTestoDoc.Location = New System.Drawing.Point(12, 12)
        Me.txbTestoDoc.Multiline = true
        Me.txbTestoDoc.Name = "txbTestoDoc"
        Me.txbTestoDoc.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbTestoDoc.Size = New System.Drawing.Size(761, 106)
        Me.txbTestoDoc.TabIndex = 0
        '
        'OfferteTableAdapter1
        '
        Me.OfferteTableAdapter1.ClearBeforeFill = true
        '
        'OrdiniTableAdapter1
        '
        Me.OrdiniTableAdapter1.ClearBeforeFill = true
        '
        'DsFatture
        '
        Me.DsFatture.DataSetName = "dsFatture"
        Me.DsFatture.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsFatture.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TabNazioniBindingSource
        '
        Me.TabNazioniBindingSource.DataMember = "TabNazioni"
        Me.TabNazioniBindingSource.DataSource = Me.DsFatture1
        '
        'FattureAutoTableAdapter1
        '
        Me.FattureAutoTableAdapter1.ClearBeforeFill = true
        '
        'PianoFattDetailTableAdapter1
        '
        Me.PianoFattDetailTableAdapter1.ClearBeforeFill = true
        '
        'FattureForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1264, 800)
        Me.Controls.Add(Me.PanelTestoDoc)
        Me.Controls.Add(Me.GroupInsegna)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.LinkLabCliente)
        Me.Controls.Add(Me.GroupTotali)
        Me.Controls.Add(Me.GroupIntra)
        Me.Controls.Add(Me.GroupSelArt)
        Me.Controls.Add(Me.GroupFattura)
        Me.Controls.Add(Me.DataGridFattureDetail)
        Me.Controls.Add(Me.txbDocID)
        Me.Controls.Add(Me.GroupOptions)
        Me.Controls.Add(Me.DataGridFatture)
        Me.Controls.Add(Me.GroupSpedizione)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "FattureForm"
        Me.Text = "Fakturierung"
        Me.GroupFattura.ResumeLayout(false)
        Me.GroupFattura.PerformLayout
        CType(Me.DataViewFatture,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsFatture1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupScadenze.ResumeLayout(false)
        Me.GroupScadenze.PerformLayout
        Me.GroupProvvig.ResumeLayout(false)
        Me.GroupProvvig.PerformLayout
        CType(Me.TabPagamentiBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pibLogoInsegna,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupOptions.ResumeLayout(false)
        Me.GroupOptions.PerformLayout
        Me.GroupSpedizione.ResumeLayout(false)
        Me.GroupSpedizione.PerformLayout
        CType(Me.DataViewCliPool,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupDestinazione.ResumeLayout(false)
        Me.GroupDestinazione.PerformLayout
        Me.GroupSelArt.ResumeLayout(false)
        CType(Me.pibFoto,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DataGridFatture,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DataGridFattureDetail,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DataViewDetail,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupIntra.ResumeLayout(false)
        Me.GroupIntra.PerformLayout
        CType(Me.IntraStatBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TabNazioniBindingSource1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupTotali.ResumeLayout(false)
        Me.GroupTotali.PerformLayout
        CType(Me.ErrorProvider1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DataViewGruppi,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupInsegna.ResumeLayout(false)
        Me.PanelTestoDoc.ResumeLayout(false)
        Me.PanelTestoDoc.PerformLayout
        CType(Me.DsFatture,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TabNazioniBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout
        MonoCompat.DataGridListReset.Attach(Me)
        MonoCompat.DataGridCellMove.Attach(Me)

End Sub

End Class
