' The Windows Forms designer part of OfferteForm that came without its file: InitializeComponent creates
' the controls and components that OfferteForm.Designer.vb, .Controls.Designer.vb and .ToolbarAndMessages.Designer.vb declare
' (texts from OfferteForm.resx), binds them to dsOfferte and joins the grids' table styles. The text
' boxes of the offer write to it as they change: under Mono a BindingSource's EndEdit, which the save
' calls, does not take the controls' values as .NET's does.
Partial Class OfferteForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OfferteForm))
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.DsOfferte1 = New Offerte.dsOfferte()
        Me.ClientiTableAdapter1 = New Offerte.dsOfferteTableAdapters.ClientiTableAdapter()
        Me.SelArtTableAdapter1 = New Offerte.dsOfferteTableAdapters.SelArtTableAdapter()
        Me.TabArtGruppiTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabArtGruppiTableAdapter()
        Me.TabCauPartiTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabCauPartiTableAdapter()
        Me.SelCliPoolTableAdapter1 = New Offerte.dsOfferteTableAdapters.SelCliPoolTableAdapter()
        Me.TabPagamentiTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabPagamentiTableAdapter()
        Me.TabPortoTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabPortoTableAdapter()
        Me.TabVettoriTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabVettoriTableAdapter()
        Me.OfferteTableAdapter1 = New Offerte.dsOfferteTableAdapters.OfferteTableAdapter()
        Me.OfferteDetailTableAdapter1 = New Offerte.dsOfferteTableAdapters.OfferteDetailTableAdapter()
        Me.OfferteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OfferteDetailBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPagamentiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPortoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabVettoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ImageListInsegna = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageMagaz = New System.Windows.Forms.ImageList(Me.components)
        Me.DataViewCliPool = New System.Data.DataView()
        Me.DataViewGruppi = New System.Data.DataView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NuovaOffertaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabVenditeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostazioniMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButSalva = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButEdita = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButCancella = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButUndo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButEndEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButCopia = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButIncolla = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButImporta = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButSpostaSu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButSpostaGiu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LinkLabCliente = New System.Windows.Forms.LinkLabel()
        Me.GroupInsegna = New System.Windows.Forms.GroupBox()
        Me.ComboInsegnaLayout = New System.Windows.Forms.ComboBox()
        Me.pibLogoInsegna = New System.Windows.Forms.PictureBox()
        Me.GroupOfferta = New System.Windows.Forms.GroupBox()
        Me.labDocTipo = New System.Windows.Forms.Label()
        Me.CheckPrezziA1 = New System.Windows.Forms.CheckBox()
        Me.labDocID = New System.Windows.Forms.Label()
        Me.txbDocID = New System.Windows.Forms.TextBox()
        Me.labDocNum = New System.Windows.Forms.Label()
        Me.txbDocNum = New System.Windows.Forms.TextBox()
        Me.labDocData = New System.Windows.Forms.Label()
        Me.txbDocData = New System.Windows.Forms.TextBox()
        Me.labClienteID = New System.Windows.Forms.Label()
        Me.txbClienteID = New System.Windows.Forms.TextBox()
        Me.labConsData = New System.Windows.Forms.Label()
        Me.txbConsData = New System.Windows.Forms.TextBox()
        Me.labConsNote = New System.Windows.Forms.Label()
        Me.txbConsNote = New System.Windows.Forms.TextBox()
        Me.labPagamID = New System.Windows.Forms.Label()
        Me.ComboPagamID = New System.Windows.Forms.ComboBox()
        Me.labAgente = New System.Windows.Forms.Label()
        Me.ComboAgente = New System.Windows.Forms.ComboBox()
        Me.labOpeartore = New System.Windows.Forms.Label()
        Me.ComboOperatore = New System.Windows.Forms.ComboBox()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.CheckCliente = New System.Windows.Forms.CheckBox()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.RadioDaEvadere = New System.Windows.Forms.RadioButton()
        Me.RadioEvaso = New System.Windows.Forms.RadioButton()
        Me.DataGridOfferte = New ControlsDorribex.SimoDataGrid()
        Me.GroupSpedizione = New System.Windows.Forms.GroupBox()
        Me.labSpedCli = New System.Windows.Forms.Label()
        Me.ComboPoolCli = New System.Windows.Forms.ComboBox()
        Me.GroupDestinazione = New System.Windows.Forms.GroupBox()
        Me.butAnaSpedizione = New System.Windows.Forms.Button()
        Me.labSpedNome = New System.Windows.Forms.Label()
        Me.txbSpedNome = New System.Windows.Forms.TextBox()
        Me.labSpedInd = New System.Windows.Forms.Label()
        Me.txbSpedInd = New System.Windows.Forms.TextBox()
        Me.labSpedCap = New System.Windows.Forms.Label()
        Me.txbSpedCap = New System.Windows.Forms.TextBox()
        Me.labSpedLoc = New System.Windows.Forms.Label()
        Me.txbSpedLoc = New System.Windows.Forms.TextBox()
        Me.labSpedProv = New System.Windows.Forms.Label()
        Me.txbSpedProv = New System.Windows.Forms.TextBox()
        Me.labSpedTel = New System.Windows.Forms.Label()
        Me.txbSpedTel = New System.Windows.Forms.TextBox()
        Me.labSpedEmail = New System.Windows.Forms.Label()
        Me.txbSpedEmail = New System.Windows.Forms.TextBox()
        Me.labSpedNaz = New System.Windows.Forms.Label()
        Me.ComboSpedNaz = New System.Windows.Forms.ComboBox()
        Me.labVettore = New System.Windows.Forms.Label()
        Me.ComboVettore = New System.Windows.Forms.ComboBox()
        Me.labPorto = New System.Windows.Forms.Label()
        Me.ComboPorto = New System.Windows.Forms.ComboBox()
        Me.labColli = New System.Windows.Forms.Label()
        Me.txbColli = New System.Windows.Forms.TextBox()
        Me.labPeso = New System.Windows.Forms.Label()
        Me.txbPeso = New System.Windows.Forms.TextBox()
        Me.GroupSelArt = New System.Windows.Forms.GroupBox()
        Me.ComboProdCat = New System.Windows.Forms.ComboBox()
        Me.ComboGruppo = New System.Windows.Forms.ComboBox()
        Me.ComboMisura = New System.Windows.Forms.ComboBox()
        Me.ComboColore = New System.Windows.Forms.ComboBox()
        Me.butSelArtOK = New System.Windows.Forms.Button()
        Me.butLVDetail = New System.Windows.Forms.Button()
        Me.butLVImageLarge = New System.Windows.Forms.Button()
        Me.ListViewArt = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.pibFoto = New System.Windows.Forms.PictureBox()
        Me.BelvevikNumPad1 = New ControlsDorribex.BelvevikNumPad()
        Me.DataGridOfferteDetail = New ControlsDorribex.SimoDataGrid()
        Me.PanelTestoDoc = New System.Windows.Forms.Panel()
        Me.txbTestoDoc = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkTestoDoc = New System.Windows.Forms.LinkLabel()
        Me.LinkSemaforoMagaz = New System.Windows.Forms.LinkLabel()
        Me.labSconto = New System.Windows.Forms.Label()
        Me.txbSconto = New System.Windows.Forms.TextBox()
        Me.labTotaleDoc = New System.Windows.Forms.Label()
        Me.ContextOfferte = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuEdita = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuCancella = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridImageCell1 = New ControlsDorribex.DataGridImageCell()
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn()
        CType(Me.DsOfferte1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfferteDetailBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabPagamentiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabPortoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabVettoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewCliPool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOfferte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOfferteDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibLogoInsegna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupInsegna.SuspendLayout()
        Me.GroupOfferta.SuspendLayout()
        Me.GroupOptions.SuspendLayout()
        Me.GroupSpedizione.SuspendLayout()
        Me.GroupDestinazione.SuspendLayout()
        Me.GroupSelArt.SuspendLayout()
        Me.PanelTestoDoc.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ContextOfferte.SuspendLayout()
        Me.SuspendLayout()
        '
        'DsOfferte1
        '
        Me.DsOfferte1.DataSetName = "dsOfferte"
        '
        'OfferteBindingSource
        '
        Me.OfferteBindingSource.DataMember = "Offerte"
        Me.OfferteBindingSource.DataSource = Me.DsOfferte1
        ' New offers are added to the table by the code, never through the read-only offer list.
        Me.OfferteBindingSource.AllowNew = False
        '
        'OfferteDetailBindingSource
        '
        Me.OfferteDetailBindingSource.DataMember = "OfferteDetail"
        Me.OfferteDetailBindingSource.DataSource = Me.DsOfferte1
        '
        'TabPagamentiBindingSource
        '
        Me.TabPagamentiBindingSource.DataMember = "TabPagamenti"
        Me.TabPagamentiBindingSource.DataSource = Me.DsOfferte1
        '
        'TabPortoBindingSource
        '
        Me.TabPortoBindingSource.DataMember = "TabPorto"
        Me.TabPortoBindingSource.DataSource = Me.DsOfferte1
        '
        'TabVettoriBindingSource
        '
        Me.TabVettoriBindingSource.DataMember = "TabVettori"
        Me.TabVettoriBindingSource.DataSource = Me.DsOfferte1
        '
        'DataViewCliPool
        '
        Me.DataViewCliPool.Table = Me.DsOfferte1.SelCliPool
        '
        'DataViewGruppi
        '
        Me.DataViewGruppi.Table = Me.DsOfferte1.TabArtGruppi
        Me.DataViewGruppi.Sort = "ID"
        '
        'ImageLarge, ImageSmall, ImageMagaz, ImageListInsegna
        '
        Me.ImageLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageLarge.ImageSize = New System.Drawing.Size(64, 64)
        Me.ImageSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageMagaz.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListInsegna.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageListInsegna.ImageSize = New System.Drawing.Size(200, 40)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGridOfferte
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridBoolColumn1})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.HeaderText = resources.GetString("DataGridTextBoxColumn1.HeaderText")
        Me.DataGridTextBoxColumn1.MappingName = "ID"
        Me.DataGridTextBoxColumn1.Width = 50
        Me.DataGridTextBoxColumn1.NullText = ""
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.HeaderText = resources.GetString("DataGridTextBoxColumn2.HeaderText")
        Me.DataGridTextBoxColumn2.MappingName = "Data"
        Me.DataGridTextBoxColumn2.Width = 70
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.Format = "d"
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.HeaderText = resources.GetString("DataGridTextBoxColumn3.HeaderText")
        Me.DataGridTextBoxColumn3.MappingName = "CliID"
        Me.DataGridTextBoxColumn3.Width = 45
        Me.DataGridTextBoxColumn3.NullText = ""
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.HeaderText = resources.GetString("DataGridTextBoxColumn4.HeaderText")
        Me.DataGridTextBoxColumn4.MappingName = "RagioneSoc"
        Me.DataGridTextBoxColumn4.Width = 150
        Me.DataGridTextBoxColumn4.NullText = ""
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.HeaderText = resources.GetString("DataGridTextBoxColumn5.HeaderText")
        Me.DataGridTextBoxColumn5.MappingName = "ConsegnaData"
        Me.DataGridTextBoxColumn5.Width = 70
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Format = "d"
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.HeaderText = resources.GetString("DataGridTextBoxColumn6.HeaderText")
        Me.DataGridTextBoxColumn6.MappingName = "OperatoreID"
        Me.DataGridTextBoxColumn6.Width = 60
        Me.DataGridTextBoxColumn6.NullText = ""
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = resources.GetString("DataGridBoolColumn1.HeaderText")
        Me.DataGridBoolColumn1.MappingName = "Evaso"
        Me.DataGridBoolColumn1.Width = 45
        Me.DataGridBoolColumn1.AllowNull = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.DataGridOfferteDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn13, Me.DataGridImageCell1, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.White
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.HeaderText = resources.GetString("DataGridTextBoxColumn7.HeaderText")
        Me.DataGridTextBoxColumn7.MappingName = "ModID"
        Me.DataGridTextBoxColumn7.Width = 70
        Me.DataGridTextBoxColumn7.NullText = ""
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.HeaderText = resources.GetString("DataGridTextBoxColumn8.HeaderText")
        Me.DataGridTextBoxColumn8.MappingName = "MisID"
        Me.DataGridTextBoxColumn8.Width = 40
        Me.DataGridTextBoxColumn8.NullText = ""
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.HeaderText = resources.GetString("DataGridTextBoxColumn9.HeaderText")
        Me.DataGridTextBoxColumn9.MappingName = "ColID"
        Me.DataGridTextBoxColumn9.Width = 40
        Me.DataGridTextBoxColumn9.NullText = ""
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.HeaderText = resources.GetString("DataGridTextBoxColumn10.HeaderText")
        Me.DataGridTextBoxColumn10.MappingName = "DescMod"
        Me.DataGridTextBoxColumn10.Width = 200
        Me.DataGridTextBoxColumn10.NullText = ""
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.MappingName = "DescMis"
        Me.DataGridTextBoxColumn11.Width = 60
        Me.DataGridTextBoxColumn11.NullText = ""
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.MappingName = "DescCol"
        Me.DataGridTextBoxColumn12.Width = 90
        Me.DataGridTextBoxColumn12.NullText = ""
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.HeaderText = resources.GetString("DataGridTextBoxColumn13.HeaderText")
        Me.DataGridTextBoxColumn13.MappingName = "Quantita"
        Me.DataGridTextBoxColumn13.Width = 50
        Me.DataGridTextBoxColumn13.NullText = ""
        Me.DataGridTextBoxColumn13.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridImageCell1
        '
        Me.DataGridImageCell1.MappingName = "ImaIdx"
        Me.DataGridImageCell1.Width = 20
        Me.DataGridImageCell1.ReadOnly = True
        Me.DataGridImageCell1.theImages = Me.ImageMagaz
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.HeaderText = resources.GetString("DataGridTextBoxColumn14.HeaderText")
        Me.DataGridTextBoxColumn14.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn14.Width = 70
        Me.DataGridTextBoxColumn14.NullText = ""
        Me.DataGridTextBoxColumn14.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn14.Format = "0.00"
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.HeaderText = resources.GetString("DataGridTextBoxColumn15.HeaderText")
        Me.DataGridTextBoxColumn15.MappingName = "Importo"
        Me.DataGridTextBoxColumn15.Width = 80
        Me.DataGridTextBoxColumn15.NullText = ""
        Me.DataGridTextBoxColumn15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn15.Format = "0.00"
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.HeaderText = resources.GetString("DataGridTextBoxColumn16.HeaderText")
        Me.DataGridTextBoxColumn16.MappingName = "Sconto"
        Me.DataGridTextBoxColumn16.Width = 50
        Me.DataGridTextBoxColumn16.NullText = ""
        Me.DataGridTextBoxColumn16.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.HeaderText = resources.GetString("DataGridTextBoxColumn17.HeaderText")
        Me.DataGridTextBoxColumn17.MappingName = "Note"
        Me.DataGridTextBoxColumn17.Width = 100
        Me.DataGridTextBoxColumn17.NullText = ""
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.HeaderText = resources.GetString("DataGridTextBoxColumn18.HeaderText")
        Me.DataGridTextBoxColumn18.MappingName = "QtaMagaz"
        Me.DataGridTextBoxColumn18.Width = 50
        Me.DataGridTextBoxColumn18.NullText = ""
        Me.DataGridTextBoxColumn18.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn18.ReadOnly = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaOffertaMenuItem, Me.EditMenuItem, Me.StampaMenuItem, Me.TabVenditeMenuItem, Me.ImpostazioniMenuItem})
        '
        'NuovaOffertaMenuItem
        '
        Me.NuovaOffertaMenuItem.Name = "NuovaOffertaMenuItem"
        Me.NuovaOffertaMenuItem.Text = resources.GetString("NuovaOffertaMenuItem.Text")
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Name = "EditMenuItem"
        Me.EditMenuItem.Text = resources.GetString("EditMenuItem.Text")
        '
        'StampaMenuItem
        '
        Me.StampaMenuItem.Name = "StampaMenuItem"
        Me.StampaMenuItem.Text = resources.GetString("StampaMenuItem.Text")
        '
        'TabVenditeMenuItem
        '
        Me.TabVenditeMenuItem.Name = "TabVenditeMenuItem"
        Me.TabVenditeMenuItem.Text = resources.GetString("TabVenditeMenuItem.Text")
        '
        'ImpostazioniMenuItem
        '
        Me.ImpostazioniMenuItem.Name = "ImpostazioniMenuItem"
        Me.ImpostazioniMenuItem.Text = resources.GetString("ImpostazioniMenuItem.Text")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButSalva, Me.ToolStripButEdita, Me.ToolStripButCancella, Me.ToolStripButUndo, Me.ToolStripButEndEdit, Me.ToolStripSeparator1, Me.ToolStripButCopia, Me.ToolStripButIncolla, Me.ToolStripButImporta, Me.ToolStripButSpostaSu, Me.ToolStripButSpostaGiu})
        '
        'ToolStripButSalva
        '
        Me.ToolStripButSalva.Name = "ToolStripButSalva"
        Me.ToolStripButSalva.Text = resources.GetString("ToolStripButSalva.Text")
        Me.ToolStripButSalva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButSalva.ToolTipText = resources.GetString("ToolStripButSalva.ToolTipText")
        '
        'ToolStripButEdita
        '
        Me.ToolStripButEdita.Name = "ToolStripButEdita"
        Me.ToolStripButEdita.Text = resources.GetString("ToolStripButEdita.Text")
        Me.ToolStripButEdita.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButEdita.ToolTipText = resources.GetString("ToolStripButEdita.ToolTipText")
        '
        'ToolStripButCancella
        '
        Me.ToolStripButCancella.Name = "ToolStripButCancella"
        Me.ToolStripButCancella.Text = resources.GetString("ToolStripButCancella.Text")
        Me.ToolStripButCancella.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButCancella.ToolTipText = resources.GetString("ToolStripButCancella.ToolTipText")
        '
        'ToolStripButUndo
        '
        Me.ToolStripButUndo.Name = "ToolStripButUndo"
        Me.ToolStripButUndo.Text = resources.GetString("ToolStripButUndo.Text")
        Me.ToolStripButUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButUndo.ToolTipText = resources.GetString("ToolStripButUndo.ToolTipText")
        '
        'ToolStripButEndEdit
        '
        Me.ToolStripButEndEdit.Name = "ToolStripButEndEdit"
        Me.ToolStripButEndEdit.Text = resources.GetString("ToolStripButEndEdit.Text")
        Me.ToolStripButEndEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButEndEdit.ToolTipText = resources.GetString("ToolStripButEndEdit.ToolTipText")
        '
        'ToolStripButCopia
        '
        Me.ToolStripButCopia.Name = "ToolStripButCopia"
        Me.ToolStripButCopia.Text = resources.GetString("ToolStripButCopia.Text")
        Me.ToolStripButCopia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButCopia.ToolTipText = resources.GetString("ToolStripButCopia.ToolTipText")
        '
        'ToolStripButIncolla
        '
        Me.ToolStripButIncolla.Name = "ToolStripButIncolla"
        Me.ToolStripButIncolla.Text = resources.GetString("ToolStripButIncolla.Text")
        Me.ToolStripButIncolla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButIncolla.ToolTipText = resources.GetString("ToolStripButIncolla.ToolTipText")
        '
        'ToolStripButImporta
        '
        Me.ToolStripButImporta.Name = "ToolStripButImporta"
        Me.ToolStripButImporta.Text = resources.GetString("ToolStripButImporta.Text")
        Me.ToolStripButImporta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButImporta.ToolTipText = resources.GetString("ToolStripButImporta.ToolTipText")
        '
        'ToolStripButSpostaSu
        '
        Me.ToolStripButSpostaSu.Name = "ToolStripButSpostaSu"
        Me.ToolStripButSpostaSu.Text = resources.GetString("ToolStripButSpostaSu.Text")
        Me.ToolStripButSpostaSu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButSpostaSu.ToolTipText = resources.GetString("ToolStripButSpostaSu.ToolTipText")
        '
        'ToolStripButSpostaGiu
        '
        Me.ToolStripButSpostaGiu.Name = "ToolStripButSpostaGiu"
        Me.ToolStripButSpostaGiu.Text = resources.GetString("ToolStripButSpostaGiu.Text")
        Me.ToolStripButSpostaGiu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButSpostaGiu.ToolTipText = resources.GetString("ToolStripButSpostaGiu.ToolTipText")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'LinkLabCliente
        '
        Me.LinkLabCliente.Location = New System.Drawing.Point(8, 52)
        Me.LinkLabCliente.Size = New System.Drawing.Size(392, 20)
        Me.LinkLabCliente.Name = "LinkLabCliente"
        Me.LinkLabCliente.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'GroupInsegna
        '
        Me.GroupInsegna.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboInsegnaLayout, Me.pibLogoInsegna})
        Me.GroupInsegna.Location = New System.Drawing.Point(8, 74)
        Me.GroupInsegna.Size = New System.Drawing.Size(392, 56)
        Me.GroupInsegna.Name = "GroupInsegna"
        Me.GroupInsegna.Text = resources.GetString("GroupInsegna.Text")
        '
        'ComboInsegnaLayout
        '
        Me.ComboInsegnaLayout.Location = New System.Drawing.Point(8, 22)
        Me.ComboInsegnaLayout.Size = New System.Drawing.Size(150, 21)
        Me.ComboInsegnaLayout.Name = "ComboInsegnaLayout"
        Me.ComboInsegnaLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'pibLogoInsegna
        '
        Me.pibLogoInsegna.Location = New System.Drawing.Point(166, 10)
        Me.pibLogoInsegna.Size = New System.Drawing.Size(218, 40)
        Me.pibLogoInsegna.Name = "pibLogoInsegna"
        Me.pibLogoInsegna.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'GroupOfferta
        '
        Me.GroupOfferta.Controls.AddRange(New System.Windows.Forms.Control() {Me.labDocTipo, Me.CheckPrezziA1, Me.labDocID, Me.txbDocID, Me.labDocNum, Me.txbDocNum, Me.labDocData, Me.txbDocData, Me.labClienteID, Me.txbClienteID, Me.labConsData, Me.txbConsData, Me.labConsNote, Me.txbConsNote, Me.labPagamID, Me.ComboPagamID, Me.labAgente, Me.ComboAgente, Me.labOpeartore, Me.ComboOperatore})
        Me.GroupOfferta.Location = New System.Drawing.Point(8, 132)
        Me.GroupOfferta.Size = New System.Drawing.Size(392, 168)
        Me.GroupOfferta.Name = "GroupOfferta"
        Me.GroupOfferta.Text = resources.GetString("GroupOfferta.Text")
        '
        'labDocTipo
        '
        Me.labDocTipo.Location = New System.Drawing.Point(8, 16)
        Me.labDocTipo.Size = New System.Drawing.Size(230, 20)
        Me.labDocTipo.Name = "labDocTipo"
        Me.labDocTipo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.labDocTipo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckPrezziA1
        '
        Me.CheckPrezziA1.Location = New System.Drawing.Point(290, 16)
        Me.CheckPrezziA1.Size = New System.Drawing.Size(96, 20)
        Me.CheckPrezziA1.Name = "CheckPrezziA1"
        Me.CheckPrezziA1.Text = resources.GetString("CheckPrezziA1.Text")
        '
        'labDocID
        '
        Me.labDocID.Location = New System.Drawing.Point(8, 42)
        Me.labDocID.Size = New System.Drawing.Size(70, 18)
        Me.labDocID.Name = "labDocID"
        Me.labDocID.Text = resources.GetString("labDocID.Text")
        Me.labDocID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDocID
        '
        Me.txbDocID.Location = New System.Drawing.Point(78, 40)
        Me.txbDocID.Size = New System.Drawing.Size(110, 21)
        Me.txbDocID.Name = "txbDocID"
        Me.txbDocID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "ID", True))
        Me.txbDocID.ReadOnly = True
        '
        'labDocNum
        '
        Me.labDocNum.Location = New System.Drawing.Point(196, 42)
        Me.labDocNum.Size = New System.Drawing.Size(70, 18)
        Me.labDocNum.Name = "labDocNum"
        Me.labDocNum.Text = resources.GetString("labDocNum.Text")
        Me.labDocNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDocNum
        '
        Me.txbDocNum.Location = New System.Drawing.Point(266, 40)
        Me.txbDocNum.Size = New System.Drawing.Size(118, 21)
        Me.txbDocNum.Name = "txbDocNum"
        Me.txbDocNum.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "Numero", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labDocData
        '
        Me.labDocData.Location = New System.Drawing.Point(8, 66)
        Me.labDocData.Size = New System.Drawing.Size(70, 18)
        Me.labDocData.Name = "labDocData"
        Me.labDocData.Text = resources.GetString("labDocData.Text")
        Me.labDocData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDocData
        '
        Me.txbDocData.Location = New System.Drawing.Point(78, 64)
        Me.txbDocData.Size = New System.Drawing.Size(110, 21)
        Me.txbDocData.Name = "txbDocData"
        Me.txbDocData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "Data", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "d"))
        Me.txbDocData.ReadOnly = True
        '
        'labClienteID
        '
        Me.labClienteID.Location = New System.Drawing.Point(196, 66)
        Me.labClienteID.Size = New System.Drawing.Size(70, 18)
        Me.labClienteID.Name = "labClienteID"
        Me.labClienteID.Text = resources.GetString("labClienteID.Text")
        Me.labClienteID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbClienteID
        '
        Me.txbClienteID.Location = New System.Drawing.Point(266, 64)
        Me.txbClienteID.Size = New System.Drawing.Size(118, 21)
        Me.txbClienteID.Name = "txbClienteID"
        Me.txbClienteID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "CliID", True))
        Me.txbClienteID.ReadOnly = True
        '
        'labConsData
        '
        Me.labConsData.Location = New System.Drawing.Point(8, 90)
        Me.labConsData.Size = New System.Drawing.Size(70, 18)
        Me.labConsData.Name = "labConsData"
        Me.labConsData.Text = resources.GetString("labConsData.Text")
        Me.labConsData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbConsData
        '
        Me.txbConsData.Location = New System.Drawing.Point(78, 88)
        Me.txbConsData.Size = New System.Drawing.Size(110, 21)
        Me.txbConsData.Name = "txbConsData"
        Me.txbConsData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "ConsegnaData", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "d"))
        '
        'labConsNote
        '
        Me.labConsNote.Location = New System.Drawing.Point(8, 114)
        Me.labConsNote.Size = New System.Drawing.Size(86, 18)
        Me.labConsNote.Name = "labConsNote"
        Me.labConsNote.Text = resources.GetString("labConsNote.Text")
        Me.labConsNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbConsNote
        '
        Me.txbConsNote.Location = New System.Drawing.Point(94, 112)
        Me.txbConsNote.Size = New System.Drawing.Size(290, 21)
        Me.txbConsNote.Name = "txbConsNote"
        Me.txbConsNote.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "ConsegnaNote", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labPagamID
        '
        Me.labPagamID.Location = New System.Drawing.Point(196, 90)
        Me.labPagamID.Size = New System.Drawing.Size(70, 18)
        Me.labPagamID.Name = "labPagamID"
        Me.labPagamID.Text = resources.GetString("labPagamID.Text")
        Me.labPagamID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPagamID
        '
        Me.ComboPagamID.Location = New System.Drawing.Point(266, 88)
        Me.ComboPagamID.Size = New System.Drawing.Size(118, 21)
        Me.ComboPagamID.Name = "ComboPagamID"
        Me.ComboPagamID.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.OfferteBindingSource, "PagamentoID", True))
        Me.ComboPagamID.DataSource = Me.TabPagamentiBindingSource
        Me.ComboPagamID.DisplayMember = "ID"
        Me.ComboPagamID.ValueMember = "ID"
        Me.ComboPagamID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPagamID.DropDownWidth = 240
        '
        'labAgente
        '
        Me.labAgente.Location = New System.Drawing.Point(8, 138)
        Me.labAgente.Size = New System.Drawing.Size(70, 18)
        Me.labAgente.Name = "labAgente"
        Me.labAgente.Text = resources.GetString("labAgente.Text")
        Me.labAgente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboAgente
        '
        Me.ComboAgente.Location = New System.Drawing.Point(78, 136)
        Me.ComboAgente.Size = New System.Drawing.Size(110, 21)
        Me.ComboAgente.Name = "ComboAgente"
        Me.ComboAgente.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "AgenteID", True))
        '
        'labOpeartore
        '
        Me.labOpeartore.Location = New System.Drawing.Point(196, 138)
        Me.labOpeartore.Size = New System.Drawing.Size(70, 18)
        Me.labOpeartore.Name = "labOpeartore"
        Me.labOpeartore.Text = resources.GetString("labOpeartore.Text")
        Me.labOpeartore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboOperatore
        '
        Me.ComboOperatore.Location = New System.Drawing.Point(266, 136)
        Me.ComboOperatore.Size = New System.Drawing.Size(118, 21)
        Me.ComboOperatore.Name = "ComboOperatore"
        Me.ComboOperatore.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "OperatoreID", True))
        '
        'GroupOptions
        '
        Me.GroupOptions.Controls.AddRange(New System.Windows.Forms.Control() {Me.labDataDa, Me.DateTimeDa, Me.labData, Me.DateTimeA, Me.CheckCliente, Me.RadioAll, Me.RadioDaEvadere, Me.RadioEvaso})
        Me.GroupOptions.Location = New System.Drawing.Point(408, 52)
        Me.GroupOptions.Size = New System.Drawing.Size(600, 48)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Text = resources.GetString("GroupOptions.Text")
        Me.GroupOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(6, 20)
        Me.labDataDa.Size = New System.Drawing.Size(30, 20)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Text = resources.GetString("labDataDa.Text")
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Location = New System.Drawing.Point(36, 18)
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        '
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(136, 20)
        Me.labData.Size = New System.Drawing.Size(26, 20)
        Me.labData.Name = "labData"
        Me.labData.Text = resources.GetString("labData.Text")
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimeA
        '
        Me.DateTimeA.Location = New System.Drawing.Point(162, 18)
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        '
        'CheckCliente
        '
        Me.CheckCliente.Location = New System.Drawing.Point(266, 18)
        Me.CheckCliente.Size = New System.Drawing.Size(120, 20)
        Me.CheckCliente.Name = "CheckCliente"
        Me.CheckCliente.Text = resources.GetString("CheckCliente.Text")
        '
        'RadioAll
        '
        Me.RadioAll.Location = New System.Drawing.Point(392, 18)
        Me.RadioAll.Size = New System.Drawing.Size(60, 20)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Text = resources.GetString("RadioAll.Text")
        Me.RadioAll.Checked = True
        '
        'RadioDaEvadere
        '
        Me.RadioDaEvadere.Location = New System.Drawing.Point(454, 18)
        Me.RadioDaEvadere.Size = New System.Drawing.Size(70, 20)
        Me.RadioDaEvadere.Name = "RadioDaEvadere"
        Me.RadioDaEvadere.Text = resources.GetString("RadioDaEvadere.Text")
        '
        'RadioEvaso
        '
        Me.RadioEvaso.Location = New System.Drawing.Point(526, 18)
        Me.RadioEvaso.Size = New System.Drawing.Size(70, 20)
        Me.RadioEvaso.Name = "RadioEvaso"
        Me.RadioEvaso.Text = resources.GetString("RadioEvaso.Text")
        '
        'DataGridOfferte
        '
        Me.DataGridOfferte.Location = New System.Drawing.Point(408, 100)
        Me.DataGridOfferte.Size = New System.Drawing.Size(600, 200)
        Me.DataGridOfferte.Name = "DataGridOfferte"
        Me.DataGridOfferte.CaptionVisible = False
        Me.DataGridOfferte.ReadOnly = True
        Me.DataGridOfferte.AllowNavigation = False
        Me.DataGridOfferte.DataMember = ""
        Me.DataGridOfferte.DataSource = Me.OfferteBindingSource
        Me.DataGridOfferte.ContextMenuStrip = Me.ContextOfferte
        Me.DataGridOfferte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'GroupSpedizione
        '
        Me.GroupSpedizione.Controls.AddRange(New System.Windows.Forms.Control() {Me.labSpedCli, Me.ComboPoolCli, Me.GroupDestinazione, Me.labVettore, Me.ComboVettore, Me.labPorto, Me.ComboPorto, Me.labColli, Me.txbColli, Me.labPeso, Me.txbPeso})
        Me.GroupSpedizione.Location = New System.Drawing.Point(408, 52)
        Me.GroupSpedizione.Size = New System.Drawing.Size(600, 248)
        Me.GroupSpedizione.Name = "GroupSpedizione"
        Me.GroupSpedizione.Text = resources.GetString("GroupSpedizione.Text")
        '
        'labSpedCli
        '
        Me.labSpedCli.Location = New System.Drawing.Point(8, 20)
        Me.labSpedCli.Size = New System.Drawing.Size(70, 18)
        Me.labSpedCli.Name = "labSpedCli"
        Me.labSpedCli.Text = resources.GetString("labSpedCli.Text")
        Me.labSpedCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPoolCli
        '
        Me.ComboPoolCli.Location = New System.Drawing.Point(80, 18)
        Me.ComboPoolCli.Size = New System.Drawing.Size(300, 21)
        Me.ComboPoolCli.Name = "ComboPoolCli"
        Me.ComboPoolCli.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.OfferteBindingSource, "PoolCliID", True))
        Me.ComboPoolCli.DataSource = Me.DataViewCliPool
        Me.ComboPoolCli.DisplayMember = "RagioneSoc"
        Me.ComboPoolCli.ValueMember = "ID"
        Me.ComboPoolCli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPoolCli.Enabled = False
        '
        'GroupDestinazione
        '
        Me.GroupDestinazione.Controls.AddRange(New System.Windows.Forms.Control() {Me.butAnaSpedizione, Me.labSpedNome, Me.txbSpedNome, Me.labSpedInd, Me.txbSpedInd, Me.labSpedCap, Me.txbSpedCap, Me.labSpedLoc, Me.txbSpedLoc, Me.labSpedProv, Me.txbSpedProv, Me.labSpedTel, Me.txbSpedTel, Me.labSpedEmail, Me.txbSpedEmail, Me.labSpedNaz, Me.ComboSpedNaz})
        Me.GroupDestinazione.Location = New System.Drawing.Point(8, 44)
        Me.GroupDestinazione.Size = New System.Drawing.Size(584, 120)
        Me.GroupDestinazione.Name = "GroupDestinazione"
        Me.GroupDestinazione.Text = resources.GetString("GroupDestinazione.Text")
        '
        'butAnaSpedizione
        '
        Me.butAnaSpedizione.Location = New System.Drawing.Point(500, 14)
        Me.butAnaSpedizione.Size = New System.Drawing.Size(76, 22)
        Me.butAnaSpedizione.Name = "butAnaSpedizione"
        Me.butAnaSpedizione.Text = resources.GetString("butAnaSpedizione.Text")
        Me.butAnaSpedizione.Enabled = False
        '
        'labSpedNome
        '
        Me.labSpedNome.Location = New System.Drawing.Point(6, 18)
        Me.labSpedNome.Size = New System.Drawing.Size(72, 18)
        Me.labSpedNome.Name = "labSpedNome"
        Me.labSpedNome.Text = resources.GetString("labSpedNome.Text")
        Me.labSpedNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedNome
        '
        Me.txbSpedNome.Location = New System.Drawing.Point(78, 16)
        Me.txbSpedNome.Size = New System.Drawing.Size(300, 21)
        Me.txbSpedNome.Name = "txbSpedNome"
        Me.txbSpedNome.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedNome", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedInd
        '
        Me.labSpedInd.Location = New System.Drawing.Point(6, 42)
        Me.labSpedInd.Size = New System.Drawing.Size(72, 18)
        Me.labSpedInd.Name = "labSpedInd"
        Me.labSpedInd.Text = resources.GetString("labSpedInd.Text")
        Me.labSpedInd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedInd
        '
        Me.txbSpedInd.Location = New System.Drawing.Point(78, 40)
        Me.txbSpedInd.Size = New System.Drawing.Size(300, 21)
        Me.txbSpedInd.Name = "txbSpedInd"
        Me.txbSpedInd.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedInd", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedCap
        '
        Me.labSpedCap.Location = New System.Drawing.Point(6, 66)
        Me.labSpedCap.Size = New System.Drawing.Size(72, 18)
        Me.labSpedCap.Name = "labSpedCap"
        Me.labSpedCap.Text = resources.GetString("labSpedCap.Text")
        Me.labSpedCap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedCap
        '
        Me.txbSpedCap.Location = New System.Drawing.Point(78, 64)
        Me.txbSpedCap.Size = New System.Drawing.Size(60, 21)
        Me.txbSpedCap.Name = "txbSpedCap"
        Me.txbSpedCap.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedCap", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedLoc
        '
        Me.labSpedLoc.Location = New System.Drawing.Point(150, 66)
        Me.labSpedLoc.Size = New System.Drawing.Size(40, 18)
        Me.labSpedLoc.Name = "labSpedLoc"
        Me.labSpedLoc.Text = resources.GetString("labSpedLoc.Text")
        Me.labSpedLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedLoc
        '
        Me.txbSpedLoc.Location = New System.Drawing.Point(190, 64)
        Me.txbSpedLoc.Size = New System.Drawing.Size(190, 21)
        Me.txbSpedLoc.Name = "txbSpedLoc"
        Me.txbSpedLoc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedLoc", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedProv
        '
        Me.labSpedProv.Location = New System.Drawing.Point(388, 66)
        Me.labSpedProv.Size = New System.Drawing.Size(40, 18)
        Me.labSpedProv.Name = "labSpedProv"
        Me.labSpedProv.Text = resources.GetString("labSpedProv.Text")
        Me.labSpedProv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedProv
        '
        Me.txbSpedProv.Location = New System.Drawing.Point(428, 64)
        Me.txbSpedProv.Size = New System.Drawing.Size(40, 21)
        Me.txbSpedProv.Name = "txbSpedProv"
        Me.txbSpedProv.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedProv", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedTel
        '
        Me.labSpedTel.Location = New System.Drawing.Point(6, 90)
        Me.labSpedTel.Size = New System.Drawing.Size(72, 18)
        Me.labSpedTel.Name = "labSpedTel"
        Me.labSpedTel.Text = resources.GetString("labSpedTel.Text")
        Me.labSpedTel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedTel
        '
        Me.txbSpedTel.Location = New System.Drawing.Point(78, 88)
        Me.txbSpedTel.Size = New System.Drawing.Size(150, 21)
        Me.txbSpedTel.Name = "txbSpedTel"
        Me.txbSpedTel.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedTel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedEmail
        '
        Me.labSpedEmail.Location = New System.Drawing.Point(240, 90)
        Me.labSpedEmail.Size = New System.Drawing.Size(48, 18)
        Me.labSpedEmail.Name = "labSpedEmail"
        Me.labSpedEmail.Text = resources.GetString("labSpedEmail.Text")
        Me.labSpedEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedEmail
        '
        Me.txbSpedEmail.Location = New System.Drawing.Point(288, 88)
        Me.txbSpedEmail.Size = New System.Drawing.Size(288, 21)
        Me.txbSpedEmail.Name = "txbSpedEmail"
        Me.txbSpedEmail.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedEmail", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labSpedNaz
        '
        Me.labSpedNaz.Location = New System.Drawing.Point(388, 42)
        Me.labSpedNaz.Size = New System.Drawing.Size(40, 18)
        Me.labSpedNaz.Name = "labSpedNaz"
        Me.labSpedNaz.Text = resources.GetString("labSpedNaz.Text")
        Me.labSpedNaz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboSpedNaz
        '
        Me.ComboSpedNaz.Location = New System.Drawing.Point(428, 40)
        Me.ComboSpedNaz.Size = New System.Drawing.Size(148, 21)
        Me.ComboSpedNaz.Name = "ComboSpedNaz"
        Me.ComboSpedNaz.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "SpedNaz", True))
        '
        'labVettore
        '
        Me.labVettore.Location = New System.Drawing.Point(8, 174)
        Me.labVettore.Size = New System.Drawing.Size(70, 18)
        Me.labVettore.Name = "labVettore"
        Me.labVettore.Text = resources.GetString("labVettore.Text")
        Me.labVettore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboVettore
        '
        Me.ComboVettore.Location = New System.Drawing.Point(80, 172)
        Me.ComboVettore.Size = New System.Drawing.Size(140, 21)
        Me.ComboVettore.Name = "ComboVettore"
        Me.ComboVettore.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.OfferteBindingSource, "VettoreID", True))
        Me.ComboVettore.DataSource = Me.TabVettoriBindingSource
        Me.ComboVettore.DisplayMember = "ID"
        Me.ComboVettore.ValueMember = "ID"
        Me.ComboVettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'labPorto
        '
        Me.labPorto.Location = New System.Drawing.Point(240, 174)
        Me.labPorto.Size = New System.Drawing.Size(48, 18)
        Me.labPorto.Name = "labPorto"
        Me.labPorto.Text = resources.GetString("labPorto.Text")
        Me.labPorto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPorto
        '
        Me.ComboPorto.Location = New System.Drawing.Point(290, 172)
        Me.ComboPorto.Size = New System.Drawing.Size(180, 21)
        Me.ComboPorto.Name = "ComboPorto"
        Me.ComboPorto.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.OfferteBindingSource, "Porto", True))
        Me.ComboPorto.DataSource = Me.TabPortoBindingSource
        Me.ComboPorto.DisplayMember = "ID"
        Me.ComboPorto.ValueMember = "ID"
        Me.ComboPorto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'labColli
        '
        Me.labColli.Location = New System.Drawing.Point(8, 200)
        Me.labColli.Size = New System.Drawing.Size(70, 18)
        Me.labColli.Name = "labColli"
        Me.labColli.Text = resources.GetString("labColli.Text")
        Me.labColli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbColli
        '
        Me.txbColli.Location = New System.Drawing.Point(80, 198)
        Me.txbColli.Size = New System.Drawing.Size(60, 21)
        Me.txbColli.Name = "txbColli"
        Me.txbColli.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "Colli", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'labPeso
        '
        Me.labPeso.Location = New System.Drawing.Point(240, 200)
        Me.labPeso.Size = New System.Drawing.Size(48, 18)
        Me.labPeso.Name = "labPeso"
        Me.labPeso.Text = resources.GetString("labPeso.Text")
        Me.labPeso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbPeso
        '
        Me.txbPeso.Location = New System.Drawing.Point(290, 198)
        Me.txbPeso.Size = New System.Drawing.Size(80, 21)
        Me.txbPeso.Name = "txbPeso"
        Me.txbPeso.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "Peso", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        '
        'GroupSelArt
        '
        Me.GroupSelArt.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboProdCat, Me.ComboGruppo, Me.ComboMisura, Me.ComboColore, Me.butSelArtOK, Me.butLVDetail, Me.butLVImageLarge, Me.ListViewArt, Me.pibFoto, Me.BelvevikNumPad1})
        Me.GroupSelArt.Location = New System.Drawing.Point(8, 306)
        Me.GroupSelArt.Size = New System.Drawing.Size(300, 356)
        Me.GroupSelArt.Name = "GroupSelArt"
        Me.GroupSelArt.Text = resources.GetString("GroupSelArt.Text")
        Me.GroupSelArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'ComboProdCat
        '
        Me.ComboProdCat.Location = New System.Drawing.Point(8, 18)
        Me.ComboProdCat.Size = New System.Drawing.Size(284, 21)
        Me.ComboProdCat.Name = "ComboProdCat"
        Me.ComboProdCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ComboGruppo
        '
        Me.ComboGruppo.Location = New System.Drawing.Point(8, 42)
        Me.ComboGruppo.Size = New System.Drawing.Size(284, 21)
        Me.ComboGruppo.Name = "ComboGruppo"
        Me.ComboGruppo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ComboMisura
        '
        Me.ComboMisura.Location = New System.Drawing.Point(8, 66)
        Me.ComboMisura.Size = New System.Drawing.Size(120, 21)
        Me.ComboMisura.Name = "ComboMisura"
        Me.ComboMisura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ComboColore
        '
        Me.ComboColore.Location = New System.Drawing.Point(132, 66)
        Me.ComboColore.Size = New System.Drawing.Size(120, 21)
        Me.ComboColore.Name = "ComboColore"
        Me.ComboColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'butSelArtOK
        '
        Me.butSelArtOK.Location = New System.Drawing.Point(256, 65)
        Me.butSelArtOK.Size = New System.Drawing.Size(36, 23)
        Me.butSelArtOK.Name = "butSelArtOK"
        Me.butSelArtOK.Text = resources.GetString("butSelArtOK.Text")
        '
        'butLVDetail
        '
        Me.butLVDetail.Location = New System.Drawing.Point(8, 92)
        Me.butLVDetail.Size = New System.Drawing.Size(60, 22)
        Me.butLVDetail.Name = "butLVDetail"
        Me.butLVDetail.Text = resources.GetString("butLVDetail.Text")
        '
        'butLVImageLarge
        '
        Me.butLVImageLarge.Location = New System.Drawing.Point(72, 92)
        Me.butLVImageLarge.Size = New System.Drawing.Size(60, 22)
        Me.butLVImageLarge.Name = "butLVImageLarge"
        Me.butLVImageLarge.Text = resources.GetString("butLVImageLarge.Text")
        '
        'ListViewArt
        '
        Me.ListViewArt.Location = New System.Drawing.Point(8, 118)
        Me.ListViewArt.Size = New System.Drawing.Size(284, 100)
        Me.ListViewArt.Name = "ListViewArt"
        Me.ListViewArt.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListViewArt.View = System.Windows.Forms.View.Details
        Me.ListViewArt.FullRowSelect = True
        Me.ListViewArt.HideSelection = False
        Me.ListViewArt.MultiSelect = False
        Me.ListViewArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = resources.GetString("ColumnHeader1.Text")
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = resources.GetString("ColumnHeader2.Text")
        Me.ColumnHeader2.Width = 60
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = resources.GetString("ColumnHeader3.Text")
        Me.ColumnHeader3.Width = 40
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = resources.GetString("ColumnHeader4.Text")
        Me.ColumnHeader4.Width = 40
        '
        'pibFoto
        '
        Me.pibFoto.Location = New System.Drawing.Point(8, 222)
        Me.pibFoto.Size = New System.Drawing.Size(140, 128)
        Me.pibFoto.Name = "pibFoto"
        Me.pibFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pibFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BelvevikNumPad1
        '
        Me.BelvevikNumPad1.Location = New System.Drawing.Point(152, 222)
        Me.BelvevikNumPad1.Size = New System.Drawing.Size(140, 128)
        Me.BelvevikNumPad1.Name = "BelvevikNumPad1"
        Me.BelvevikNumPad1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'DataGridOfferteDetail
        '
        Me.DataGridOfferteDetail.Location = New System.Drawing.Point(316, 306)
        Me.DataGridOfferteDetail.Size = New System.Drawing.Size(692, 310)
        Me.DataGridOfferteDetail.Name = "DataGridOfferteDetail"
        Me.DataGridOfferteDetail.DataMember = ""
        Me.DataGridOfferteDetail.DataSource = Me.OfferteDetailBindingSource
        Me.DataGridOfferteDetail.AllowNavigation = False
        Me.DataGridOfferteDetail.CaptionFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.DataGridOfferteDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'PanelTestoDoc
        '
        Me.PanelTestoDoc.Controls.AddRange(New System.Windows.Forms.Control() {Me.txbTestoDoc})
        Me.PanelTestoDoc.Location = New System.Drawing.Point(316, 496)
        Me.PanelTestoDoc.Size = New System.Drawing.Size(692, 120)
        Me.PanelTestoDoc.Name = "PanelTestoDoc"
        Me.PanelTestoDoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTestoDoc.Visible = False
        Me.PanelTestoDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'txbTestoDoc
        '
        Me.txbTestoDoc.Name = "txbTestoDoc"
        Me.txbTestoDoc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.OfferteBindingSource, "TestoDoc", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txbTestoDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbTestoDoc.Multiline = True
        Me.txbTestoDoc.MaxLength = 4000
        Me.txbTestoDoc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbTestoDoc.BackColor = System.Drawing.Color.WhiteSmoke
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.LinkTestoDoc, Me.LinkSemaforoMagaz, Me.labSconto, Me.txbSconto, Me.labTotaleDoc})
        Me.Panel1.Location = New System.Drawing.Point(316, 620)
        Me.Panel1.Size = New System.Drawing.Size(692, 42)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'LinkTestoDoc
        '
        Me.LinkTestoDoc.Location = New System.Drawing.Point(4, 12)
        Me.LinkTestoDoc.Size = New System.Drawing.Size(110, 18)
        Me.LinkTestoDoc.Name = "LinkTestoDoc"
        Me.LinkTestoDoc.Text = resources.GetString("LinkTestoDoc.Text")
        '
        'LinkSemaforoMagaz
        '
        Me.LinkSemaforoMagaz.Location = New System.Drawing.Point(118, 12)
        Me.LinkSemaforoMagaz.Size = New System.Drawing.Size(110, 18)
        Me.LinkSemaforoMagaz.Name = "LinkSemaforoMagaz"
        Me.LinkSemaforoMagaz.Text = resources.GetString("LinkSemaforoMagaz.Text")
        '
        'labSconto
        '
        Me.labSconto.Location = New System.Drawing.Point(240, 12)
        Me.labSconto.Size = New System.Drawing.Size(50, 18)
        Me.labSconto.Name = "labSconto"
        Me.labSconto.Text = resources.GetString("labSconto.Text")
        Me.labSconto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSconto
        '
        Me.txbSconto.Location = New System.Drawing.Point(290, 10)
        Me.txbSconto.Size = New System.Drawing.Size(40, 21)
        Me.txbSconto.Name = "txbSconto"
        Me.txbSconto.Text = "0"
        Me.txbSconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labTotaleDoc
        '
        Me.labTotaleDoc.Location = New System.Drawing.Point(440, 6)
        Me.labTotaleDoc.Size = New System.Drawing.Size(246, 30)
        Me.labTotaleDoc.Name = "labTotaleDoc"
        Me.labTotaleDoc.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.labTotaleDoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labTotaleDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotaleDoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContextOfferte
        '
        Me.ContextOfferte.Name = "ContextOfferte"
        Me.ContextOfferte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuEdita, Me.ToolStripMenuCancella})
        '
        'ToolStripMenuEdita
        '
        Me.ToolStripMenuEdita.Name = "ToolStripMenuEdita"
        Me.ToolStripMenuEdita.Text = resources.GetString("ToolStripMenuEdita.Text")
        '
        'ToolStripMenuCancella
        '
        Me.ToolStripMenuCancella.Name = "ToolStripMenuCancella"
        Me.ToolStripMenuCancella.Text = resources.GetString("ToolStripMenuCancella.Text")
        '
        'OfferteForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1016, 668)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelTestoDoc, Me.LinkLabCliente, Me.GroupInsegna, Me.GroupOfferta, Me.GroupOptions, Me.DataGridOfferte, Me.GroupSpedizione, Me.GroupSelArt, Me.DataGridOfferteDetail, Me.Panel1, Me.ToolStrip1, Me.MenuStrip1})
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "OfferteForm"
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me.LinkSemaforoMagaz, resources.GetString("LinkSemaforoMagaz.ToolTip"))
        CType(Me.DsOfferte1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfferteDetailBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabPagamentiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabPortoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabVettoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewCliPool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOfferte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOfferteDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibLogoInsegna, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibFoto, System.ComponentModel.ISupportInitialize).EndInit()
        ' Each grid shows the list of its binding source through its table style, which is mapped to the
        ' name the grid reads for that list (the table name; the item type name under Mono).
        Me.DataGridTableStyle1.MappingName = CType(Me.OfferteBindingSource, System.ComponentModel.ITypedList).GetListName(Nothing)
        Me.DataGridTableStyle2.MappingName = CType(Me.OfferteDetailBindingSource, System.ComponentModel.ITypedList).GetListName(Nothing)
        Me.DataGridOfferte.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.DataGridOfferteDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupInsegna.ResumeLayout(False)
        Me.GroupInsegna.PerformLayout()
        Me.GroupOfferta.ResumeLayout(False)
        Me.GroupOfferta.PerformLayout()
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        Me.GroupSpedizione.ResumeLayout(False)
        Me.GroupSpedizione.PerformLayout()
        Me.GroupDestinazione.ResumeLayout(False)
        Me.GroupDestinazione.PerformLayout()
        Me.GroupSelArt.ResumeLayout(False)
        Me.GroupSelArt.PerformLayout()
        Me.PanelTestoDoc.ResumeLayout(False)
        Me.PanelTestoDoc.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ContextOfferte.ResumeLayout(False)
        Me.ContextOfferte.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        MonoCompat.DataGridListReset.Attach(Me)
        MonoCompat.DataGridCellMove.Attach(Me)

    End Sub

End Class
