Partial Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(E_FatturaForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FattureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsFatture1 = New Fatture.dsFatture()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.SqlConnCont = New System.Data.SqlClient.SqlConnection()
        Me.FattureTableAdapter1 = New Fatture.dsFattureTableAdapters.FattureTableAdapter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txbFE_FileXmlIdentificativo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txbFE_TrasmittentePaese = New System.Windows.Forms.TextBox()
        Me.txbFE_TrasmittenteCodice = New System.Windows.Forms.TextBox()
        Me.butMailFileXml = New System.Windows.Forms.Button()
        Me.RadioAutoFatt_PdfEmailAll = New System.Windows.Forms.RadioButton()
        Me.butCreaFattureXml = New System.Windows.Forms.Button()
        Me.butMailPDF = New System.Windows.Forms.Button()
        Me.CheckCodiciCupCig = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.labArchSize = New System.Windows.Forms.Label()
        Me.butArchGo = New System.Windows.Forms.Button()
        Me.ComboArcAnnoToLoad = New System.Windows.Forms.ComboBox()
        Me.CheckFatture_fileXML = New System.Windows.Forms.CheckBox()
        Me.ListViewArchXml = New System.Windows.Forms.ListView()
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextArchivio = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VisContenutoXMLArchToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.PDFFatturaArchToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.butCancInviato = New System.Windows.Forms.Button()
        Me.butSalvaModifiche = New System.Windows.Forms.Button()
        Me.butEmailTestOrdinaria = New System.Windows.Forms.Button()
        Me.DateTimeArchA = New System.Windows.Forms.DateTimePicker()
        Me.DateTimeArchDa = New System.Windows.Forms.DateTimePicker()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daTabVettori = New System.Data.SqlClient.SqlDataAdapter()
        Me.FattureDetailTableAdapter1 = New Fatture.dsFattureTableAdapters.FattureDetailTableAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daTabIva = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabBanche = New System.Data.SqlClient.SqlDataAdapter()
        Me.TabImpostazioni = New System.Windows.Forms.TabPage()
        Me.GroupFE_impostazioni = New System.Windows.Forms.GroupBox()
        Me.GroupImpostEmail = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txbCurrInsegna = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ComboImpostDefaultSMTPStd = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboSslTypeOrdinaria = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txbEmailPort = New System.Windows.Forms.TextBox()
        Me.labInfoImpost = New System.Windows.Forms.Label()
        Me.txbEmailAccountPwd = New System.Windows.Forms.TextBox()
        Me.txbEmailAccountServer = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txbEmailAccountUser = New System.Windows.Forms.TextBox()
        Me.txbEmailAccountDesc = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txbEmailAccountAddress = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupArchivioFE = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckDisattivaAllegatiPdf = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupFE_Commercialista = New System.Windows.Forms.GroupBox()
        Me.CheckFE_CommXMLEsiti = New System.Windows.Forms.CheckBox()
        Me.CheckFE_NoSdi = New System.Windows.Forms.CheckBox()
        Me.GroupFE_CommercialistaPEC = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txbFE_CommPEC = New System.Windows.Forms.TextBox()
        Me.ComboCommPeriodicita = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericCommMaxAttachments = New System.Windows.Forms.NumericUpDown()
        Me.CheckFE_CommXML = New System.Windows.Forms.CheckBox()
        Me.GroupFE_Trasmittente = New System.Windows.Forms.GroupBox()
        Me.NumericProgInvio = New System.Windows.Forms.NumericUpDown()
        Me.txbFE_TrasmittenteEmail = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txbFE_TrasmittenteTel = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupFE_Agenzia = New System.Windows.Forms.GroupBox()
        Me.txbFE_FileXmlEsiti = New System.Windows.Forms.TextBox()
        Me.NumericMaxAttachments = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboRegimeFiscale = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txbFE_SitoAgenziaEntrate = New System.Windows.Forms.TextBox()
        Me.butApriSitoAgenzia = New System.Windows.Forms.Button()
        Me.txbFE_FileXmlEmesse = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txbFE_PecSdi = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.butSalvaImpostazioni = New System.Windows.Forms.Button()
        Me.GroupFE_Trasmissione = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboImpostDefaultSMTP = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboSslType = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txbDittaPECPortNbr = New System.Windows.Forms.TextBox()
        Me.butEmailTest = New System.Windows.Forms.Button()
        Me.txbDittaPECPassword = New System.Windows.Forms.TextBox()
        Me.txbDittaPECServerSMTP = New System.Windows.Forms.TextBox()
        Me.labOwnEmailPwd = New System.Windows.Forms.Label()
        Me.labOwnEmailDesc = New System.Windows.Forms.Label()
        Me.txbDittaPECUsername = New System.Windows.Forms.TextBox()
        Me.txbDittaPECDesc = New System.Windows.Forms.TextBox()
        Me.labOwnEmailUser = New System.Windows.Forms.Label()
        Me.labOwnEmailAddress = New System.Windows.Forms.Label()
        Me.txbDittaPECEmail = New System.Windows.Forms.TextBox()
        Me.labOwnEmailServer = New System.Windows.Forms.Label()
        Me.TabListaFatture = New System.Windows.Forms.TabPage()
        Me.labCaptionFatture = New System.Windows.Forms.Label()
        Me.PanelEsito = New System.Windows.Forms.Panel()
        Me.ListViewRicevute = New System.Windows.Forms.ListView()
        Me.erroreCodice = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.erroreDesc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.suggerimenti = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.butCloseEsiti = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butMailCommXML = New System.Windows.Forms.Button()
        Me.butCopiaClipboard = New System.Windows.Forms.Button()
        Me.ListBoxResult = New System.Windows.Forms.ListBox()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.CheckNoAutoExecute = New System.Windows.Forms.CheckBox()
        Me.butOutlookImport = New System.Windows.Forms.Button()
        Me.butAggiornaEsiti = New System.Windows.Forms.Button()
        Me.RadioFattTrasmesse = New System.Windows.Forms.RadioButton()
        Me.RadioFattDaTrasmettere = New System.Windows.Forms.RadioButton()
        Me.RadioFattAll = New System.Windows.Forms.RadioButton()
        Me.txbSelFatNum = New System.Windows.Forms.TextBox()
        Me.labSelFatNum = New System.Windows.Forms.Label()
        Me.CheckCliente = New System.Windows.Forms.CheckBox()
        Me.GroupSelData = New System.Windows.Forms.GroupBox()
        Me.butSelDataOk = New System.Windows.Forms.Button()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.DataGridVFatture = New System.Windows.Forms.DataGridView()
        Me.NumeroDataGridViewTextBoxColum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataDataGridViewTextBoxColum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsFattAccDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RagioneSocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotFatturaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FEXmlNomeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AllegatoImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.FEtrasmessoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FEesitoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FA_trasmessoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ContabilizzatoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EmailPECDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OperatoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagamentoIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScontoPagImpDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScontoPagDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextFatture = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RicreaFileXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaXmlSDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaPDFClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaContenutoXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabImpostazioniPdf = New System.Windows.Forms.TabPage()
        Me.GroupFE_InvioCliente = New System.Windows.Forms.GroupBox()
        Me.GroupImpostSendPDF = New System.Windows.Forms.GroupBox()
        Me.RadioSendPdf_PEC = New System.Windows.Forms.RadioButton()
        Me.RadioSendPdf_Ordinaria = New System.Windows.Forms.RadioButton()
        Me.LinkPDFCreator = New System.Windows.Forms.LinkLabel()
        Me.GroupImpostPDF = New System.Windows.Forms.GroupBox()
        Me.NumericPdfCaricaPeriodo = New System.Windows.Forms.NumericUpDown()
        Me.txbPdfRootDirectory = New System.Windows.Forms.TextBox()
        Me.labPdfRootDirectory = New System.Windows.Forms.Label()
        Me.butPdfRootDirOk = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.butSalvaImpostazioniPdf = New System.Windows.Forms.Button()
        Me.labInfoCreaPDF = New System.Windows.Forms.Label()
        Me.GroupImpostAutoFatt = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CheckMassiveIncludeSdi = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.NumericMassiveEmailPause = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NumericMassiveEmailCount = New System.Windows.Forms.NumericUpDown()
        Me.CheckAutoFatt_XmlPdf = New System.Windows.Forms.CheckBox()
        Me.RadioAutoFatt_PdfEmailPrivati = New System.Windows.Forms.RadioButton()
        Me.CheckAutoFattCreaPdf = New System.Windows.Forms.CheckBox()
        Me.CheckFattCreaPDFonSave = New System.Windows.Forms.CheckBox()
        Me.GroupImpostFE = New System.Windows.Forms.GroupBox()
        Me.CheckFE_ClientePdf = New System.Windows.Forms.CheckBox()
        Me.CheckFE_XmlPdf = New System.Windows.Forms.CheckBox()
        Me.TabArchivio = New System.Windows.Forms.TabPage()
        Me.GroupArcCaricamento = New System.Windows.Forms.GroupBox()
        Me.butXmlArchLoad = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.labArchivioCaption = New System.Windows.Forms.Label()
        Me.LabProgess = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.labArchCaption = New System.Windows.Forms.Label()
        Me.GroupArcFiltri = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboArchCliente = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ComboArcAnnoLoaded = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daTabCauParti = New System.Data.SqlClient.SqlDataAdapter()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daTabPagamenti = New System.Data.SqlClient.SqlDataAdapter()
        Me.ImageButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.FattureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextArchivio.SuspendLayout()
        Me.TabImpostazioni.SuspendLayout()
        Me.GroupFE_impostazioni.SuspendLayout()
        Me.GroupImpostEmail.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupArchivioFE.SuspendLayout()
        Me.GroupFE_Commercialista.SuspendLayout()
        Me.GroupFE_CommercialistaPEC.SuspendLayout()
        CType(Me.NumericCommMaxAttachments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupFE_Trasmittente.SuspendLayout()
        CType(Me.NumericProgInvio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupFE_Agenzia.SuspendLayout()
        CType(Me.NumericMaxAttachments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupFE_Trasmissione.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabListaFatture.SuspendLayout()
        Me.PanelEsito.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupOptions.SuspendLayout()
        Me.GroupSelData.SuspendLayout()
        CType(Me.DataGridVFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextFatture.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabImpostazioniPdf.SuspendLayout()
        Me.GroupFE_InvioCliente.SuspendLayout()
        Me.GroupImpostSendPDF.SuspendLayout()
        Me.GroupImpostPDF.SuspendLayout()
        CType(Me.NumericPdfCaricaPeriodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupImpostAutoFatt.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericMassiveEmailPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericMassiveEmailCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupImpostFE.SuspendLayout()
        Me.TabArchivio.SuspendLayout()
        Me.GroupArcCaricamento.SuspendLayout()
        Me.GroupArcFiltri.SuspendLayout()
        Me.SuspendLayout()
        '
        'FattureBindingSource
        '
        Me.FattureBindingSource.DataMember = "Fatture"
        Me.FattureBindingSource.DataSource = Me.DsFatture1
        Me.FattureBindingSource.Filter = ""
        '
        'DsFatture1
        '
        Me.DsFatture1.DataSetName = "dsFatture"
        Me.DsFatture1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsFatture1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=sqlserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'SqlConnCont
        '
        Me.SqlConnCont.ConnectionString = "Data Source=sqlserver.example;Initial Catalog=Simocont1;Integrated Security=True"
        Me.SqlConnCont.FireInfoMessageEventOnUserErrors = False
        '
        'FattureTableAdapter1
        '
        Me.FattureTableAdapter1.ClearBeforeFill = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Identificativo univoco file fattura XML"
        Me.ToolTip1.SetToolTip(Me.Label7, "Composto da IT + Partita Iva o Codice Fiscale")
        '
        'txbFE_FileXmlIdentificativo
        '
        Me.txbFE_FileXmlIdentificativo.Location = New System.Drawing.Point(233, 70)
        Me.txbFE_FileXmlIdentificativo.MaxLength = 24
        Me.txbFE_FileXmlIdentificativo.Name = "txbFE_FileXmlIdentificativo"
        Me.txbFE_FileXmlIdentificativo.Size = New System.Drawing.Size(210, 21)
        Me.txbFE_FileXmlIdentificativo.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txbFE_FileXmlIdentificativo, "Composto da IT + Partita Iva o Codice Fiscale")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(202, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "URL Sito dell'Agenzia delle Entrate"
        Me.ToolTip1.SetToolTip(Me.Label5, "URL Sito dell'Agenzia delle Entrate Fatture e Corrispettivi")
        '
        'txbFE_TrasmittentePaese
        '
        Me.txbFE_TrasmittentePaese.Location = New System.Drawing.Point(149, 18)
        Me.txbFE_TrasmittentePaese.MaxLength = 2
        Me.txbFE_TrasmittentePaese.Name = "txbFE_TrasmittentePaese"
        Me.txbFE_TrasmittentePaese.Size = New System.Drawing.Size(35, 21)
        Me.txbFE_TrasmittentePaese.TabIndex = 1
        Me.txbFE_TrasmittentePaese.Text = "IT"
        Me.ToolTip1.SetToolTip(Me.txbFE_TrasmittentePaese, "per i soggetti residenti in Italia, siano essi persone fisiche o giuridiche," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "corrisponde al codice f" &
        "iscale preceduto da IT." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'txbFE_TrasmittenteCodice
        '
        Me.txbFE_TrasmittenteCodice.Location = New System.Drawing.Point(264, 18)
        Me.txbFE_TrasmittenteCodice.MaxLength = 28
        Me.txbFE_TrasmittenteCodice.Name = "txbFE_TrasmittenteCodice"
        Me.txbFE_TrasmittenteCodice.Size = New System.Drawing.Size(201, 21)
        Me.txbFE_TrasmittenteCodice.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txbFE_TrasmittenteCodice, "per i soggetti residenti in Italia, siano essi persone fisiche o giuridiche," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "corrisponde al codice f" &
        "iscale preceduto da IT (non partita iva).")
        '
        'butMailFileXml
        '
        Me.butMailFileXml.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMailFileXml.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.butMailFileXml.Image = CType(resources.GetObject("butMailFileXml.Image"), System.Drawing.Image)
        Me.butMailFileXml.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butMailFileXml.Location = New System.Drawing.Point(996, 71)
        Me.butMailFileXml.Name = "butMailFileXml"
        Me.butMailFileXml.Size = New System.Drawing.Size(177, 32)
        Me.butMailFileXml.TabIndex = 1
        Me.butMailFileXml.Text = "Invio XML al SDI"
        Me.butMailFileXml.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.butMailFileXml, "Invia al SDI i file fattura .xml e quelli firmati digitalmente .p7m" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(nell'invio il file firmato" &
        " ha la precedenza su quello non firmato).")
        Me.butMailFileXml.UseVisualStyleBackColor = True
        '
        'RadioAutoFatt_PdfEmailAll
        '
        Me.RadioAutoFatt_PdfEmailAll.AutoSize = True
        Me.RadioAutoFatt_PdfEmailAll.Location = New System.Drawing.Point(424, 49)
        Me.RadioAutoFatt_PdfEmailAll.Name = "RadioAutoFatt_PdfEmailAll"
        Me.RadioAutoFatt_PdfEmailAll.Size = New System.Drawing.Size(319, 17)
        Me.RadioAutoFatt_PdfEmailAll.TabIndex = 1
        Me.RadioAutoFatt_PdfEmailAll.Text = "an alle Kunden (Standard oder PEC Email-Adresse)"
        Me.ToolTip1.SetToolTip(Me.RadioAutoFatt_PdfEmailAll, "per l'impostazione della email ordinaria vedi 'Emails -> Email Einstellungen'." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Se l'emai" &
        "l ordinaria non é impostata, l'invio avviene comunque tramite PEC.")
        Me.RadioAutoFatt_PdfEmailAll.UseVisualStyleBackColor = True
        '
        'butCreaFattureXml
        '
        Me.butCreaFattureXml.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCreaFattureXml.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.butCreaFattureXml.Image = CType(resources.GetObject("butCreaFattureXml.Image"), System.Drawing.Image)
        Me.butCreaFattureXml.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butCreaFattureXml.Location = New System.Drawing.Point(996, 30)
        Me.butCreaFattureXml.Name = "butCreaFattureXml"
        Me.butCreaFattureXml.Size = New System.Drawing.Size(177, 32)
        Me.butCreaFattureXml.TabIndex = 0
        Me.butCreaFattureXml.Text = "Crea fatture XML"
        Me.butCreaFattureXml.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.butCreaFattureXml, "Crea Fattura XML e al completamento se richiesto, invia file XML al SDI." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Se la fatturazione a" &
        "utomatica è stata attivata, si continua con l'invio delle fatture in formato PDF.")
        Me.butCreaFattureXml.UseVisualStyleBackColor = True
        '
        'butMailPDF
        '
        Me.butMailPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMailPDF.Image = CType(resources.GetObject("butMailPDF.Image"), System.Drawing.Image)
        Me.butMailPDF.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butMailPDF.Location = New System.Drawing.Point(996, 109)
        Me.butMailPDF.Name = "butMailPDF"
        Me.butMailPDF.Size = New System.Drawing.Size(177, 32)
        Me.butMailPDF.TabIndex = 2
        Me.butMailPDF.Text = "Invio PDF a Clienti"
        Me.butMailPDF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.butMailPDF, resources.GetString("butMailPDF.ToolTip"))
        Me.butMailPDF.UseVisualStyleBackColor = True
        '
        'CheckCodiciCupCig
        '
        Me.CheckCodiciCupCig.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckCodiciCupCig.AutoSize = True
        Me.CheckCodiciCupCig.Location = New System.Drawing.Point(916, 7)
        Me.CheckCodiciCupCig.Name = "CheckCodiciCupCig"
        Me.CheckCodiciCupCig.Size = New System.Drawing.Size(231, 17)
        Me.CheckCodiciCupCig.TabIndex = 5
        Me.CheckCodiciCupCig.Text = "Abilita immissione codici CUP e CIG"
        Me.ToolTip1.SetToolTip(Me.CheckCodiciCupCig, "Per ogni fattura, verrà richiesta l'immissione manuale dei dati dell'ordine d'acqu" &
        "isto per le PA." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(A prescindere dalla lunghezza del codice destinatario)")
        Me.CheckCodiciCupCig.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 50)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(642, 13)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "Kontrolliere diesen Zeitraum für den Versand der Rechnungen PDF-Dateien (Standardw" &
    "ert 90 Tage - 3 Monate)"
        Me.ToolTip1.SetToolTip(Me.Label21, "Achtung: Die elektronische Rechnung muss innerhalb von 12 Tagen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ab Rechnungsdatum dem SDI über" &
        "mittelt werden: nicht unter 12 eingeben!")
        '
        'labArchSize
        '
        Me.labArchSize.BackColor = System.Drawing.Color.LemonChiffon
        Me.labArchSize.Location = New System.Drawing.Point(130, 17)
        Me.labArchSize.Name = "labArchSize"
        Me.labArchSize.Size = New System.Drawing.Size(264, 28)
        Me.labArchSize.TabIndex = 17
        Me.labArchSize.Text = "Occupazione"
        Me.labArchSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.labArchSize, "L'archivio oltre alle fatture XML, contiene i file di Metadati, gli allegati PDF " &
        "ed i dati di contabilizzazione.")
        '
        'butArchGo
        '
        Me.butArchGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butArchGo.Location = New System.Drawing.Point(929, 17)
        Me.butArchGo.Name = "butArchGo"
        Me.butArchGo.Size = New System.Drawing.Size(93, 28)
        Me.butArchGo.TabIndex = 25
        Me.butArchGo.Text = "Carica"
        Me.ToolTip1.SetToolTip(Me.butArchGo, "Carica file XML dell'anno selezionato")
        Me.butArchGo.UseVisualStyleBackColor = True
        '
        'ComboArcAnnoToLoad
        '
        Me.ComboArcAnnoToLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboArcAnnoToLoad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboArcAnnoToLoad.ItemHeight = 13
        Me.ComboArcAnnoToLoad.Location = New System.Drawing.Point(663, 22)
        Me.ComboArcAnnoToLoad.Name = "ComboArcAnnoToLoad"
        Me.ComboArcAnnoToLoad.Size = New System.Drawing.Size(64, 21)
        Me.ComboArcAnnoToLoad.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.ComboArcAnnoToLoad, "Clicca ""Analizza archivio"" per ottenere la lista degli anni disponibili")
        '
        'CheckFatture_fileXML
        '
        Me.CheckFatture_fileXML.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckFatture_fileXML.AutoSize = True
        Me.CheckFatture_fileXML.Location = New System.Drawing.Point(740, 24)
        Me.CheckFatture_fileXML.Name = "CheckFatture_fileXML"
        Me.CheckFatture_fileXML.Size = New System.Drawing.Size(183, 17)
        Me.CheckFatture_fileXML.TabIndex = 22
        Me.CheckFatture_fileXML.Text = "Verifica file-XML con fatture"
        Me.ToolTip1.SetToolTip(Me.CheckFatture_fileXML, "Verifica la corrispondenza tra file-XML e fatture emesse")
        Me.CheckFatture_fileXML.UseVisualStyleBackColor = True
        '
        'ListViewArchXml
        '
        Me.ListViewArchXml.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewArchXml.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader32})
        Me.ListViewArchXml.ContextMenuStrip = Me.ContextArchivio
        Me.ListViewArchXml.FullRowSelect = True
        Me.ListViewArchXml.GridLines = True
        Me.ListViewArchXml.HideSelection = False
        Me.ListViewArchXml.Location = New System.Drawing.Point(50, 160)
        Me.ListViewArchXml.Name = "ListViewArchXml"
        Me.ListViewArchXml.Size = New System.Drawing.Size(1030, 533)
        Me.ListViewArchXml.SmallImageList = Me.ImageSmall
        Me.ListViewArchXml.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.ListViewArchXml, "Usa il menu di contesto per visualizzare le fatture in PDF ed il contenuto delle " &
        "fatture elettroniche XML ")
        Me.ListViewArchXml.UseCompatibleStateImageBehavior = False
        Me.ListViewArchXml.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Nome file .xml"
        Me.ColumnHeader25.Width = 260
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Data doc."
        Me.ColumnHeader26.Width = 90
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Numero doc."
        Me.ColumnHeader27.Width = 120
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Cliente"
        Me.ColumnHeader28.Width = 294
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Cedente"
        Me.ColumnHeader29.Width = 120
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Totale doc."
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader30.Width = 120
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "PDF"
        Me.ColumnHeader32.Width = 220
        '
        'ContextArchivio
        '
        Me.ContextArchivio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisContenutoXMLArchToolStrip, Me.PDFFatturaArchToolStrip})
        Me.ContextArchivio.Name = "ContextArchivio"
        Me.ContextArchivio.Size = New System.Drawing.Size(210, 48)
        '
        'VisContenutoXMLArchToolStrip
        '
        Me.VisContenutoXMLArchToolStrip.Image = CType(resources.GetObject("VisContenutoXMLArchToolStrip.Image"), System.Drawing.Image)
        Me.VisContenutoXMLArchToolStrip.Name = "VisContenutoXMLArchToolStrip"
        Me.VisContenutoXMLArchToolStrip.Size = New System.Drawing.Size(209, 22)
        Me.VisContenutoXMLArchToolStrip.Text = "Visualizza contenuto XML"
        '
        'PDFFatturaArchToolStrip
        '
        Me.PDFFatturaArchToolStrip.Image = CType(resources.GetObject("PDFFatturaArchToolStrip.Image"), System.Drawing.Image)
        Me.PDFFatturaArchToolStrip.Name = "PDFFatturaArchToolStrip"
        Me.PDFFatturaArchToolStrip.Size = New System.Drawing.Size(209, 22)
        Me.PDFFatturaArchToolStrip.Text = "PDF fattura"
        '
        'ImageSmall
        '
        Me.ImageSmall.ImageStream = CType(resources.GetObject("ImageSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageSmall.Images.Count = 0 Then Me.ImageSmall.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(32, 64), 2).ToArray())
        Me.ImageSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageSmall.Images.SetKeyName(0, "XM_32x64.png")
        Me.ImageSmall.Images.SetKeyName(1, "XML_PDF_32x64.png")
        '
        'butCancInviato
        '
        Me.butCancInviato.Location = New System.Drawing.Point(237, 10)
        Me.butCancInviato.Name = "butCancInviato"
        Me.butCancInviato.Size = New System.Drawing.Size(117, 56)
        Me.butCancInviato.TabIndex = 9
        Me.butCancInviato.Text = "Abilita reinvio in blocco di fatture con esito NS"
        Me.ToolTip1.SetToolTip(Me.butCancInviato, "Toglie la spunta inviato a tutte le fatture con esito 'Notifica di Scarto' per un " &
        "reinvio massivo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(per singole fatture, usare la funzione 'invia XML al SDI' n" &
        "el menu di contesto)")
        Me.butCancInviato.UseVisualStyleBackColor = True
        '
        'butSalvaModifiche
        '
        Me.butSalvaModifiche.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalvaModifiche.Image = CType(resources.GetObject("butSalvaModifiche.Image"), System.Drawing.Image)
        Me.butSalvaModifiche.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butSalvaModifiche.Location = New System.Drawing.Point(916, 30)
        Me.butSalvaModifiche.Name = "butSalvaModifiche"
        Me.butSalvaModifiche.Size = New System.Drawing.Size(74, 32)
        Me.butSalvaModifiche.TabIndex = 6
        Me.butSalvaModifiche.Text = "salva"
        Me.butSalvaModifiche.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.butSalvaModifiche, "Salva modifiche manuali")
        Me.butSalvaModifiche.UseVisualStyleBackColor = True
        '
        'butEmailTestOrdinaria
        '
        Me.butEmailTestOrdinaria.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butEmailTestOrdinaria.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butEmailTestOrdinaria.Location = New System.Drawing.Point(353, 250)
        Me.butEmailTestOrdinaria.Name = "butEmailTestOrdinaria"
        Me.butEmailTestOrdinaria.Size = New System.Drawing.Size(119, 26)
        Me.butEmailTestOrdinaria.TabIndex = 39
        Me.butEmailTestOrdinaria.Text = "test impostazioni"
        Me.ToolTip1.SetToolTip(Me.butEmailTestOrdinaria, "Attenzione: salvare le modifiche per renderle operative!")
        Me.butEmailTestOrdinaria.UseVisualStyleBackColor = True
        '
        'DateTimeArchA
        '
        Me.DateTimeArchA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeArchA.Location = New System.Drawing.Point(383, 15)
        Me.DateTimeArchA.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DateTimeArchA.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DateTimeArchA.Name = "DateTimeArchA"
        Me.DateTimeArchA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeArchA.TabIndex = 12
        '
        'DateTimeArchDa
        '
        Me.DateTimeArchDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeArchDa.Location = New System.Drawing.Point(247, 15)
        Me.DateTimeArchDa.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DateTimeArchDa.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.DateTimeArchDa.Name = "DateTimeArchDa"
        Me.DateTimeArchDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeArchDa.TabIndex = 10
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand1
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("CliForSiglaID", "CliForSiglaID"), New System.Data.Common.DataColumnMapping("Libero2ID", "Libero2ID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("SpedNaz", "SpedNaz"), New System.Data.Common.DataColumnMapping("SpedTel", "SpedTel"), New System.Data.Common.DataColumnMapping("SpedEmail", "SpedEmail"), New System.Data.Common.DataColumnMapping("DataCreazione", "DataCreazione"), New System.Data.Common.DataColumnMapping("RagioneSoc1", "RagioneSoc1"), New System.Data.Common.DataColumnMapping("Indirizzo1", "Indirizzo1"), New System.Data.Common.DataColumnMapping("Localita1", "Localita1"), New System.Data.Common.DataColumnMapping("Cap1", "Cap1"), New System.Data.Common.DataColumnMapping("Provincia1", "Provincia1"), New System.Data.Common.DataColumnMapping("Nazione1", "Nazione1"), New System.Data.Common.DataColumnMapping("EmailDitta1", "EmailDitta1"), New System.Data.Common.DataColumnMapping("EmailPEC", "EmailPEC"), New System.Data.Common.DataColumnMapping("DataVariazione", "DataVariazione")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT        ID, RagioneSoc, Indirizzo, Localita, Cap, Nazione, Piva, Telefono" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         " &
    "   TabVettori" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE        (ID = @ID)"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 10, "ID")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@RagioneSoc", System.Data.SqlDbType.NVarChar, 0, "RagioneSoc"), New System.Data.SqlClient.SqlParameter("@Indirizzo", System.Data.SqlDbType.NVarChar, 0, "Indirizzo"), New System.Data.SqlClient.SqlParameter("@Localita", System.Data.SqlDbType.NVarChar, 0, "Localita"), New System.Data.SqlClient.SqlParameter("@Cap", System.Data.SqlDbType.NVarChar, 0, "Cap"), New System.Data.SqlClient.SqlParameter("@Nazione", System.Data.SqlDbType.NVarChar, 0, "Nazione"), New System.Data.SqlClient.SqlParameter("@Piva", System.Data.SqlDbType.NVarChar, 0, "Piva"), New System.Data.SqlClient.SqlParameter("@Telefono", System.Data.SqlDbType.NVarChar, 0, "Telefono"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RagioneSoc", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RagioneSoc", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Indirizzo", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Indirizzo", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Indirizzo", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Indirizzo", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Localita", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Localita", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Localita", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Localita", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Cap", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Cap", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Cap", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Cap", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Nazione", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Nazione", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Nazione", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Nazione", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Piva", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Piva", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Piva", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Piva", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Telefono", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Telefono", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Telefono", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Telefono", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RagioneSoc", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RagioneSoc", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Indirizzo", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Indirizzo", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Indirizzo", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Indirizzo", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Localita", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Localita", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Localita", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Localita", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Cap", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Cap", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Cap", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Cap", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Nazione", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Nazione", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Nazione", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Nazione", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Piva", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Piva", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Piva", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Piva", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Telefono", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Telefono", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Telefono", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Telefono", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabVettori
        '
        Me.daTabVettori.DeleteCommand = Me.SqlDeleteCommand1
        Me.daTabVettori.SelectCommand = Me.SqlSelectCommand2
        Me.daTabVettori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabVettori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono")})})
        Me.daTabVettori.UpdateCommand = Me.SqlUpdateCommand1
        '
        'FattureDetailTableAdapter1
        '
        Me.FattureDetailTableAdapter1.ClearBeforeFill = True
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT        TabIva.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabIva"
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'daTabIva
        '
        Me.daTabIva.SelectCommand = Me.SqlSelectCommand3
        Me.daTabIva.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabIva", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("IvaIta", "IvaIta"), New System.Data.Common.DataColumnMapping("IvaDeu", "IvaDeu"), New System.Data.Common.DataColumnMapping("IvaEng", "IvaEng"), New System.Data.Common.DataColumnMapping("Aliquota", "Aliquota"), New System.Data.Common.DataColumnMapping("PercIndetraibile", "PercIndetraibile"), New System.Data.Common.DataColumnMapping("NaturaIva", "NaturaIva")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT        ID, BancaDesc, BancaDom, BancaNaz, BancaIBAN, BancaBIC, RibaABI, Ri" &
    "baCAB, RibaConto, RibaMittente" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabBanche"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daTabBanche
        '
        Me.daTabBanche.SelectCommand = Me.SqlSelectCommand4
        Me.daTabBanche.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabBanche", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaNaz", "BancaNaz"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("RibaABI", "RibaABI"), New System.Data.Common.DataColumnMapping("RibaCAB", "RibaCAB"), New System.Data.Common.DataColumnMapping("RibaConto", "RibaConto"), New System.Data.Common.DataColumnMapping("RibaMittente", "RibaMittente")})})
        '
        'TabImpostazioni
        '
        Me.TabImpostazioni.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.TabImpostazioni.Controls.Add(Me.GroupFE_impostazioni)
        Me.TabImpostazioni.Location = New System.Drawing.Point(4, 22)
        Me.TabImpostazioni.Name = "TabImpostazioni"
        Me.TabImpostazioni.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImpostazioni.Size = New System.Drawing.Size(1188, 789)
        Me.TabImpostazioni.TabIndex = 1
        Me.TabImpostazioni.Text = "Impostazioni"
        '
        'GroupFE_impostazioni
        '
        Me.GroupFE_impostazioni.Controls.Add(Me.GroupImpostEmail)
        Me.GroupFE_impostazioni.Controls.Add(Me.GroupArchivioFE)
        Me.GroupFE_impostazioni.Controls.Add(Me.Label19)
        Me.GroupFE_impostazioni.Controls.Add(Me.GroupFE_Commercialista)
        Me.GroupFE_impostazioni.Controls.Add(Me.GroupFE_Trasmittente)
        Me.GroupFE_impostazioni.Controls.Add(Me.GroupFE_Agenzia)
        Me.GroupFE_impostazioni.Controls.Add(Me.butSalvaImpostazioni)
        Me.GroupFE_impostazioni.Controls.Add(Me.GroupFE_Trasmissione)
        Me.GroupFE_impostazioni.Location = New System.Drawing.Point(8, 6)
        Me.GroupFE_impostazioni.Name = "GroupFE_impostazioni"
        Me.GroupFE_impostazioni.Size = New System.Drawing.Size(1097, 748)
        Me.GroupFE_impostazioni.TabIndex = 0
        Me.GroupFE_impostazioni.TabStop = False
        Me.GroupFE_impostazioni.Text = "Impostazione fattura elettronica"
        '
        'GroupImpostEmail
        '
        Me.GroupImpostEmail.Controls.Add(Me.Label35)
        Me.GroupImpostEmail.Controls.Add(Me.txbCurrInsegna)
        Me.GroupImpostEmail.Controls.Add(Me.Label27)
        Me.GroupImpostEmail.Controls.Add(Me.Label26)
        Me.GroupImpostEmail.Controls.Add(Me.ComboImpostDefaultSMTPStd)
        Me.GroupImpostEmail.Controls.Add(Me.GroupBox3)
        Me.GroupImpostEmail.Controls.Add(Me.butEmailTestOrdinaria)
        Me.GroupImpostEmail.Controls.Add(Me.labInfoImpost)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountPwd)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountServer)
        Me.GroupImpostEmail.Controls.Add(Me.Label28)
        Me.GroupImpostEmail.Controls.Add(Me.Label29)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountUser)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountDesc)
        Me.GroupImpostEmail.Controls.Add(Me.Label30)
        Me.GroupImpostEmail.Controls.Add(Me.Label31)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountAddress)
        Me.GroupImpostEmail.Controls.Add(Me.Label32)
        Me.GroupImpostEmail.Location = New System.Drawing.Point(494, 449)
        Me.GroupImpostEmail.Name = "GroupImpostEmail"
        Me.GroupImpostEmail.Size = New System.Drawing.Size(484, 292)
        Me.GroupImpostEmail.TabIndex = 40
        Me.GroupImpostEmail.TabStop = False
        Me.GroupImpostEmail.Text = "Impostazioni di posta ordinaria per l'invio fatture in formato PDF"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(256, 212)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(225, 26)
        Me.Label35.TabIndex = 60
        Me.Label35.Text = "usare il prog. 'Email Texte' per impos-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tare i valori di a" &
    "ltri 'Firmenschild'"
        '
        'txbCurrInsegna
        '
        Me.txbCurrInsegna.Location = New System.Drawing.Point(159, 209)
        Me.txbCurrInsegna.Name = "txbCurrInsegna"
        Me.txbCurrInsegna.ReadOnly = True
        Me.txbCurrInsegna.Size = New System.Drawing.Size(90, 21)
        Me.txbCurrInsegna.TabIndex = 42
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(8, 212)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(134, 13)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "Standard Firmenschild"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 186)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(145, 13)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "Impostazioni predefinite"
        '
        'ComboImpostDefaultSMTPStd
        '
        Me.ComboImpostDefaultSMTPStd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboImpostDefaultSMTPStd.FormattingEnabled = True
        Me.ComboImpostDefaultSMTPStd.Items.AddRange(New Object() {"protocollo SMTPS criptato SSL porta n. 465", "protocollo SMTPS criptato TLS porta n. 587", "protocollo SMTP non criptato porta n. 25"})
        Me.ComboImpostDefaultSMTPStd.Location = New System.Drawing.Point(159, 183)
        Me.ComboImpostDefaultSMTPStd.Name = "ComboImpostDefaultSMTPStd"
        Me.ComboImpostDefaultSMTPStd.Size = New System.Drawing.Size(313, 21)
        Me.ComboImpostDefaultSMTPStd.TabIndex = 59
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.ComboSslTypeOrdinaria)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txbEmailPort)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 237)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(296, 43)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Impostazioni avanzate"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(142, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(57, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Tipo SSL"
        '
        'ComboSslTypeOrdinaria
        '
        Me.ComboSslTypeOrdinaria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSslTypeOrdinaria.FormattingEnabled = True
        Me.ComboSslTypeOrdinaria.Items.AddRange(New Object() {"None", "SSL/TLS", "STARTTLS", "Auto"})
        Me.ComboSslTypeOrdinaria.Location = New System.Drawing.Point(205, 17)
        Me.ComboSslTypeOrdinaria.Name = "ComboSslTypeOrdinaria"
        Me.ComboSslTypeOrdinaria.Size = New System.Drawing.Size(84, 21)
        Me.ComboSslTypeOrdinaria.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Porta n."
        '
        'txbEmailPort
        '
        Me.txbEmailPort.Location = New System.Drawing.Point(64, 17)
        Me.txbEmailPort.Name = "txbEmailPort"
        Me.txbEmailPort.Size = New System.Drawing.Size(50, 21)
        Me.txbEmailPort.TabIndex = 1
        '
        'labInfoImpost
        '
        Me.labInfoImpost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfoImpost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoImpost.Location = New System.Drawing.Point(3, 17)
        Me.labInfoImpost.Name = "labInfoImpost"
        Me.labInfoImpost.Size = New System.Drawing.Size(478, 32)
        Me.labInfoImpost.TabIndex = 0
        Me.labInfoImpost.Text = "Attenzione: queste impostazioni sono le stesse del programma 'Email Texte'"
        Me.labInfoImpost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbEmailAccountPwd
        '
        Me.txbEmailAccountPwd.Location = New System.Drawing.Point(159, 157)
        Me.txbEmailAccountPwd.Name = "txbEmailAccountPwd"
        Me.txbEmailAccountPwd.Size = New System.Drawing.Size(248, 21)
        Me.txbEmailAccountPwd.TabIndex = 38
        Me.txbEmailAccountPwd.UseSystemPasswordChar = True
        '
        'txbEmailAccountServer
        '
        Me.txbEmailAccountServer.Location = New System.Drawing.Point(159, 105)
        Me.txbEmailAccountServer.Name = "txbEmailAccountServer"
        Me.txbEmailAccountServer.Size = New System.Drawing.Size(248, 21)
        Me.txbEmailAccountServer.TabIndex = 34
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(8, 160)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(61, 13)
        Me.Label28.TabIndex = 37
        Me.Label28.Text = "Password"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(8, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(108, 13)
        Me.Label29.TabIndex = 29
        Me.Label29.Text = "Descrizione conto"
        '
        'txbEmailAccountUser
        '
        Me.txbEmailAccountUser.Location = New System.Drawing.Point(159, 131)
        Me.txbEmailAccountUser.Name = "txbEmailAccountUser"
        Me.txbEmailAccountUser.Size = New System.Drawing.Size(248, 21)
        Me.txbEmailAccountUser.TabIndex = 36
        '
        'txbEmailAccountDesc
        '
        Me.txbEmailAccountDesc.Location = New System.Drawing.Point(159, 53)
        Me.txbEmailAccountDesc.Name = "txbEmailAccountDesc"
        Me.txbEmailAccountDesc.Size = New System.Drawing.Size(313, 21)
        Me.txbEmailAccountDesc.TabIndex = 30
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(8, 134)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 13)
        Me.Label30.TabIndex = 35
        Me.Label30.Text = "Username"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(8, 82)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(91, 13)
        Me.Label31.TabIndex = 31
        Me.Label31.Text = "Indirizzo email"
        '
        'txbEmailAccountAddress
        '
        Me.txbEmailAccountAddress.Location = New System.Drawing.Point(159, 79)
        Me.txbEmailAccountAddress.Name = "txbEmailAccountAddress"
        Me.txbEmailAccountAddress.Size = New System.Drawing.Size(248, 21)
        Me.txbEmailAccountAddress.TabIndex = 32
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(8, 108)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(81, 13)
        Me.Label32.TabIndex = 33
        Me.Label32.Text = "Server SMTP"
        '
        'GroupArchivioFE
        '
        Me.GroupArchivioFE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupArchivioFE.Controls.Add(Me.Label22)
        Me.GroupArchivioFE.Controls.Add(Me.CheckDisattivaAllegatiPdf)
        Me.GroupArchivioFE.Location = New System.Drawing.Point(6, 608)
        Me.GroupArchivioFE.Name = "GroupArchivioFE"
        Me.GroupArchivioFE.Size = New System.Drawing.Size(478, 134)
        Me.GroupArchivioFE.TabIndex = 7
        Me.GroupArchivioFE.TabStop = False
        Me.GroupArchivioFE.Text = "Archivio fatture elettroniche emesse"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.PowderBlue
        Me.Label22.Location = New System.Drawing.Point(12, 40)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(453, 82)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = resources.GetString("Label22.Text")
        '
        'CheckDisattivaAllegatiPdf
        '
        Me.CheckDisattivaAllegatiPdf.AutoSize = True
        Me.CheckDisattivaAllegatiPdf.Location = New System.Drawing.Point(15, 20)
        Me.CheckDisattivaAllegatiPdf.Name = "CheckDisattivaAllegatiPdf"
        Me.CheckDisattivaAllegatiPdf.Size = New System.Drawing.Size(248, 17)
        Me.CheckDisattivaAllegatiPdf.TabIndex = 0
        Me.CheckDisattivaAllegatiPdf.Text = "Disabilita allegati PDF (non consigliato)"
        Me.CheckDisattivaAllegatiPdf.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label19.Location = New System.Drawing.Point(3, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(1091, 54)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = resources.GetString("Label19.Text")
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupFE_Commercialista
        '
        Me.GroupFE_Commercialista.Controls.Add(Me.CheckFE_CommXMLEsiti)
        Me.GroupFE_Commercialista.Controls.Add(Me.CheckFE_NoSdi)
        Me.GroupFE_Commercialista.Controls.Add(Me.GroupFE_CommercialistaPEC)
        Me.GroupFE_Commercialista.Controls.Add(Me.CheckFE_CommXML)
        Me.GroupFE_Commercialista.Location = New System.Drawing.Point(6, 346)
        Me.GroupFE_Commercialista.Name = "GroupFE_Commercialista"
        Me.GroupFE_Commercialista.Size = New System.Drawing.Size(478, 159)
        Me.GroupFE_Commercialista.TabIndex = 2
        Me.GroupFE_Commercialista.TabStop = False
        Me.GroupFE_Commercialista.Text = "Impostazioni invio file XML ad un intermediario autorizzato"
        '
        'CheckFE_CommXMLEsiti
        '
        Me.CheckFE_CommXMLEsiti.AutoSize = True
        Me.CheckFE_CommXMLEsiti.Location = New System.Drawing.Point(264, 19)
        Me.CheckFE_CommXMLEsiti.Name = "CheckFE_CommXMLEsiti"
        Me.CheckFE_CommXMLEsiti.Size = New System.Drawing.Size(203, 17)
        Me.CheckFE_CommXMLEsiti.TabIndex = 1
        Me.CheckFE_CommXMLEsiti.Text = "aggiungi file XML degli gli esisti"
        Me.CheckFE_CommXMLEsiti.UseVisualStyleBackColor = True
        '
        'CheckFE_NoSdi
        '
        Me.CheckFE_NoSdi.AutoSize = True
        Me.CheckFE_NoSdi.Location = New System.Drawing.Point(11, 125)
        Me.CheckFE_NoSdi.Name = "CheckFE_NoSdi"
        Me.CheckFE_NoSdi.Size = New System.Drawing.Size(450, 17)
        Me.CheckFE_NoSdi.TabIndex = 3
        Me.CheckFE_NoSdi.Text = "usa il portale del Commercialista per inviare i file XML (invio manuale file)"
        Me.CheckFE_NoSdi.UseVisualStyleBackColor = True
        '
        'GroupFE_CommercialistaPEC
        '
        Me.GroupFE_CommercialistaPEC.Controls.Add(Me.Label16)
        Me.GroupFE_CommercialistaPEC.Controls.Add(Me.Label18)
        Me.GroupFE_CommercialistaPEC.Controls.Add(Me.txbFE_CommPEC)
        Me.GroupFE_CommercialistaPEC.Controls.Add(Me.ComboCommPeriodicita)
        Me.GroupFE_CommercialistaPEC.Controls.Add(Me.Label17)
        Me.GroupFE_CommercialistaPEC.Controls.Add(Me.NumericCommMaxAttachments)
        Me.GroupFE_CommercialistaPEC.Location = New System.Drawing.Point(6, 42)
        Me.GroupFE_CommercialistaPEC.Name = "GroupFE_CommercialistaPEC"
        Me.GroupFE_CommercialistaPEC.Size = New System.Drawing.Size(466, 70)
        Me.GroupFE_CommercialistaPEC.TabIndex = 2
        Me.GroupFE_CommercialistaPEC.TabStop = False
        Me.GroupFE_CommercialistaPEC.Text = "Invio file XML automatico per PEC"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(163, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Indirizzo PEC intermediario"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(254, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "periodocità"
        '
        'txbFE_CommPEC
        '
        Me.txbFE_CommPEC.Location = New System.Drawing.Point(188, 14)
        Me.txbFE_CommPEC.Name = "txbFE_CommPEC"
        Me.txbFE_CommPEC.Size = New System.Drawing.Size(265, 21)
        Me.txbFE_CommPEC.TabIndex = 1
        '
        'ComboCommPeriodicita
        '
        Me.ComboCommPeriodicita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCommPeriodicita.FormattingEnabled = True
        Me.ComboCommPeriodicita.Items.AddRange(New Object() {"mensile", "trimestrale"})
        Me.ComboCommPeriodicita.Location = New System.Drawing.Point(325, 41)
        Me.ComboCommPeriodicita.Name = "ComboCommPeriodicita"
        Me.ComboCommPeriodicita.Size = New System.Drawing.Size(128, 21)
        Me.ComboCommPeriodicita.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(175, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "numero max allegati per PEC"
        '
        'NumericCommMaxAttachments
        '
        Me.NumericCommMaxAttachments.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericCommMaxAttachments.Location = New System.Drawing.Point(188, 40)
        Me.NumericCommMaxAttachments.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericCommMaxAttachments.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericCommMaxAttachments.Name = "NumericCommMaxAttachments"
        Me.NumericCommMaxAttachments.Size = New System.Drawing.Size(60, 21)
        Me.NumericCommMaxAttachments.TabIndex = 3
        Me.NumericCommMaxAttachments.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'CheckFE_CommXML
        '
        Me.CheckFE_CommXML.AutoSize = True
        Me.CheckFE_CommXML.Location = New System.Drawing.Point(11, 19)
        Me.CheckFE_CommXML.Name = "CheckFE_CommXML"
        Me.CheckFE_CommXML.Size = New System.Drawing.Size(242, 17)
        Me.CheckFE_CommXML.TabIndex = 0
        Me.CheckFE_CommXML.Text = "Invio automatico file XML tramite PEC"
        Me.CheckFE_CommXML.UseVisualStyleBackColor = True
        '
        'GroupFE_Trasmittente
        '
        Me.GroupFE_Trasmittente.Controls.Add(Me.NumericProgInvio)
        Me.GroupFE_Trasmittente.Controls.Add(Me.txbFE_TrasmittenteEmail)
        Me.GroupFE_Trasmittente.Controls.Add(Me.Label1)
        Me.GroupFE_Trasmittente.Controls.Add(Me.Label6)
        Me.GroupFE_Trasmittente.Controls.Add(Me.txbFE_TrasmittenteTel)
        Me.GroupFE_Trasmittente.Controls.Add(Me.Label8)
        Me.GroupFE_Trasmittente.Controls.Add(Me.txbFE_TrasmittenteCodice)
        Me.GroupFE_Trasmittente.Controls.Add(Me.Label10)
        Me.GroupFE_Trasmittente.Controls.Add(Me.txbFE_TrasmittentePaese)
        Me.GroupFE_Trasmittente.Controls.Add(Me.Label9)
        Me.GroupFE_Trasmittente.Location = New System.Drawing.Point(6, 209)
        Me.GroupFE_Trasmittente.Name = "GroupFE_Trasmittente"
        Me.GroupFE_Trasmittente.Size = New System.Drawing.Size(478, 133)
        Me.GroupFE_Trasmittente.TabIndex = 0
        Me.GroupFE_Trasmittente.TabStop = False
        Me.GroupFE_Trasmittente.Text = "Dati Trasmittente"
        '
        'NumericProgInvio
        '
        Me.NumericProgInvio.Location = New System.Drawing.Point(149, 47)
        Me.NumericProgInvio.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumericProgInvio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericProgInvio.Name = "NumericProgInvio"
        Me.NumericProgInvio.Size = New System.Drawing.Size(69, 21)
        Me.NumericProgInvio.TabIndex = 5
        Me.NumericProgInvio.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txbFE_TrasmittenteEmail
        '
        Me.txbFE_TrasmittenteEmail.Location = New System.Drawing.Point(149, 101)
        Me.txbFE_TrasmittenteEmail.MaxLength = 256
        Me.txbFE_TrasmittenteEmail.Name = "txbFE_TrasmittenteEmail"
        Me.txbFE_TrasmittenteEmail.Size = New System.Drawing.Size(316, 21)
        Me.txbFE_TrasmittenteEmail.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Progressivo invio"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Email trasmittente"
        '
        'txbFE_TrasmittenteTel
        '
        Me.txbFE_TrasmittenteTel.Location = New System.Drawing.Point(149, 74)
        Me.txbFE_TrasmittenteTel.MaxLength = 12
        Me.txbFE_TrasmittenteTel.Name = "txbFE_TrasmittenteTel"
        Me.txbFE_TrasmittenteTel.Size = New System.Drawing.Size(114, 21)
        Me.txbFE_TrasmittenteTel.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Telefono trasmittente"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(207, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Codice"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "ID trasmittente: Paese"
        '
        'GroupFE_Agenzia
        '
        Me.GroupFE_Agenzia.Controls.Add(Me.txbFE_FileXmlEsiti)
        Me.GroupFE_Agenzia.Controls.Add(Me.NumericMaxAttachments)
        Me.GroupFE_Agenzia.Controls.Add(Me.Label14)
        Me.GroupFE_Agenzia.Controls.Add(Me.ComboRegimeFiscale)
        Me.GroupFE_Agenzia.Controls.Add(Me.Label13)
        Me.GroupFE_Agenzia.Controls.Add(Me.txbFE_SitoAgenziaEntrate)
        Me.GroupFE_Agenzia.Controls.Add(Me.Label5)
        Me.GroupFE_Agenzia.Controls.Add(Me.butApriSitoAgenzia)
        Me.GroupFE_Agenzia.Controls.Add(Me.txbFE_FileXmlEmesse)
        Me.GroupFE_Agenzia.Controls.Add(Me.Label2)
        Me.GroupFE_Agenzia.Controls.Add(Me.txbFE_FileXmlIdentificativo)
        Me.GroupFE_Agenzia.Controls.Add(Me.Label7)
        Me.GroupFE_Agenzia.Controls.Add(Me.txbFE_PecSdi)
        Me.GroupFE_Agenzia.Controls.Add(Me.Label3)
        Me.GroupFE_Agenzia.Location = New System.Drawing.Point(6, 74)
        Me.GroupFE_Agenzia.Name = "GroupFE_Agenzia"
        Me.GroupFE_Agenzia.Size = New System.Drawing.Size(972, 129)
        Me.GroupFE_Agenzia.TabIndex = 5
        Me.GroupFE_Agenzia.TabStop = False
        Me.GroupFE_Agenzia.Text = "Impostazioni Agenzia Entrate"
        '
        'txbFE_FileXmlEsiti
        '
        Me.txbFE_FileXmlEsiti.Location = New System.Drawing.Point(600, 43)
        Me.txbFE_FileXmlEsiti.Name = "txbFE_FileXmlEsiti"
        Me.txbFE_FileXmlEsiti.ReadOnly = True
        Me.txbFE_FileXmlEsiti.Size = New System.Drawing.Size(360, 21)
        Me.txbFE_FileXmlEsiti.TabIndex = 5
        '
        'NumericMaxAttachments
        '
        Me.NumericMaxAttachments.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericMaxAttachments.Location = New System.Drawing.Point(901, 98)
        Me.NumericMaxAttachments.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericMaxAttachments.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericMaxAttachments.Name = "NumericMaxAttachments"
        Me.NumericMaxAttachments.Size = New System.Drawing.Size(60, 21)
        Me.NumericMaxAttachments.TabIndex = 13
        Me.NumericMaxAttachments.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(706, 100)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(189, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "numero max di allegati per PEC"
        '
        'ComboRegimeFiscale
        '
        Me.ComboRegimeFiscale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRegimeFiscale.FormattingEnabled = True
        Me.ComboRegimeFiscale.Location = New System.Drawing.Point(233, 97)
        Me.ComboRegimeFiscale.Name = "ComboRegimeFiscale"
        Me.ComboRegimeFiscale.Size = New System.Drawing.Size(448, 21)
        Me.ComboRegimeFiscale.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(140, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Regime Fiscale azienda"
        '
        'txbFE_SitoAgenziaEntrate
        '
        Me.txbFE_SitoAgenziaEntrate.Location = New System.Drawing.Point(233, 16)
        Me.txbFE_SitoAgenziaEntrate.Name = "txbFE_SitoAgenziaEntrate"
        Me.txbFE_SitoAgenziaEntrate.Size = New System.Drawing.Size(448, 21)
        Me.txbFE_SitoAgenziaEntrate.TabIndex = 1
        Me.txbFE_SitoAgenziaEntrate.Text = "https://ivaservizi.agenziaentrate.gov.it/portale/"
        '
        'butApriSitoAgenzia
        '
        Me.butApriSitoAgenzia.Location = New System.Drawing.Point(680, 15)
        Me.butApriSitoAgenzia.Name = "butApriSitoAgenzia"
        Me.butApriSitoAgenzia.Size = New System.Drawing.Size(39, 23)
        Me.butApriSitoAgenzia.TabIndex = 2
        Me.butApriSitoAgenzia.Text = "apri"
        Me.butApriSitoAgenzia.UseVisualStyleBackColor = True
        '
        'txbFE_FileXmlEmesse
        '
        Me.txbFE_FileXmlEmesse.Location = New System.Drawing.Point(233, 43)
        Me.txbFE_FileXmlEmesse.Name = "txbFE_FileXmlEmesse"
        Me.txbFE_FileXmlEmesse.ReadOnly = True
        Me.txbFE_FileXmlEmesse.Size = New System.Drawing.Size(360, 21)
        Me.txbFE_FileXmlEmesse.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Cartelle fatture XML emesse e esiti"
        '
        'txbFE_PecSdi
        '
        Me.txbFE_PecSdi.Location = New System.Drawing.Point(690, 70)
        Me.txbFE_PecSdi.Name = "txbFE_PecSdi"
        Me.txbFE_PecSdi.Size = New System.Drawing.Size(271, 21)
        Me.txbFE_PecSdi.TabIndex = 9
        Me.txbFE_PecSdi.Text = "sdi01@pec.fatturapa.it"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(449, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Indirizzo PEC SDI (sistema di scambio)"
        '
        'butSalvaImpostazioni
        '
        Me.butSalvaImpostazioni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalvaImpostazioni.Location = New System.Drawing.Point(984, 690)
        Me.butSalvaImpostazioni.Name = "butSalvaImpostazioni"
        Me.butSalvaImpostazioni.Size = New System.Drawing.Size(106, 46)
        Me.butSalvaImpostazioni.TabIndex = 4
        Me.butSalvaImpostazioni.Text = "salva impostazioni"
        Me.butSalvaImpostazioni.UseVisualStyleBackColor = True
        '
        'GroupFE_Trasmissione
        '
        Me.GroupFE_Trasmissione.Controls.Add(Me.Label4)
        Me.GroupFE_Trasmissione.Controls.Add(Me.ComboImpostDefaultSMTP)
        Me.GroupFE_Trasmissione.Controls.Add(Me.GroupBox1)
        Me.GroupFE_Trasmissione.Controls.Add(Me.butEmailTest)
        Me.GroupFE_Trasmissione.Controls.Add(Me.txbDittaPECPassword)
        Me.GroupFE_Trasmissione.Controls.Add(Me.txbDittaPECServerSMTP)
        Me.GroupFE_Trasmissione.Controls.Add(Me.labOwnEmailPwd)
        Me.GroupFE_Trasmissione.Controls.Add(Me.labOwnEmailDesc)
        Me.GroupFE_Trasmissione.Controls.Add(Me.txbDittaPECUsername)
        Me.GroupFE_Trasmissione.Controls.Add(Me.txbDittaPECDesc)
        Me.GroupFE_Trasmissione.Controls.Add(Me.labOwnEmailUser)
        Me.GroupFE_Trasmissione.Controls.Add(Me.labOwnEmailAddress)
        Me.GroupFE_Trasmissione.Controls.Add(Me.txbDittaPECEmail)
        Me.GroupFE_Trasmissione.Controls.Add(Me.labOwnEmailServer)
        Me.GroupFE_Trasmissione.Location = New System.Drawing.Point(494, 209)
        Me.GroupFE_Trasmissione.Name = "GroupFE_Trasmissione"
        Me.GroupFE_Trasmissione.Size = New System.Drawing.Size(484, 234)
        Me.GroupFE_Trasmissione.TabIndex = 1
        Me.GroupFE_Trasmissione.TabStop = False
        Me.GroupFE_Trasmissione.Text = "Impostazioni di posta elettronica per l'invio fatture tramite PEC "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Impostazioni predefinite"
        '
        'ComboImpostDefaultSMTP
        '
        Me.ComboImpostDefaultSMTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboImpostDefaultSMTP.FormattingEnabled = True
        Me.ComboImpostDefaultSMTP.Items.AddRange(New Object() {"protocollo SMTPS criptato SSL porta n. 465", "protocollo SMTPS criptato TLS porta n. 587", "protocollo SMTP non criptato porta n. 25"})
        Me.ComboImpostDefaultSMTP.Location = New System.Drawing.Point(178, 154)
        Me.ComboImpostDefaultSMTP.Name = "ComboImpostDefaultSMTP"
        Me.ComboImpostDefaultSMTP.Size = New System.Drawing.Size(295, 21)
        Me.ComboImpostDefaultSMTP.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.ComboSslType)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txbDittaPECPortNbr)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 181)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 43)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Impostazioni avanzate"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(142, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Tipo SSL"
        '
        'ComboSslType
        '
        Me.ComboSslType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSslType.FormattingEnabled = True
        Me.ComboSslType.Items.AddRange(New Object() {"None", "SSL/TLS", "STARTTLS", "Auto"})
        Me.ComboSslType.Location = New System.Drawing.Point(205, 17)
        Me.ComboSslType.Name = "ComboSslType"
        Me.ComboSslType.Size = New System.Drawing.Size(84, 21)
        Me.ComboSslType.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Porta n."
        '
        'txbDittaPECPortNbr
        '
        Me.txbDittaPECPortNbr.Location = New System.Drawing.Point(64, 17)
        Me.txbDittaPECPortNbr.Name = "txbDittaPECPortNbr"
        Me.txbDittaPECPortNbr.Size = New System.Drawing.Size(50, 21)
        Me.txbDittaPECPortNbr.TabIndex = 1
        '
        'butEmailTest
        '
        Me.butEmailTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butEmailTest.Location = New System.Drawing.Point(353, 194)
        Me.butEmailTest.Name = "butEmailTest"
        Me.butEmailTest.Size = New System.Drawing.Size(119, 26)
        Me.butEmailTest.TabIndex = 13
        Me.butEmailTest.Text = "test impostazioni"
        Me.butEmailTest.UseVisualStyleBackColor = True
        '
        'txbDittaPECPassword
        '
        Me.txbDittaPECPassword.Location = New System.Drawing.Point(178, 127)
        Me.txbDittaPECPassword.Name = "txbDittaPECPassword"
        Me.txbDittaPECPassword.Size = New System.Drawing.Size(229, 21)
        Me.txbDittaPECPassword.TabIndex = 9
        Me.txbDittaPECPassword.UseSystemPasswordChar = True
        '
        'txbDittaPECServerSMTP
        '
        Me.txbDittaPECServerSMTP.Location = New System.Drawing.Point(178, 75)
        Me.txbDittaPECServerSMTP.Name = "txbDittaPECServerSMTP"
        Me.txbDittaPECServerSMTP.Size = New System.Drawing.Size(295, 21)
        Me.txbDittaPECServerSMTP.TabIndex = 5
        '
        'labOwnEmailPwd
        '
        Me.labOwnEmailPwd.AutoSize = True
        Me.labOwnEmailPwd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailPwd.Location = New System.Drawing.Point(8, 130)
        Me.labOwnEmailPwd.Name = "labOwnEmailPwd"
        Me.labOwnEmailPwd.Size = New System.Drawing.Size(88, 13)
        Me.labOwnEmailPwd.TabIndex = 8
        Me.labOwnEmailPwd.Text = "Password PEC"
        '
        'labOwnEmailDesc
        '
        Me.labOwnEmailDesc.AutoSize = True
        Me.labOwnEmailDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailDesc.Location = New System.Drawing.Point(8, 26)
        Me.labOwnEmailDesc.Name = "labOwnEmailDesc"
        Me.labOwnEmailDesc.Size = New System.Drawing.Size(156, 13)
        Me.labOwnEmailDesc.TabIndex = 0
        Me.labOwnEmailDesc.Text = "Descrizione del conto PEC"
        '
        'txbDittaPECUsername
        '
        Me.txbDittaPECUsername.Location = New System.Drawing.Point(178, 101)
        Me.txbDittaPECUsername.Name = "txbDittaPECUsername"
        Me.txbDittaPECUsername.Size = New System.Drawing.Size(229, 21)
        Me.txbDittaPECUsername.TabIndex = 7
        '
        'txbDittaPECDesc
        '
        Me.txbDittaPECDesc.Location = New System.Drawing.Point(178, 23)
        Me.txbDittaPECDesc.Name = "txbDittaPECDesc"
        Me.txbDittaPECDesc.Size = New System.Drawing.Size(295, 21)
        Me.txbDittaPECDesc.TabIndex = 1
        '
        'labOwnEmailUser
        '
        Me.labOwnEmailUser.AutoSize = True
        Me.labOwnEmailUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailUser.Location = New System.Drawing.Point(8, 104)
        Me.labOwnEmailUser.Name = "labOwnEmailUser"
        Me.labOwnEmailUser.Size = New System.Drawing.Size(92, 13)
        Me.labOwnEmailUser.TabIndex = 6
        Me.labOwnEmailUser.Text = "Username PEC"
        '
        'labOwnEmailAddress
        '
        Me.labOwnEmailAddress.AutoSize = True
        Me.labOwnEmailAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailAddress.Location = New System.Drawing.Point(8, 52)
        Me.labOwnEmailAddress.Name = "labOwnEmailAddress"
        Me.labOwnEmailAddress.Size = New System.Drawing.Size(128, 13)
        Me.labOwnEmailAddress.TabIndex = 2
        Me.labOwnEmailAddress.Text = "Indirizzo PEC proprio"
        '
        'txbDittaPECEmail
        '
        Me.txbDittaPECEmail.Location = New System.Drawing.Point(178, 49)
        Me.txbDittaPECEmail.Name = "txbDittaPECEmail"
        Me.txbDittaPECEmail.Size = New System.Drawing.Size(295, 21)
        Me.txbDittaPECEmail.TabIndex = 3
        '
        'labOwnEmailServer
        '
        Me.labOwnEmailServer.AutoSize = True
        Me.labOwnEmailServer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailServer.Location = New System.Drawing.Point(8, 78)
        Me.labOwnEmailServer.Name = "labOwnEmailServer"
        Me.labOwnEmailServer.Size = New System.Drawing.Size(108, 13)
        Me.labOwnEmailServer.TabIndex = 4
        Me.labOwnEmailServer.Text = "Server SMTP PEC"
        '
        'TabListaFatture
        '
        Me.TabListaFatture.BackColor = System.Drawing.Color.Gainsboro
        Me.TabListaFatture.Controls.Add(Me.labCaptionFatture)
        Me.TabListaFatture.Controls.Add(Me.PanelEsito)
        Me.TabListaFatture.Controls.Add(Me.ProgressBar1)
        Me.TabListaFatture.Controls.Add(Me.Panel1)
        Me.TabListaFatture.Controls.Add(Me.GroupOptions)
        Me.TabListaFatture.Controls.Add(Me.GroupSelData)
        Me.TabListaFatture.Controls.Add(Me.DataGridVFatture)
        Me.TabListaFatture.Location = New System.Drawing.Point(4, 22)
        Me.TabListaFatture.Name = "TabListaFatture"
        Me.TabListaFatture.Padding = New System.Windows.Forms.Padding(3)
        Me.TabListaFatture.Size = New System.Drawing.Size(1188, 789)
        Me.TabListaFatture.TabIndex = 0
        Me.TabListaFatture.Text = "Lista fatture emesse"
        '
        'labCaptionFatture
        '
        Me.labCaptionFatture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labCaptionFatture.BackColor = System.Drawing.SystemColors.ControlDark
        Me.labCaptionFatture.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCaptionFatture.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.labCaptionFatture.Location = New System.Drawing.Point(6, 77)
        Me.labCaptionFatture.Name = "labCaptionFatture"
        Me.labCaptionFatture.Size = New System.Drawing.Size(1173, 21)
        Me.labCaptionFatture.TabIndex = 54
        Me.labCaptionFatture.Text = "Numero fatture"
        Me.labCaptionFatture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelEsito
        '
        Me.PanelEsito.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEsito.Controls.Add(Me.ListViewRicevute)
        Me.PanelEsito.Controls.Add(Me.butCloseEsiti)
        Me.PanelEsito.Controls.Add(Me.Label15)
        Me.PanelEsito.Location = New System.Drawing.Point(456, 121)
        Me.PanelEsito.Name = "PanelEsito"
        Me.PanelEsito.Size = New System.Drawing.Size(726, 466)
        Me.PanelEsito.TabIndex = 53
        '
        'ListViewRicevute
        '
        Me.ListViewRicevute.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewRicevute.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.erroreCodice, Me.erroreDesc, Me.suggerimenti})
        Me.ListViewRicevute.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewRicevute.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewRicevute.HideSelection = False
        Me.ListViewRicevute.Location = New System.Drawing.Point(16, 28)
        Me.ListViewRicevute.Name = "ListViewRicevute"
        Me.ListViewRicevute.Size = New System.Drawing.Size(707, 423)
        Me.ListViewRicevute.TabIndex = 1
        Me.ListViewRicevute.TileSize = New System.Drawing.Size(228, 30)
        Me.ListViewRicevute.UseCompatibleStateImageBehavior = False
        Me.ListViewRicevute.View = System.Windows.Forms.View.Details
        '
        'erroreCodice
        '
        Me.erroreCodice.Text = "erroreCodice"
        Me.erroreCodice.Width = 120
        '
        'erroreDesc
        '
        Me.erroreDesc.Text = "erroreDesc"
        Me.erroreDesc.Width = 1200
        '
        'suggerimenti
        '
        Me.suggerimenti.Text = "suggerimenti"
        Me.suggerimenti.Width = 600
        '
        'butCloseEsiti
        '
        Me.butCloseEsiti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCloseEsiti.BackgroundImage = CType(resources.GetObject("butCloseEsiti.BackgroundImage"), System.Drawing.Image)
        Me.butCloseEsiti.Location = New System.Drawing.Point(698, 3)
        Me.butCloseEsiti.Name = "butCloseEsiti"
        Me.butCloseEsiti.Size = New System.Drawing.Size(25, 24)
        Me.butCloseEsiti.TabIndex = 2
        Me.butCloseEsiti.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(726, 27)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Esito invio"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 776)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1182, 10)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Panel1.Controls.Add(Me.butSalvaModifiche)
        Me.Panel1.Controls.Add(Me.CheckCodiciCupCig)
        Me.Panel1.Controls.Add(Me.butCreaFattureXml)
        Me.Panel1.Controls.Add(Me.butMailCommXML)
        Me.Panel1.Controls.Add(Me.butMailPDF)
        Me.Panel1.Controls.Add(Me.butCopiaClipboard)
        Me.Panel1.Controls.Add(Me.ListBoxResult)
        Me.Panel1.Controls.Add(Me.butMailFileXml)
        Me.Panel1.Location = New System.Drawing.Point(6, 588)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1176, 184)
        Me.Panel1.TabIndex = 3
        '
        'butMailCommXML
        '
        Me.butMailCommXML.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMailCommXML.Image = CType(resources.GetObject("butMailCommXML.Image"), System.Drawing.Image)
        Me.butMailCommXML.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butMailCommXML.Location = New System.Drawing.Point(996, 147)
        Me.butMailCommXML.Name = "butMailCommXML"
        Me.butMailCommXML.Size = New System.Drawing.Size(177, 32)
        Me.butMailCommXML.TabIndex = 3
        Me.butMailCommXML.Text = "Invio all'intermediario"
        Me.butMailCommXML.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butMailCommXML.UseVisualStyleBackColor = True
        '
        'butCopiaClipboard
        '
        Me.butCopiaClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCopiaClipboard.Location = New System.Drawing.Point(916, 71)
        Me.butCopiaClipboard.Name = "butCopiaClipboard"
        Me.butCopiaClipboard.Size = New System.Drawing.Size(74, 108)
        Me.butCopiaClipboard.TabIndex = 4
        Me.butCopiaClipboard.Text = "copia messaggi nella clipboard"
        Me.butCopiaClipboard.UseVisualStyleBackColor = True
        '
        'ListBoxResult
        '
        Me.ListBoxResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxResult.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxResult.FormattingEnabled = True
        Me.ListBoxResult.HorizontalScrollbar = True
        Me.ListBoxResult.Location = New System.Drawing.Point(4, 5)
        Me.ListBoxResult.Name = "ListBoxResult"
        Me.ListBoxResult.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxResult.Size = New System.Drawing.Size(906, 173)
        Me.ListBoxResult.TabIndex = 1
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.Gold
        Me.GroupOptions.Controls.Add(Me.butCancInviato)
        Me.GroupOptions.Controls.Add(Me.CheckNoAutoExecute)
        Me.GroupOptions.Controls.Add(Me.butOutlookImport)
        Me.GroupOptions.Controls.Add(Me.butAggiornaEsiti)
        Me.GroupOptions.Controls.Add(Me.RadioFattTrasmesse)
        Me.GroupOptions.Controls.Add(Me.RadioFattDaTrasmettere)
        Me.GroupOptions.Controls.Add(Me.RadioFattAll)
        Me.GroupOptions.Controls.Add(Me.txbSelFatNum)
        Me.GroupOptions.Controls.Add(Me.labSelFatNum)
        Me.GroupOptions.Controls.Add(Me.CheckCliente)
        Me.GroupOptions.Location = New System.Drawing.Point(392, 4)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(790, 73)
        Me.GroupOptions.TabIndex = 2
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Seleziona fatture"
        '
        'CheckNoAutoExecute
        '
        Me.CheckNoAutoExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNoAutoExecute.AutoSize = True
        Me.CheckNoAutoExecute.Location = New System.Drawing.Point(530, 10)
        Me.CheckNoAutoExecute.Name = "CheckNoAutoExecute"
        Me.CheckNoAutoExecute.Size = New System.Drawing.Size(191, 17)
        Me.CheckNoAutoExecute.TabIndex = 8
        Me.CheckNoAutoExecute.Text = "visualizza dettagli dell'import"
        Me.CheckNoAutoExecute.UseVisualStyleBackColor = True
        '
        'butOutlookImport
        '
        Me.butOutlookImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOutlookImport.Location = New System.Drawing.Point(530, 30)
        Me.butOutlookImport.Name = "butOutlookImport"
        Me.butOutlookImport.Size = New System.Drawing.Size(140, 37)
        Me.butOutlookImport.TabIndex = 6
        Me.butOutlookImport.Text = "importa esiti da Outlook e aggiorna"
        Me.butOutlookImport.UseVisualStyleBackColor = True
        '
        'butAggiornaEsiti
        '
        Me.butAggiornaEsiti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAggiornaEsiti.Location = New System.Drawing.Point(676, 30)
        Me.butAggiornaEsiti.Name = "butAggiornaEsiti"
        Me.butAggiornaEsiti.Size = New System.Drawing.Size(108, 37)
        Me.butAggiornaEsiti.TabIndex = 7
        Me.butAggiornaEsiti.Text = "Aggiorna esiti"
        Me.butAggiornaEsiti.UseVisualStyleBackColor = True
        '
        'RadioFattTrasmesse
        '
        Me.RadioFattTrasmesse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioFattTrasmesse.AutoSize = True
        Me.RadioFattTrasmesse.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioFattTrasmesse.Location = New System.Drawing.Point(377, 28)
        Me.RadioFattTrasmesse.Name = "RadioFattTrasmesse"
        Me.RadioFattTrasmesse.Size = New System.Drawing.Size(84, 17)
        Me.RadioFattTrasmesse.TabIndex = 4
        Me.RadioFattTrasmesse.Text = "trasmesse"
        '
        'RadioFattDaTrasmettere
        '
        Me.RadioFattDaTrasmettere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioFattDaTrasmettere.AutoSize = True
        Me.RadioFattDaTrasmettere.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioFattDaTrasmettere.Location = New System.Drawing.Point(377, 46)
        Me.RadioFattDaTrasmettere.Name = "RadioFattDaTrasmettere"
        Me.RadioFattDaTrasmettere.Size = New System.Drawing.Size(110, 17)
        Me.RadioFattDaTrasmettere.TabIndex = 5
        Me.RadioFattDaTrasmettere.Text = "da trasmettere"
        '
        'RadioFattAll
        '
        Me.RadioFattAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioFattAll.AutoSize = True
        Me.RadioFattAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioFattAll.Location = New System.Drawing.Point(377, 9)
        Me.RadioFattAll.Name = "RadioFattAll"
        Me.RadioFattAll.Size = New System.Drawing.Size(51, 17)
        Me.RadioFattAll.TabIndex = 3
        Me.RadioFattAll.Text = "tutte"
        '
        'txbSelFatNum
        '
        Me.txbSelFatNum.Location = New System.Drawing.Point(146, 27)
        Me.txbSelFatNum.Name = "txbSelFatNum"
        Me.txbSelFatNum.Size = New System.Drawing.Size(50, 21)
        Me.txbSelFatNum.TabIndex = 2
        '
        'labSelFatNum
        '
        Me.labSelFatNum.AutoSize = True
        Me.labSelFatNum.Location = New System.Drawing.Point(89, 30)
        Me.labSelFatNum.Name = "labSelFatNum"
        Me.labSelFatNum.Size = New System.Drawing.Size(51, 13)
        Me.labSelFatNum.TabIndex = 1
        Me.labSelFatNum.Text = "numero" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.labSelFatNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckCliente
        '
        Me.CheckCliente.AutoSize = True
        Me.CheckCliente.Location = New System.Drawing.Point(17, 29)
        Me.CheckCliente.Name = "CheckCliente"
        Me.CheckCliente.Size = New System.Drawing.Size(66, 17)
        Me.CheckCliente.TabIndex = 0
        Me.CheckCliente.Text = "Cliente"
        '
        'GroupSelData
        '
        Me.GroupSelData.BackColor = System.Drawing.Color.Gold
        Me.GroupSelData.Controls.Add(Me.butSelDataOk)
        Me.GroupSelData.Controls.Add(Me.DateTimeA)
        Me.GroupSelData.Controls.Add(Me.labDataDa)
        Me.GroupSelData.Controls.Add(Me.DateTimeDa)
        Me.GroupSelData.Controls.Add(Me.labData)
        Me.GroupSelData.Location = New System.Drawing.Point(6, 4)
        Me.GroupSelData.Name = "GroupSelData"
        Me.GroupSelData.Size = New System.Drawing.Size(386, 73)
        Me.GroupSelData.TabIndex = 0
        Me.GroupSelData.TabStop = False
        Me.GroupSelData.Text = "Periodo"
        '
        'butSelDataOk
        '
        Me.butSelDataOk.BackColor = System.Drawing.Color.LemonChiffon
        Me.butSelDataOk.Location = New System.Drawing.Point(222, 43)
        Me.butSelDataOk.Name = "butSelDataOk"
        Me.butSelDataOk.Size = New System.Drawing.Size(158, 23)
        Me.butSelDataOk.TabIndex = 4
        Me.butSelDataOk.Text = "ricarica"
        Me.butSelDataOk.UseVisualStyleBackColor = False
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(222, 16)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(158, 21)
        Me.DateTimeA.TabIndex = 3
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(5, 16)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(26, 21)
        Me.labDataDa.TabIndex = 0
        Me.labDataDa.Text = "da"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(36, 16)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(158, 21)
        Me.DateTimeDa.TabIndex = 1
        '
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(198, 16)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(18, 21)
        Me.labData.TabIndex = 2
        Me.labData.Text = "a"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridVFatture
        '
        Me.DataGridVFatture.AllowUserToDeleteRows = False
        Me.DataGridVFatture.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVFatture.AutoGenerateColumns = False
        Me.DataGridVFatture.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVFatture.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumeroDataGridViewTextBoxColum, Me.DataDataGridViewTextBoxColum, Me.IsFattAccDataGridViewCheckBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.RagioneSocDataGridViewTextBoxColumn, Me.TotFatturaDataGridViewTextBoxColumn, Me.FEXmlNomeDataGridViewTextBoxColumn, Me.AllegatoImage, Me.FEtrasmessoDataGridViewCheckBoxColumn, Me.FEesitoDataGridViewTextBoxColumn, Me.FA_trasmessoDataGridViewCheckBoxColumn, Me.ContabilizzatoDataGridViewCheckBoxColumn, Me.EmailPECDataGridViewTextBoxColumn, Me.OperatoreIDDataGridViewTextBoxColumn, Me.PagamentoIDDataGridViewTextBoxColumn, Me.ScontoPagImpDataGridViewTextBoxColumn, Me.ScontoPagDataGridViewTextBoxColumn})
        Me.DataGridVFatture.ContextMenuStrip = Me.ContextFatture
        Me.DataGridVFatture.DataSource = Me.FattureBindingSource
        Me.DataGridVFatture.Location = New System.Drawing.Point(6, 99)
        Me.DataGridVFatture.Name = "DataGridVFatture"
        Me.DataGridVFatture.ReadOnly = True
        Me.DataGridVFatture.RowHeadersWidth = 28
        Me.DataGridVFatture.RowTemplate.Height = 26
        Me.DataGridVFatture.Size = New System.Drawing.Size(1176, 486)
        Me.DataGridVFatture.TabIndex = 1
        '
        'NumeroDataGridViewTextBoxColum
        '
        Me.NumeroDataGridViewTextBoxColum.DataPropertyName = "Numero"
        Me.NumeroDataGridViewTextBoxColum.HeaderText = "Numero"
        Me.NumeroDataGridViewTextBoxColum.Name = "NumeroDataGridViewTextBoxColum"
        Me.NumeroDataGridViewTextBoxColum.ReadOnly = True
        Me.NumeroDataGridViewTextBoxColum.Width = 60
        '
        'DataDataGridViewTextBoxColum
        '
        Me.DataDataGridViewTextBoxColum.DataPropertyName = "Data"
        DataGridViewCellStyle1.Format = "g"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataDataGridViewTextBoxColum.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataDataGridViewTextBoxColum.HeaderText = "Data"
        Me.DataDataGridViewTextBoxColum.Name = "DataDataGridViewTextBoxColum"
        Me.DataDataGridViewTextBoxColum.ReadOnly = True
        Me.DataDataGridViewTextBoxColum.Width = 112
        '
        'IsFattAccDataGridViewCheckBoxColumn
        '
        Me.IsFattAccDataGridViewCheckBoxColumn.DataPropertyName = "IsFattAcc"
        Me.IsFattAccDataGridViewCheckBoxColumn.HeaderText = "fatt acc"
        Me.IsFattAccDataGridViewCheckBoxColumn.Name = "IsFattAccDataGridViewCheckBoxColumn"
        Me.IsFattAccDataGridViewCheckBoxColumn.ReadOnly = True
        Me.IsFattAccDataGridViewCheckBoxColumn.Width = 56
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CliIDDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "n."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 60
        '
        'RagioneSocDataGridViewTextBoxColumn
        '
        Me.RagioneSocDataGridViewTextBoxColumn.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDataGridViewTextBoxColumn.HeaderText = "Cliente"
        Me.RagioneSocDataGridViewTextBoxColumn.Name = "RagioneSocDataGridViewTextBoxColumn"
        Me.RagioneSocDataGridViewTextBoxColumn.ReadOnly = True
        Me.RagioneSocDataGridViewTextBoxColumn.Width = 240
        '
        'TotFatturaDataGridViewTextBoxColumn
        '
        Me.TotFatturaDataGridViewTextBoxColumn.DataPropertyName = "TotFattura"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.TotFatturaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.TotFatturaDataGridViewTextBoxColumn.HeaderText = "totale"
        Me.TotFatturaDataGridViewTextBoxColumn.Name = "TotFatturaDataGridViewTextBoxColumn"
        Me.TotFatturaDataGridViewTextBoxColumn.ReadOnly = True
        Me.TotFatturaDataGridViewTextBoxColumn.Width = 90
        '
        'FEXmlNomeDataGridViewTextBoxColumn
        '
        Me.FEXmlNomeDataGridViewTextBoxColumn.DataPropertyName = "FE_XmlNome"
        Me.FEXmlNomeDataGridViewTextBoxColumn.HeaderText = "file XML"
        Me.FEXmlNomeDataGridViewTextBoxColumn.Name = "FEXmlNomeDataGridViewTextBoxColumn"
        Me.FEXmlNomeDataGridViewTextBoxColumn.ReadOnly = True
        Me.FEXmlNomeDataGridViewTextBoxColumn.Width = 190
        '
        'AllegatoImage
        '
        Me.AllegatoImage.DataPropertyName = "AllegatoImage"
        Me.AllegatoImage.HeaderText = "pdf"
        Me.AllegatoImage.Name = "AllegatoImage"
        Me.AllegatoImage.ReadOnly = True
        Me.AllegatoImage.ToolTipText = "Allagato PDF: se mancante verrà acquisito, se presente, verrà visualizzato"
        Me.AllegatoImage.Width = 28
        '
        'FEtrasmessoDataGridViewCheckBoxColumn
        '
        Me.FEtrasmessoDataGridViewCheckBoxColumn.DataPropertyName = "FE_trasmesso"
        Me.FEtrasmessoDataGridViewCheckBoxColumn.HeaderText = "inviato"
        Me.FEtrasmessoDataGridViewCheckBoxColumn.Name = "FEtrasmessoDataGridViewCheckBoxColumn"
        Me.FEtrasmessoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.FEtrasmessoDataGridViewCheckBoxColumn.Width = 48
        '
        'FEesitoDataGridViewTextBoxColumn
        '
        Me.FEesitoDataGridViewTextBoxColumn.DataPropertyName = "FE_esito"
        Me.FEesitoDataGridViewTextBoxColumn.HeaderText = "Esito"
        Me.FEesitoDataGridViewTextBoxColumn.Name = "FEesitoDataGridViewTextBoxColumn"
        Me.FEesitoDataGridViewTextBoxColumn.ReadOnly = True
        Me.FEesitoDataGridViewTextBoxColumn.Width = 160
        '
        'FA_trasmessoDataGridViewCheckBoxColumn
        '
        Me.FA_trasmessoDataGridViewCheckBoxColumn.DataPropertyName = "FA_trasmesso"
        Me.FA_trasmessoDataGridViewCheckBoxColumn.HeaderText = "PDF"
        Me.FA_trasmessoDataGridViewCheckBoxColumn.Name = "FA_trasmessoDataGridViewCheckBoxColumn"
        Me.FA_trasmessoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.FA_trasmessoDataGridViewCheckBoxColumn.Width = 46
        '
        'ContabilizzatoDataGridViewCheckBoxColumn
        '
        Me.ContabilizzatoDataGridViewCheckBoxColumn.DataPropertyName = "Contabilizzato"
        Me.ContabilizzatoDataGridViewCheckBoxColumn.HeaderText = "Contabilizzato"
        Me.ContabilizzatoDataGridViewCheckBoxColumn.Name = "ContabilizzatoDataGridViewCheckBoxColumn"
        Me.ContabilizzatoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.ContabilizzatoDataGridViewCheckBoxColumn.Width = 50
        '
        'EmailPECDataGridViewTextBoxColumn
        '
        Me.EmailPECDataGridViewTextBoxColumn.DataPropertyName = "EmailPEC"
        Me.EmailPECDataGridViewTextBoxColumn.HeaderText = "PEC o Email ditta"
        Me.EmailPECDataGridViewTextBoxColumn.Name = "EmailPECDataGridViewTextBoxColumn"
        Me.EmailPECDataGridViewTextBoxColumn.ReadOnly = True
        Me.EmailPECDataGridViewTextBoxColumn.Width = 140
        '
        'OperatoreIDDataGridViewTextBoxColumn
        '
        Me.OperatoreIDDataGridViewTextBoxColumn.DataPropertyName = "OperatoreID"
        Me.OperatoreIDDataGridViewTextBoxColumn.HeaderText = "Operatore"
        Me.OperatoreIDDataGridViewTextBoxColumn.Name = "OperatoreIDDataGridViewTextBoxColumn"
        Me.OperatoreIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OperatoreIDDataGridViewTextBoxColumn.Visible = False
        Me.OperatoreIDDataGridViewTextBoxColumn.Width = 80
        '
        'PagamentoIDDataGridViewTextBoxColumn
        '
        Me.PagamentoIDDataGridViewTextBoxColumn.DataPropertyName = "PagamentoID"
        Me.PagamentoIDDataGridViewTextBoxColumn.HeaderText = "PagamentoID"
        Me.PagamentoIDDataGridViewTextBoxColumn.Name = "PagamentoIDDataGridViewTextBoxColumn"
        Me.PagamentoIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.PagamentoIDDataGridViewTextBoxColumn.Visible = False
        '
        'ScontoPagImpDataGridViewTextBoxColumn
        '
        Me.ScontoPagImpDataGridViewTextBoxColumn.DataPropertyName = "ScontoPagImp"
        Me.ScontoPagImpDataGridViewTextBoxColumn.HeaderText = "ScontoPagImp"
        Me.ScontoPagImpDataGridViewTextBoxColumn.Name = "ScontoPagImpDataGridViewTextBoxColumn"
        Me.ScontoPagImpDataGridViewTextBoxColumn.ReadOnly = True
        Me.ScontoPagImpDataGridViewTextBoxColumn.Visible = False
        '
        'ScontoPagDataGridViewTextBoxColumn
        '
        Me.ScontoPagDataGridViewTextBoxColumn.DataPropertyName = "ScontoPag"
        Me.ScontoPagDataGridViewTextBoxColumn.HeaderText = "ScontoPag"
        Me.ScontoPagDataGridViewTextBoxColumn.Name = "ScontoPagDataGridViewTextBoxColumn"
        Me.ScontoPagDataGridViewTextBoxColumn.ReadOnly = True
        Me.ScontoPagDataGridViewTextBoxColumn.Visible = False
        '
        'ContextFatture
        '
        Me.ContextFatture.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RicreaFileXMLToolStripMenuItem, Me.InviaXmlSDIToolStripMenuItem, Me.InviaPDFClienteToolStripMenuItem, Me.VisualizzaContenutoXMLToolStripMenuItem})
        Me.ContextFatture.Name = "ContextFatture"
        Me.ContextFatture.Size = New System.Drawing.Size(210, 92)
        '
        'RicreaFileXMLToolStripMenuItem
        '
        Me.RicreaFileXMLToolStripMenuItem.Image = CType(resources.GetObject("RicreaFileXMLToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RicreaFileXMLToolStripMenuItem.Name = "RicreaFileXMLToolStripMenuItem"
        Me.RicreaFileXMLToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.RicreaFileXMLToolStripMenuItem.Text = "ricrea file XML"
        '
        'InviaXmlSDIToolStripMenuItem
        '
        Me.InviaXmlSDIToolStripMenuItem.Image = CType(resources.GetObject("InviaXmlSDIToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InviaXmlSDIToolStripMenuItem.Name = "InviaXmlSDIToolStripMenuItem"
        Me.InviaXmlSDIToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.InviaXmlSDIToolStripMenuItem.Text = "invia XML al SDI"
        '
        'InviaPDFClienteToolStripMenuItem
        '
        Me.InviaPDFClienteToolStripMenuItem.Image = CType(resources.GetObject("InviaPDFClienteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InviaPDFClienteToolStripMenuItem.Name = "InviaPDFClienteToolStripMenuItem"
        Me.InviaPDFClienteToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.InviaPDFClienteToolStripMenuItem.Text = "invia PDF al Cliente"
        '
        'VisualizzaContenutoXMLToolStripMenuItem
        '
        Me.VisualizzaContenutoXMLToolStripMenuItem.Image = CType(resources.GetObject("VisualizzaContenutoXMLToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VisualizzaContenutoXMLToolStripMenuItem.Name = "VisualizzaContenutoXMLToolStripMenuItem"
        Me.VisualizzaContenutoXMLToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.VisualizzaContenutoXMLToolStripMenuItem.Text = "Visualizza contenuto XML"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabListaFatture)
        Me.TabControl1.Controls.Add(Me.TabImpostazioni)
        Me.TabControl1.Controls.Add(Me.TabImpostazioniPdf)
        Me.TabControl1.Controls.Add(Me.TabArchivio)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1196, 815)
        Me.TabControl1.TabIndex = 0
        '
        'TabImpostazioniPdf
        '
        Me.TabImpostazioniPdf.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.TabImpostazioniPdf.Controls.Add(Me.GroupFE_InvioCliente)
        Me.TabImpostazioniPdf.Location = New System.Drawing.Point(4, 22)
        Me.TabImpostazioniPdf.Name = "TabImpostazioniPdf"
        Me.TabImpostazioniPdf.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImpostazioniPdf.Size = New System.Drawing.Size(1188, 789)
        Me.TabImpostazioniPdf.TabIndex = 2
        Me.TabImpostazioniPdf.Text = "PDF Einstellungen"
        '
        'GroupFE_InvioCliente
        '
        Me.GroupFE_InvioCliente.Controls.Add(Me.GroupImpostSendPDF)
        Me.GroupFE_InvioCliente.Controls.Add(Me.LinkPDFCreator)
        Me.GroupFE_InvioCliente.Controls.Add(Me.GroupImpostPDF)
        Me.GroupFE_InvioCliente.Controls.Add(Me.Label20)
        Me.GroupFE_InvioCliente.Controls.Add(Me.butSalvaImpostazioniPdf)
        Me.GroupFE_InvioCliente.Controls.Add(Me.labInfoCreaPDF)
        Me.GroupFE_InvioCliente.Controls.Add(Me.GroupImpostAutoFatt)
        Me.GroupFE_InvioCliente.Controls.Add(Me.CheckAutoFattCreaPdf)
        Me.GroupFE_InvioCliente.Controls.Add(Me.CheckFattCreaPDFonSave)
        Me.GroupFE_InvioCliente.Controls.Add(Me.GroupImpostFE)
        Me.GroupFE_InvioCliente.Location = New System.Drawing.Point(6, 6)
        Me.GroupFE_InvioCliente.Name = "GroupFE_InvioCliente"
        Me.GroupFE_InvioCliente.Size = New System.Drawing.Size(988, 661)
        Me.GroupFE_InvioCliente.TabIndex = 4
        Me.GroupFE_InvioCliente.TabStop = False
        Me.GroupFE_InvioCliente.Text = "PDF Einstellungen für elektronische Rechnung und automatische Fakturierung"
        '
        'GroupImpostSendPDF
        '
        Me.GroupImpostSendPDF.Controls.Add(Me.GroupBox2)
        Me.GroupImpostSendPDF.Controls.Add(Me.RadioSendPdf_PEC)
        Me.GroupImpostSendPDF.Controls.Add(Me.RadioSendPdf_Ordinaria)
        Me.GroupImpostSendPDF.Location = New System.Drawing.Point(117, 387)
        Me.GroupImpostSendPDF.Name = "GroupImpostSendPDF"
        Me.GroupImpostSendPDF.Size = New System.Drawing.Size(756, 132)
        Me.GroupImpostSendPDF.TabIndex = 33
        Me.GroupImpostSendPDF.TabStop = False
        Me.GroupImpostSendPDF.Text = "PDF und SDI Versand Einstellungen"
        '
        'RadioSendPdf_PEC
        '
        Me.RadioSendPdf_PEC.AutoSize = True
        Me.RadioSendPdf_PEC.Location = New System.Drawing.Point(424, 20)
        Me.RadioSendPdf_PEC.Name = "RadioSendPdf_PEC"
        Me.RadioSendPdf_PEC.Size = New System.Drawing.Size(192, 17)
        Me.RadioSendPdf_PEC.TabIndex = 5
        Me.RadioSendPdf_PEC.TabStop = True
        Me.RadioSendPdf_PEC.Text = "PDF mit PEC-Adresse senden"
        Me.RadioSendPdf_PEC.UseVisualStyleBackColor = True
        '
        'RadioSendPdf_Ordinaria
        '
        Me.RadioSendPdf_Ordinaria.AutoSize = True
        Me.RadioSendPdf_Ordinaria.Location = New System.Drawing.Point(19, 20)
        Me.RadioSendPdf_Ordinaria.Name = "RadioSendPdf_Ordinaria"
        Me.RadioSendPdf_Ordinaria.Size = New System.Drawing.Size(307, 17)
        Me.RadioSendPdf_Ordinaria.TabIndex = 4
        Me.RadioSendPdf_Ordinaria.TabStop = True
        Me.RadioSendPdf_Ordinaria.Text = "PDF mit standard Email-Adresse senden (default)"
        Me.RadioSendPdf_Ordinaria.UseVisualStyleBackColor = True
        '
        'LinkPDFCreator
        '
        Me.LinkPDFCreator.AutoSize = True
        Me.LinkPDFCreator.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkPDFCreator.Location = New System.Drawing.Point(26, 615)
        Me.LinkPDFCreator.Name = "LinkPDFCreator"
        Me.LinkPDFCreator.Size = New System.Drawing.Size(432, 13)
        Me.LinkPDFCreator.TabIndex = 32
        Me.LinkPDFCreator.TabStop = True
        Me.LinkPDFCreator.Text = "https://www.download.example/InternetDownload/Tools/PDFCreator-5_2_2_setup.exe"
        '
        'GroupImpostPDF
        '
        Me.GroupImpostPDF.Controls.Add(Me.NumericPdfCaricaPeriodo)
        Me.GroupImpostPDF.Controls.Add(Me.txbPdfRootDirectory)
        Me.GroupImpostPDF.Controls.Add(Me.labPdfRootDirectory)
        Me.GroupImpostPDF.Controls.Add(Me.Label21)
        Me.GroupImpostPDF.Controls.Add(Me.butPdfRootDirOk)
        Me.GroupImpostPDF.Location = New System.Drawing.Point(117, 135)
        Me.GroupImpostPDF.Name = "GroupImpostPDF"
        Me.GroupImpostPDF.Size = New System.Drawing.Size(756, 78)
        Me.GroupImpostPDF.TabIndex = 31
        Me.GroupImpostPDF.TabStop = False
        Me.GroupImpostPDF.Text = "Allgemeine PDF Einstellungen"
        '
        'NumericPdfCaricaPeriodo
        '
        Me.NumericPdfCaricaPeriodo.Location = New System.Drawing.Point(664, 48)
        Me.NumericPdfCaricaPeriodo.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericPdfCaricaPeriodo.Name = "NumericPdfCaricaPeriodo"
        Me.NumericPdfCaricaPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.NumericPdfCaricaPeriodo.TabIndex = 30
        Me.NumericPdfCaricaPeriodo.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'txbPdfRootDirectory
        '
        Me.txbPdfRootDirectory.Location = New System.Drawing.Point(171, 20)
        Me.txbPdfRootDirectory.Name = "txbPdfRootDirectory"
        Me.txbPdfRootDirectory.Size = New System.Drawing.Size(508, 21)
        Me.txbPdfRootDirectory.TabIndex = 1
        '
        'labPdfRootDirectory
        '
        Me.labPdfRootDirectory.AutoSize = True
        Me.labPdfRootDirectory.Location = New System.Drawing.Point(16, 23)
        Me.labPdfRootDirectory.Name = "labPdfRootDirectory"
        Me.labPdfRootDirectory.Size = New System.Drawing.Size(145, 13)
        Me.labPdfRootDirectory.TabIndex = 0
        Me.labPdfRootDirectory.Text = "Ordner der PDF-Dateien"
        '
        'butPdfRootDirOk
        '
        Me.butPdfRootDirOk.Location = New System.Drawing.Point(678, 19)
        Me.butPdfRootDirOk.Name = "butPdfRootDirOk"
        Me.butPdfRootDirOk.Size = New System.Drawing.Size(36, 23)
        Me.butPdfRootDirOk.TabIndex = 2
        Me.butPdfRootDirOk.Text = "..."
        Me.butPdfRootDirOk.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label20.Location = New System.Drawing.Point(3, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(982, 64)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = resources.GetString("Label20.Text")
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butSalvaImpostazioniPdf
        '
        Me.butSalvaImpostazioniPdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalvaImpostazioniPdf.Location = New System.Drawing.Point(852, 581)
        Me.butSalvaImpostazioniPdf.Name = "butSalvaImpostazioniPdf"
        Me.butSalvaImpostazioniPdf.Size = New System.Drawing.Size(106, 46)
        Me.butSalvaImpostazioniPdf.TabIndex = 6
        Me.butSalvaImpostazioniPdf.Text = "Einstellungen speichern"
        Me.butSalvaImpostazioniPdf.UseVisualStyleBackColor = True
        '
        'labInfoCreaPDF
        '
        Me.labInfoCreaPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labInfoCreaPDF.AutoSize = True
        Me.labInfoCreaPDF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoCreaPDF.Location = New System.Drawing.Point(26, 589)
        Me.labInfoCreaPDF.Name = "labInfoCreaPDF"
        Me.labInfoCreaPDF.Size = New System.Drawing.Size(598, 26)
        Me.labInfoCreaPDF.TabIndex = 5
        Me.labInfoCreaPDF.Text = "Vorausetzung für die Erstellung von PDF-Dateien ist die Installation von PDFCreato" &
    "r in der version 5.2.2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Presupposto per la creazio" &
    "ne dei file PDF è l'installazione di PDFCreator nella versione 5.2.2"
        '
        'GroupImpostAutoFatt
        '
        Me.GroupImpostAutoFatt.Controls.Add(Me.RadioAutoFatt_PdfEmailAll)
        Me.GroupImpostAutoFatt.Controls.Add(Me.CheckAutoFatt_XmlPdf)
        Me.GroupImpostAutoFatt.Controls.Add(Me.RadioAutoFatt_PdfEmailPrivati)
        Me.GroupImpostAutoFatt.Location = New System.Drawing.Point(117, 303)
        Me.GroupImpostAutoFatt.Name = "GroupImpostAutoFatt"
        Me.GroupImpostAutoFatt.Size = New System.Drawing.Size(756, 78)
        Me.GroupImpostAutoFatt.TabIndex = 5
        Me.GroupImpostAutoFatt.TabStop = False
        Me.GroupImpostAutoFatt.Text = "PDF Einstellung für die automatische Fakturierung"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.CheckMassiveIncludeSdi)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.NumericMassiveEmailPause)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.NumericMassiveEmailCount)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(710, 70)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Massive E-mail-Versand Timer Einstellung"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(256, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(139, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "(0 = Timer deaktiviert)"
        '
        'CheckMassiveIncludeSdi
        '
        Me.CheckMassiveIncludeSdi.AutoSize = True
        Me.CheckMassiveIncludeSdi.Location = New System.Drawing.Point(20, 47)
        Me.CheckMassiveIncludeSdi.Name = "CheckMassiveIncludeSdi"
        Me.CheckMassiveIncludeSdi.Size = New System.Drawing.Size(275, 17)
        Me.CheckMassiveIncludeSdi.TabIndex = 4
        Me.CheckMassiveIncludeSdi.Text = "Timer auch an SDI-PEC-Versand anwenden"
        Me.CheckMassiveIncludeSdi.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(455, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(152, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Sendepause in Sekunden"
        '
        'NumericMassiveEmailPause
        '
        Me.NumericMassiveEmailPause.Location = New System.Drawing.Point(613, 20)
        Me.NumericMassiveEmailPause.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.NumericMassiveEmailPause.Name = "NumericMassiveEmailPause"
        Me.NumericMassiveEmailPause.Size = New System.Drawing.Size(61, 21)
        Me.NumericMassiveEmailPause.TabIndex = 2
        Me.NumericMassiveEmailPause.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(17, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(177, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Anzahl der E-Mails auf-einmal"
        '
        'NumericMassiveEmailCount
        '
        Me.NumericMassiveEmailCount.Location = New System.Drawing.Point(200, 20)
        Me.NumericMassiveEmailCount.Name = "NumericMassiveEmailCount"
        Me.NumericMassiveEmailCount.Size = New System.Drawing.Size(50, 21)
        Me.NumericMassiveEmailCount.TabIndex = 0
        Me.NumericMassiveEmailCount.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'CheckAutoFatt_XmlPdf
        '
        Me.CheckAutoFatt_XmlPdf.AutoSize = True
        Me.CheckAutoFatt_XmlPdf.Location = New System.Drawing.Point(21, 26)
        Me.CheckAutoFatt_XmlPdf.Name = "CheckAutoFatt_XmlPdf"
        Me.CheckAutoFatt_XmlPdf.Size = New System.Drawing.Size(550, 17)
        Me.CheckAutoFatt_XmlPdf.TabIndex = 4
        Me.CheckAutoFatt_XmlPdf.Text = "Mit dem Versand der elektronischen Rechnungen an das SDI, PDF-Dateien direkt send" &
    "en ..."
        Me.CheckAutoFatt_XmlPdf.UseVisualStyleBackColor = True
        '
        'RadioAutoFatt_PdfEmailPrivati
        '
        Me.RadioAutoFatt_PdfEmailPrivati.AutoSize = True
        Me.RadioAutoFatt_PdfEmailPrivati.Location = New System.Drawing.Point(40, 49)
        Me.RadioAutoFatt_PdfEmailPrivati.Name = "RadioAutoFatt_PdfEmailPrivati"
        Me.RadioAutoFatt_PdfEmailPrivati.Size = New System.Drawing.Size(362, 17)
        Me.RadioAutoFatt_PdfEmailPrivati.TabIndex = 0
        Me.RadioAutoFatt_PdfEmailPrivati.Text = "nur an private Kunden (Standard oder PEC Email-Adresse)"
        Me.RadioAutoFatt_PdfEmailPrivati.UseVisualStyleBackColor = True
        '
        'CheckAutoFattCreaPdf
        '
        Me.CheckAutoFattCreaPdf.AutoSize = True
        Me.CheckAutoFattCreaPdf.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckAutoFattCreaPdf.Location = New System.Drawing.Point(493, 88)
        Me.CheckAutoFattCreaPdf.Name = "CheckAutoFattCreaPdf"
        Me.CheckAutoFattCreaPdf.Size = New System.Drawing.Size(408, 17)
        Me.CheckAutoFattCreaPdf.TabIndex = 1
        Me.CheckAutoFattCreaPdf.Text = "PDF-Datei erstellen bei automatischer Ausstellung der Rechnungen"
        Me.CheckAutoFattCreaPdf.UseVisualStyleBackColor = True
        '
        'CheckFattCreaPDFonSave
        '
        Me.CheckFattCreaPDFonSave.AutoSize = True
        Me.CheckFattCreaPDFonSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckFattCreaPDFonSave.Location = New System.Drawing.Point(100, 88)
        Me.CheckFattCreaPDFonSave.Name = "CheckFattCreaPDFonSave"
        Me.CheckFattCreaPDFonSave.Size = New System.Drawing.Size(384, 17)
        Me.CheckFattCreaPDFonSave.TabIndex = 0
        Me.CheckFattCreaPDFonSave.Text = "PDF-Datei erstellen bei manueller Ausstellung der Rechnungen"
        Me.CheckFattCreaPDFonSave.UseVisualStyleBackColor = True
        '
        'GroupImpostFE
        '
        Me.GroupImpostFE.Controls.Add(Me.CheckFE_ClientePdf)
        Me.GroupImpostFE.Controls.Add(Me.CheckFE_XmlPdf)
        Me.GroupImpostFE.Location = New System.Drawing.Point(117, 219)
        Me.GroupImpostFE.Name = "GroupImpostFE"
        Me.GroupImpostFE.Size = New System.Drawing.Size(756, 78)
        Me.GroupImpostFE.TabIndex = 1
        Me.GroupImpostFE.TabStop = False
        Me.GroupImpostFE.Text = "PDF Einstellung für die manuelle Fakturierung"
        '
        'CheckFE_ClientePdf
        '
        Me.CheckFE_ClientePdf.AutoSize = True
        Me.CheckFE_ClientePdf.Location = New System.Drawing.Point(40, 49)
        Me.CheckFE_ClientePdf.Name = "CheckFE_ClientePdf"
        Me.CheckFE_ClientePdf.Size = New System.Drawing.Size(523, 17)
        Me.CheckFE_ClientePdf.TabIndex = 7
        Me.CheckFE_ClientePdf.Text = "zusätzlich PDF-Datei direkt an den Kunden senden (Standard oder PEC Email-Adresse" &
    ")"
        Me.CheckFE_ClientePdf.UseVisualStyleBackColor = True
        '
        'CheckFE_XmlPdf
        '
        Me.CheckFE_XmlPdf.AutoSize = True
        Me.CheckFE_XmlPdf.Location = New System.Drawing.Point(21, 26)
        Me.CheckFE_XmlPdf.Name = "CheckFE_XmlPdf"
        Me.CheckFE_XmlPdf.Size = New System.Drawing.Size(416, 17)
        Me.CheckFE_XmlPdf.TabIndex = 3
        Me.CheckFE_XmlPdf.Text = "Elektronische Rechnungen mit eingebundenen PDF-Anhang erstellen"
        Me.CheckFE_XmlPdf.UseVisualStyleBackColor = True
        '
        'TabArchivio
        '
        Me.TabArchivio.BackColor = System.Drawing.Color.DarkGray
        Me.TabArchivio.Controls.Add(Me.GroupArcCaricamento)
        Me.TabArchivio.Controls.Add(Me.labArchivioCaption)
        Me.TabArchivio.Controls.Add(Me.LabProgess)
        Me.TabArchivio.Controls.Add(Me.ProgressBar2)
        Me.TabArchivio.Controls.Add(Me.labArchCaption)
        Me.TabArchivio.Controls.Add(Me.ListViewArchXml)
        Me.TabArchivio.Controls.Add(Me.GroupArcFiltri)
        Me.TabArchivio.Location = New System.Drawing.Point(4, 22)
        Me.TabArchivio.Name = "TabArchivio"
        Me.TabArchivio.Padding = New System.Windows.Forms.Padding(3)
        Me.TabArchivio.Size = New System.Drawing.Size(1188, 789)
        Me.TabArchivio.TabIndex = 3
        Me.TabArchivio.Text = "Archivio fatture XML emesse"
        '
        'GroupArcCaricamento
        '
        Me.GroupArcCaricamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupArcCaricamento.Controls.Add(Me.labArchSize)
        Me.GroupArcCaricamento.Controls.Add(Me.butXmlArchLoad)
        Me.GroupArcCaricamento.Controls.Add(Me.ComboArcAnnoToLoad)
        Me.GroupArcCaricamento.Controls.Add(Me.Label44)
        Me.GroupArcCaricamento.Controls.Add(Me.butArchGo)
        Me.GroupArcCaricamento.Controls.Add(Me.CheckFatture_fileXML)
        Me.GroupArcCaricamento.Location = New System.Drawing.Point(50, 29)
        Me.GroupArcCaricamento.Name = "GroupArcCaricamento"
        Me.GroupArcCaricamento.Size = New System.Drawing.Size(1030, 55)
        Me.GroupArcCaricamento.TabIndex = 28
        Me.GroupArcCaricamento.TabStop = False
        Me.GroupArcCaricamento.Text = "Caricamento documenti XML"
        '
        'butXmlArchLoad
        '
        Me.butXmlArchLoad.Location = New System.Drawing.Point(6, 17)
        Me.butXmlArchLoad.Name = "butXmlArchLoad"
        Me.butXmlArchLoad.Size = New System.Drawing.Size(118, 28)
        Me.butXmlArchLoad.TabIndex = 16
        Me.butXmlArchLoad.Text = "Analizza archivio"
        Me.butXmlArchLoad.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(399, 25)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(258, 13)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "Anno file-XML da caricare (0 = tutti gli anni)"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labArchivioCaption
        '
        Me.labArchivioCaption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labArchivioCaption.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.labArchivioCaption.Location = New System.Drawing.Point(6, 6)
        Me.labArchivioCaption.Name = "labArchivioCaption"
        Me.labArchivioCaption.Size = New System.Drawing.Size(1120, 20)
        Me.labArchivioCaption.TabIndex = 27
        Me.labArchivioCaption.Text = "Il caricamento dei file XML richiede un certo tempo: circa 1500 fatture al minuto" &
    ". Durante il caricamento è possibile continuare a lavorare sul programma."
        Me.labArchivioCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabProgess
        '
        Me.LabProgess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabProgess.BackColor = System.Drawing.Color.DarkGray
        Me.LabProgess.Location = New System.Drawing.Point(47, 708)
        Me.LabProgess.Name = "LabProgess"
        Me.LabProgess.Size = New System.Drawing.Size(1030, 19)
        Me.LabProgess.TabIndex = 24
        Me.LabProgess.Text = "Task in esecuzione"
        Me.LabProgess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar2.Location = New System.Drawing.Point(50, 693)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(1030, 10)
        Me.ProgressBar2.Step = 1
        Me.ProgressBar2.TabIndex = 21
        '
        'labArchCaption
        '
        Me.labArchCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labArchCaption.BackColor = System.Drawing.Color.LemonChiffon
        Me.labArchCaption.Location = New System.Drawing.Point(50, 137)
        Me.labArchCaption.Name = "labArchCaption"
        Me.labArchCaption.Size = New System.Drawing.Size(1030, 23)
        Me.labArchCaption.TabIndex = 20
        Me.labArchCaption.Text = "numero documenti selezionati"
        Me.labArchCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupArcFiltri
        '
        Me.GroupArcFiltri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupArcFiltri.Controls.Add(Me.Label23)
        Me.GroupArcFiltri.Controls.Add(Me.ComboArchCliente)
        Me.GroupArcFiltri.Controls.Add(Me.Label46)
        Me.GroupArcFiltri.Controls.Add(Me.DateTimeArchA)
        Me.GroupArcFiltri.Controls.Add(Me.Label47)
        Me.GroupArcFiltri.Controls.Add(Me.ComboArcAnnoLoaded)
        Me.GroupArcFiltri.Controls.Add(Me.Label45)
        Me.GroupArcFiltri.Controls.Add(Me.DateTimeArchDa)
        Me.GroupArcFiltri.Location = New System.Drawing.Point(50, 90)
        Me.GroupArcFiltri.Name = "GroupArcFiltri"
        Me.GroupArcFiltri.Size = New System.Drawing.Size(1030, 44)
        Me.GroupArcFiltri.TabIndex = 18
        Me.GroupArcFiltri.TabStop = False
        Me.GroupArcFiltri.Text = "Filtra documenti XML"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(27, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(91, 13)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Anno contabile"
        '
        'ComboArchCliente
        '
        Me.ComboArchCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboArchCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboArchCliente.FormattingEnabled = True
        Me.ComboArchCliente.Location = New System.Drawing.Point(601, 15)
        Me.ComboArchCliente.Name = "ComboArchCliente"
        Me.ComboArchCliente.Size = New System.Drawing.Size(387, 21)
        Me.ComboArchCliente.TabIndex = 3
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(360, 18)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(17, 13)
        Me.Label46.TabIndex = 11
        Me.Label46.Text = "al"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(217, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(24, 13)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "dal"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboArcAnnoLoaded
        '
        Me.ComboArcAnnoLoaded.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboArcAnnoLoaded.ItemHeight = 13
        Me.ComboArcAnnoLoaded.Location = New System.Drawing.Point(124, 15)
        Me.ComboArcAnnoLoaded.Name = "ComboArcAnnoLoaded"
        Me.ComboArcAnnoLoaded.Size = New System.Drawing.Size(64, 21)
        Me.ComboArcAnnoLoaded.TabIndex = 5
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(548, 18)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(47, 13)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Cliente"
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT        ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colo" &
    "nna" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabCauParti"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'daTabCauParti
        '
        Me.daTabCauParti.SelectCommand = Me.SqlSelectCommand5
        Me.daTabCauParti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabCauParti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("CauIta", "CauIta"), New System.Data.Common.DataColumnMapping("CauDeu", "CauDeu"), New System.Data.Common.DataColumnMapping("CauEng", "CauEng"), New System.Data.Common.DataColumnMapping("CauEsp", "CauEsp"), New System.Data.Common.DataColumnMapping("CauFra", "CauFra"), New System.Data.Common.DataColumnMapping("IsManual", "IsManual"), New System.Data.Common.DataColumnMapping("IsHidden", "IsHidden"), New System.Data.Common.DataColumnMapping("Colonna", "Colonna")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT        TabPagamenti.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabPagamenti"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'daTabPagamenti
        '
        Me.daTabPagamenti.SelectCommand = Me.SqlSelectCommand6
        Me.daTabPagamenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPagamenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ScontoCond", "ScontoCond"), New System.Data.Common.DataColumnMapping("FineMese", "FineMese"), New System.Data.Common.DataColumnMapping("Bollo", "Bollo"), New System.Data.Common.DataColumnMapping("Scadenze#", "Scadenze#"), New System.Data.Common.DataColumnMapping("GiorniScad1", "GiorniScad1"), New System.Data.Common.DataColumnMapping("GiorniScad2", "GiorniScad2"), New System.Data.Common.DataColumnMapping("GiorniScad3", "GiorniScad3"), New System.Data.Common.DataColumnMapping("GiorniScad4", "GiorniScad4"), New System.Data.Common.DataColumnMapping("RicevutaID", "RicevutaID"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("ImportoForfait", "ImportoForfait"), New System.Data.Common.DataColumnMapping("FE_ModalitaPagamento", "FE_ModalitaPagamento")})})
        '
        'ImageButtons
        '
        Me.ImageButtons.ImageStream = CType(resources.GetObject("ImageButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageButtons.Images.Count = 0 Then Me.ImageButtons.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(24, 24), 2).ToArray())
        Me.ImageButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageButtons.Images.SetKeyName(0, "Vuoto24.png")
        Me.ImageButtons.Images.SetKeyName(1, "Acrobat_24.png")
        '
        'E_FatturaForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1196, 815)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "E_FatturaForm"
        Me.Text = "Fatture Elettroniche"
        CType(Me.FattureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextArchivio.ResumeLayout(False)
        Me.TabImpostazioni.ResumeLayout(False)
        Me.GroupFE_impostazioni.ResumeLayout(False)
        Me.GroupImpostEmail.ResumeLayout(False)
        Me.GroupImpostEmail.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupArchivioFE.ResumeLayout(False)
        Me.GroupArchivioFE.PerformLayout()
        Me.GroupFE_Commercialista.ResumeLayout(False)
        Me.GroupFE_Commercialista.PerformLayout()
        Me.GroupFE_CommercialistaPEC.ResumeLayout(False)
        Me.GroupFE_CommercialistaPEC.PerformLayout()
        CType(Me.NumericCommMaxAttachments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupFE_Trasmittente.ResumeLayout(False)
        Me.GroupFE_Trasmittente.PerformLayout()
        CType(Me.NumericProgInvio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupFE_Agenzia.ResumeLayout(False)
        Me.GroupFE_Agenzia.PerformLayout()
        CType(Me.NumericMaxAttachments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupFE_Trasmissione.ResumeLayout(False)
        Me.GroupFE_Trasmissione.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabListaFatture.ResumeLayout(False)
        Me.PanelEsito.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        Me.GroupSelData.ResumeLayout(False)
        CType(Me.DataGridVFatture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextFatture.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabImpostazioniPdf.ResumeLayout(False)
        Me.GroupFE_InvioCliente.ResumeLayout(False)
        Me.GroupFE_InvioCliente.PerformLayout()
        Me.GroupImpostSendPDF.ResumeLayout(False)
        Me.GroupImpostSendPDF.PerformLayout()
        Me.GroupImpostPDF.ResumeLayout(False)
        Me.GroupImpostPDF.PerformLayout()
        CType(Me.NumericPdfCaricaPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupImpostAutoFatt.ResumeLayout(False)
        Me.GroupImpostAutoFatt.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericMassiveEmailPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericMassiveEmailCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupImpostFE.ResumeLayout(False)
        Me.GroupImpostFE.PerformLayout()
        Me.TabArchivio.ResumeLayout(False)
        Me.GroupArcCaricamento.ResumeLayout(False)
        Me.GroupArcCaricamento.PerformLayout()
        Me.GroupArcFiltri.ResumeLayout(False)
        Me.GroupArcFiltri.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
