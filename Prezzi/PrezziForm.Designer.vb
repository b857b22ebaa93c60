Partial Class PrezziForm
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrezziForm))
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.ImageLargePrez = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageSmallPrez = New System.Windows.Forms.ImageList(Me.components)
        Me.daListePrezzi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.DsPrezzi1 = New Prezzi.dsPrezzi()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daSelPrezziQuery = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.OpenFileImage = New System.Windows.Forms.OpenFileDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.butPrtPriceList = New System.Windows.Forms.Button()
        Me.ImageBut = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPrezzi = New System.Windows.Forms.TabPage()
        Me.CheckWordTable = New System.Windows.Forms.CheckBox()
        Me.CheckWordMoreOfferte = New System.Windows.Forms.CheckBox()
        Me.butWord = New System.Windows.Forms.Button()
        Me.butPreviewPriceSheet = New System.Windows.Forms.Button()
        Me.butPageSetupPriceSheet = New System.Windows.Forms.Button()
        Me.butPrtPriceSheet = New System.Windows.Forms.Button()
        Me.DataGridViewPrez = New System.Windows.Forms.DataGrid()
        Me.pibFoto = New System.Windows.Forms.PictureBox()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.CheckSheetMisInch = New System.Windows.Forms.CheckBox()
        Me.txbColPrezziWidth = New System.Windows.Forms.TextBox()
        Me.labColPrezziWidth = New System.Windows.Forms.Label()
        Me.txbColMisModWidth = New System.Windows.Forms.TextBox()
        Me.labColMisureWidth = New System.Windows.Forms.Label()
        Me.ComboZoom = New System.Windows.Forms.ComboBox()
        Me.labZoom = New System.Windows.Forms.Label()
        Me.txbFont = New System.Windows.Forms.TextBox()
        Me.labFont = New System.Windows.Forms.Label()
        Me.labResolution = New System.Windows.Forms.Label()
        Me.ComboResolution = New System.Windows.Forms.ComboBox()
        Me.CheckCompoPrezzo0NoMsg = New System.Windows.Forms.CheckBox()
        Me.chkCompoPrezzo0 = New System.Windows.Forms.CheckBox()
        Me.ChkListListePrezzi = New System.Windows.Forms.CheckedListBox()
        Me.ChkListLingua = New System.Windows.Forms.CheckedListBox()
        Me.ChkListAnno = New System.Windows.Forms.CheckedListBox()
        Me.labDefImaColor = New System.Windows.Forms.Label()
        Me.ComboDefImaColor = New System.Windows.Forms.ComboBox()
        Me.ListViewMod = New System.Windows.Forms.ListView()
        Me.GroupPrezzi = New System.Windows.Forms.GroupBox()
        Me.labInfoModID = New System.Windows.Forms.Label()
        Me.lanInfoMisura = New System.Windows.Forms.Label()
        Me.txbModID = New System.Windows.Forms.TextBox()
        Me.labSelGruppo = New System.Windows.Forms.Label()
        Me.labProdCat = New System.Windows.Forms.Label()
        Me.ComboFornitore = New System.Windows.Forms.ComboBox()
        Me.DataViewForPriceSheet = New System.Data.DataView()
        Me.labLief = New System.Windows.Forms.Label()
        Me.butSelGrupOK = New System.Windows.Forms.Button()
        Me.ComboMisura = New System.Windows.Forms.ComboBox()
        Me.ComboGruppo = New System.Windows.Forms.ComboBox()
        Me.DataViewGruppi = New System.Data.DataView()
        Me.ComboProdCat = New System.Windows.Forms.ComboBox()
        Me.butImageLargePrez = New System.Windows.Forms.Button()
        Me.butImageSmallPrez = New System.Windows.Forms.Button()
        Me.TabListini = New System.Windows.Forms.TabPage()
        Me.butPageSetupPriceList = New System.Windows.Forms.Button()
        Me.GroupLayoutOptions = New System.Windows.Forms.GroupBox()
        Me.Check3LangCol = New System.Windows.Forms.CheckBox()
        Me.Check3LangDesc = New System.Windows.Forms.CheckBox()
        Me.CheckMisInch = New System.Windows.Forms.CheckBox()
        Me.CheckNoPageNbr = New System.Windows.Forms.CheckBox()
        Me.butStandardLayoutOptions = New System.Windows.Forms.Button()
        Me.CheckFotoTabOnly = New System.Windows.Forms.CheckBox()
        Me.GroupColori = New System.Windows.Forms.GroupBox()
        Me.txbColorTabPrezziDesc = New System.Windows.Forms.TextBox()
        Me.txbColorGruppiHeader = New System.Windows.Forms.TextBox()
        Me.butStandardColori = New System.Windows.Forms.Button()
        Me.txbColorTabPrezziHeader = New System.Windows.Forms.TextBox()
        Me.CheckBordi = New System.Windows.Forms.CheckBox()
        Me.ComboAnno = New System.Windows.Forms.ComboBox()
        Me.labSelAnno = New System.Windows.Forms.Label()
        Me.butStandardListino = New System.Windows.Forms.Button()
        Me.butListini = New System.Windows.Forms.Button()
        Me.ComboLingua = New System.Windows.Forms.ComboBox()
        Me.labLingua = New System.Windows.Forms.Label()
        Me.ComboListePrezzi = New System.Windows.Forms.ComboBox()
        Me.labListePrezzi = New System.Windows.Forms.Label()
        Me.ComboListino = New System.Windows.Forms.ComboBox()
        Me.labSelListino = New System.Windows.Forms.Label()
        Me.butPreviewPriceList = New System.Windows.Forms.Button()
        Me.butListiniDetail = New System.Windows.Forms.Button()
        Me.DataGridListiniDetail = New System.Windows.Forms.DataGrid()
        Me.DataViewListiniDetail = New System.Data.DataView()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBox1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridComboBox2 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridComboBox3 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridComboBox4 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.TabExport = New System.Windows.Forms.TabPage()
        Me.LinkBelvevikCloud = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridPrezziExport = New System.Windows.Forms.DataGrid()
        Me.DsPExchange1 = New Prezzi.PExchange()
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.labInfo2Export = New System.Windows.Forms.Label()
        Me.GroupSelListino = New System.Windows.Forms.GroupBox()
        Me.butOpenImportData = New System.Windows.Forms.Button()
        Me.labExpAnno = New System.Windows.Forms.Label()
        Me.labCliente = New System.Windows.Forms.Label()
        Me.ComboExpCliente = New System.Windows.Forms.ComboBox()
        Me.ClientiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ComboExpListePrezzi = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboExpLingua = New System.Windows.Forms.ComboBox()
        Me.labLinguaExcel = New System.Windows.Forms.Label()
        Me.ComboExpAnno = New System.Windows.Forms.ComboBox()
        Me.labInfo1Export = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labTotRigheEffettive = New System.Windows.Forms.Label()
        Me.labTotRighe = New System.Windows.Forms.Label()
        Me.butStandardExportOptions = New System.Windows.Forms.Button()
        Me.CheckCompoPrezzo0NoMsgExp = New System.Windows.Forms.CheckBox()
        Me.DataGridExport = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn()
        Me.GroupExportGo = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.butExportCloud = New System.Windows.Forms.Button()
        Me.butExportPath = New System.Windows.Forms.Button()
        Me.labExportPath = New System.Windows.Forms.Label()
        Me.txbExportPath = New System.Windows.Forms.TextBox()
        Me.butShowImportData = New System.Windows.Forms.Button()
        Me.NumericSplitExport = New System.Windows.Forms.NumericUpDown()
        Me.labPrezziSplitConut = New System.Windows.Forms.Label()
        Me.butExport = New System.Windows.Forms.Button()
        Me.labForSigla = New System.Windows.Forms.Label()
        Me.ComboForSigla = New System.Windows.Forms.ComboBox()
        Me.GroupTipoOutput = New System.Windows.Forms.GroupBox()
        Me.RadioFormatJpg = New System.Windows.Forms.RadioButton()
        Me.GroupExcelOptions = New System.Windows.Forms.GroupBox()
        Me.Radio1SheetXGruppo = New System.Windows.Forms.RadioButton()
        Me.Radio1SheetOnly = New System.Windows.Forms.RadioButton()
        Me.RadioFormatExcel = New System.Windows.Forms.RadioButton()
        Me.GroupSelImmagini = New System.Windows.Forms.GroupBox()
        Me.CheckExpModInfoDeu = New System.Windows.Forms.CheckBox()
        Me.CheckExpNoProprieta = New System.Windows.Forms.CheckBox()
        Me.RadioNoPictures = New System.Windows.Forms.RadioButton()
        Me.RadioPictureXml = New System.Windows.Forms.RadioButton()
        Me.RadioFormatXml = New System.Windows.Forms.RadioButton()
        Me.GroupSelPrezzi = New System.Windows.Forms.GroupBox()
        Me.ComboExpVisibilita = New System.Windows.Forms.ComboBox()
        Me.RadioSelVisibilita = New System.Windows.Forms.RadioButton()
        Me.ComboExpFornitore = New System.Windows.Forms.ComboBox()
        Me.labFornitoreExport = New System.Windows.Forms.Label()
        Me.RadioSelFornitore = New System.Windows.Forms.RadioButton()
        Me.RadioSelListino = New System.Windows.Forms.RadioButton()
        Me.ComboExpListino = New System.Windows.Forms.ComboBox()
        Me.labListinoExport = New System.Windows.Forms.Label()
        Me.ProgressBarExport = New System.Windows.Forms.ProgressBar()
        Me.DataViewImportaData = New System.Data.DataView()
        Me.daArtDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daFornitori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.daColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.daSelArt = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daListini = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daListiniDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.daMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuListePrezzi = New System.Windows.Forms.MenuItem()
        Me.MenuListini = New System.Windows.Forms.MenuItem()
        Me.MenuListiniDetail = New System.Windows.Forms.MenuItem()
        Me.MenuPrezziElab = New System.Windows.Forms.MenuItem()
        Me.MenuStampaListini = New System.Windows.Forms.MenuItem()
        Me.MenuImpostazioni = New System.Windows.Forms.MenuItem()
        Me.daImportData = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.daImportImage = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.daSelImportData = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SqlSelectCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPrezzi.SuspendLayout()
        CType(Me.DataGridViewPrez, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupOptions.SuspendLayout()
        Me.GroupPrezzi.SuspendLayout()
        CType(Me.DataViewForPriceSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabListini.SuspendLayout()
        Me.GroupLayoutOptions.SuspendLayout()
        Me.GroupColori.SuspendLayout()
        CType(Me.DataGridListiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewListiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabExport.SuspendLayout()
        CType(Me.DataGridPrezziExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPExchange1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSelListino.SuspendLayout()
        CType(Me.ClientiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupExportGo.SuspendLayout()
        CType(Me.NumericSplitExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupTipoOutput.SuspendLayout()
        Me.GroupExcelOptions.SuspendLayout()
        Me.GroupSelImmagini.SuspendLayout()
        Me.GroupSelPrezzi.SuspendLayout()
        CType(Me.DataViewImportaData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'ImageLargePrez
        '
        Me.ImageLargePrez.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageLargePrez.ImageSize = New System.Drawing.Size(120, 120)
        Me.ImageLargePrez.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageSmallPrez
        '
        Me.ImageSmallPrez.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageSmallPrez.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageSmallPrez.TransparentColor = System.Drawing.Color.Transparent
        '
        'daListePrezzi
        '
        Me.daListePrezzi.SelectCommand = Me.SqlSelectCommand1
        Me.daListePrezzi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabListePrezzi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Maggiorazione", "Maggiorazione"), New System.Data.Common.DataColumnMapping("MaggSuLista", "MaggSuLista"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("Cambio", "Cambio"), New System.Data.Common.DataColumnMapping("Decimali", "Decimali"), New System.Data.Common.DataColumnMapping("Arrotond1", "Arrotond1"), New System.Data.Common.DataColumnMapping("ImportoRif", "ImportoRif"), New System.Data.Common.DataColumnMapping("Arrotond2", "Arrotond2"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID"), New System.Data.Common.DataColumnMapping("IsPrezziIvati", "IsPrezziIvati"), New System.Data.Common.DataColumnMapping("RealeCalcolo", "RealeCalcolo"), New System.Data.Common.DataColumnMapping("ParamCalc", "ParamCalc")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT ID, Maggiorazione, MaggSuLista, Valuta, Cambio, Decimali, Arrotond1, Impo" & _
            "rtoRif, Arrotond2, IxsatraID, IsPrezziIvati, RealeCalcolo, ParamCalc FROM TabList" & _
            "ePrezzi"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        '
        'DsPrezzi1
        '
        Me.DsPrezzi1.DataSetName = "dsPrezzi"
        Me.DsPrezzi1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPrezzi1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand2
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("VisInternet", "VisInternet"), New System.Data.Common.DataColumnMapping("VisListini", "VisListini")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT     ID, GrupIta, GrupEng, GrupEsp, GrupFra, ProdDeu, ProdIta, ProdEng, ProdE" & _
            "sp, ProdFra, GrupDeu, VisInternet, VisListini" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabArtG" & _
            "ruppi"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'daSelPrezziQuery
        '
        Me.daSelPrezziQuery.SelectCommand = Me.SqlSelectCommand3
        Me.daSelPrezziQuery.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelPrezziQuery", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("PrezzoA1", "PrezzoA1"), New System.Data.Common.DataColumnMapping("PrezzoA2", "PrezzoA2"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid"), New System.Data.Common.DataColumnMapping("FotoHig", "FotoHig"), New System.Data.Common.DataColumnMapping("PrezzoBack", "PrezzoBack"), New System.Data.Common.DataColumnMapping("PrezzoElab", "PrezzoElab")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        Me.SqlSelectCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 10, "TabID")})
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'butPrtPriceList
        '
        Me.butPrtPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPrtPriceList.BackColor = System.Drawing.Color.Silver
        Me.butPrtPriceList.BackgroundImage = CType(resources.GetObject("butPrtPriceList.BackgroundImage"), System.Drawing.Image)
        Me.butPrtPriceList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPrtPriceList.Location = New System.Drawing.Point(248, 616)
        Me.butPrtPriceList.Name = "butPrtPriceList"
        Me.butPrtPriceList.Size = New System.Drawing.Size(32, 32)
        Me.butPrtPriceList.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.butPrtPriceList, "Preilsite drucken")
        Me.butPrtPriceList.UseVisualStyleBackColor = True
        '
        'ImageBut
        '
        Me.ImageBut.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageBut.ImageSize = New System.Drawing.Size(23, 23)
        Me.ImageBut.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPrezzi)
        Me.TabControl1.Controls.Add(Me.TabListini)
        Me.TabControl1.Controls.Add(Me.TabExport)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1000, 678)
        Me.TabControl1.TabIndex = 0
        '
        'TabPrezzi
        '
        Me.TabPrezzi.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TabPrezzi.Controls.Add(Me.CheckWordTable)
        Me.TabPrezzi.Controls.Add(Me.CheckWordMoreOfferte)
        Me.TabPrezzi.Controls.Add(Me.butWord)
        Me.TabPrezzi.Controls.Add(Me.butPreviewPriceSheet)
        Me.TabPrezzi.Controls.Add(Me.butPageSetupPriceSheet)
        Me.TabPrezzi.Controls.Add(Me.butPrtPriceSheet)
        Me.TabPrezzi.Controls.Add(Me.DataGridViewPrez)
        Me.TabPrezzi.Controls.Add(Me.pibFoto)
        Me.TabPrezzi.Controls.Add(Me.GroupOptions)
        Me.TabPrezzi.Controls.Add(Me.ListViewMod)
        Me.TabPrezzi.Controls.Add(Me.GroupPrezzi)
        Me.TabPrezzi.Controls.Add(Me.butImageLargePrez)
        Me.TabPrezzi.Controls.Add(Me.butImageSmallPrez)
        Me.TabPrezzi.Location = New System.Drawing.Point(4, 22)
        Me.TabPrezzi.Name = "TabPrezzi"
        Me.TabPrezzi.Size = New System.Drawing.Size(992, 652)
        Me.TabPrezzi.TabIndex = 0
        Me.TabPrezzi.Text = "Angebote"
        '
        'CheckWordTable
        '
        Me.CheckWordTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckWordTable.AutoSize = True
        Me.CheckWordTable.Location = New System.Drawing.Point(523, 610)
        Me.CheckWordTable.Name = "CheckWordTable"
        Me.CheckWordTable.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckWordTable.Size = New System.Drawing.Size(238, 17)
        Me.CheckWordTable.TabIndex = 50
        Me.CheckWordTable.Text = "Preise in einer Wordtabelle ausgeben"
        Me.CheckWordTable.UseVisualStyleBackColor = True
        '
        'CheckWordMoreOfferte
        '
        Me.CheckWordMoreOfferte.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckWordMoreOfferte.AutoSize = True
        Me.CheckWordMoreOfferte.Location = New System.Drawing.Point(433, 629)
        Me.CheckWordMoreOfferte.Name = "CheckWordMoreOfferte"
        Me.CheckWordMoreOfferte.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckWordMoreOfferte.Size = New System.Drawing.Size(328, 17)
        Me.CheckWordMoreOfferte.TabIndex = 49
        Me.CheckWordMoreOfferte.Text = "mehrere Artikel im selben Worddokument ausgeben "
        Me.CheckWordMoreOfferte.UseVisualStyleBackColor = True
        '
        'butWord
        '
        Me.butWord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butWord.BackgroundImage = CType(resources.GetObject("butWord.BackgroundImage"), System.Drawing.Image)
        Me.butWord.Location = New System.Drawing.Point(767, 614)
        Me.butWord.Name = "butWord"
        Me.butWord.Size = New System.Drawing.Size(32, 32)
        Me.butWord.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.butWord, "Ausgabe in Word")
        '
        'butPreviewPriceSheet
        '
        Me.butPreviewPriceSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreviewPriceSheet.BackColor = System.Drawing.Color.Silver
        Me.butPreviewPriceSheet.BackgroundImage = CType(resources.GetObject("butPreviewPriceSheet.BackgroundImage"), System.Drawing.Image)
        Me.butPreviewPriceSheet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPreviewPriceSheet.Location = New System.Drawing.Point(920, 614)
        Me.butPreviewPriceSheet.Name = "butPreviewPriceSheet"
        Me.butPreviewPriceSheet.Size = New System.Drawing.Size(32, 32)
        Me.butPreviewPriceSheet.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.butPreviewPriceSheet, "Preisblatt Vorschau")
        Me.butPreviewPriceSheet.UseVisualStyleBackColor = True
        '
        'butPageSetupPriceSheet
        '
        Me.butPageSetupPriceSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPageSetupPriceSheet.BackColor = System.Drawing.Color.Silver
        Me.butPageSetupPriceSheet.Location = New System.Drawing.Point(805, 614)
        Me.butPageSetupPriceSheet.Name = "butPageSetupPriceSheet"
        Me.butPageSetupPriceSheet.Size = New System.Drawing.Size(109, 32)
        Me.butPageSetupPriceSheet.TabIndex = 10
        Me.butPageSetupPriceSheet.Text = "Seite einrichten"
        Me.butPageSetupPriceSheet.UseVisualStyleBackColor = True
        '
        'butPrtPriceSheet
        '
        Me.butPrtPriceSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPrtPriceSheet.BackColor = System.Drawing.Color.Silver
        Me.butPrtPriceSheet.BackgroundImage = CType(resources.GetObject("butPrtPriceSheet.BackgroundImage"), System.Drawing.Image)
        Me.butPrtPriceSheet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPrtPriceSheet.Location = New System.Drawing.Point(952, 614)
        Me.butPrtPriceSheet.Name = "butPrtPriceSheet"
        Me.butPrtPriceSheet.Size = New System.Drawing.Size(32, 32)
        Me.butPrtPriceSheet.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.butPrtPriceSheet, "Preislblatt drucken")
        Me.butPrtPriceSheet.UseVisualStyleBackColor = True
        '
        'DataGridViewPrez
        '
        Me.DataGridViewPrez.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewPrez.DataMember = ""
        Me.DataGridViewPrez.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridViewPrez.Location = New System.Drawing.Point(344, 304)
        Me.DataGridViewPrez.Name = "DataGridViewPrez"
        Me.DataGridViewPrez.ReadOnly = True
        Me.DataGridViewPrez.RowHeadersVisible = False
        Me.DataGridViewPrez.Size = New System.Drawing.Size(640, 300)
        Me.DataGridViewPrez.TabIndex = 8
        '
        'pibFoto
        '
        Me.pibFoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibFoto.Location = New System.Drawing.Point(8, 312)
        Me.pibFoto.Name = "pibFoto"
        Me.pibFoto.Size = New System.Drawing.Size(328, 328)
        Me.pibFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibFoto.TabIndex = 7
        Me.pibFoto.TabStop = False
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.Controls.Add(Me.CheckSheetMisInch)
        Me.GroupOptions.Controls.Add(Me.txbColPrezziWidth)
        Me.GroupOptions.Controls.Add(Me.labColPrezziWidth)
        Me.GroupOptions.Controls.Add(Me.txbColMisModWidth)
        Me.GroupOptions.Controls.Add(Me.labColMisureWidth)
        Me.GroupOptions.Controls.Add(Me.ComboZoom)
        Me.GroupOptions.Controls.Add(Me.labZoom)
        Me.GroupOptions.Controls.Add(Me.txbFont)
        Me.GroupOptions.Controls.Add(Me.labFont)
        Me.GroupOptions.Controls.Add(Me.labResolution)
        Me.GroupOptions.Controls.Add(Me.ComboResolution)
        Me.GroupOptions.Controls.Add(Me.CheckCompoPrezzo0NoMsg)
        Me.GroupOptions.Controls.Add(Me.chkCompoPrezzo0)
        Me.GroupOptions.Controls.Add(Me.ChkListListePrezzi)
        Me.GroupOptions.Controls.Add(Me.ChkListLingua)
        Me.GroupOptions.Controls.Add(Me.ChkListAnno)
        Me.GroupOptions.Controls.Add(Me.labDefImaColor)
        Me.GroupOptions.Controls.Add(Me.ComboDefImaColor)
        Me.GroupOptions.Enabled = False
        Me.GroupOptions.Location = New System.Drawing.Point(8, 184)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(976, 120)
        Me.GroupOptions.TabIndex = 6
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Optionen"
        '
        'CheckSheetMisInch
        '
        Me.CheckSheetMisInch.Location = New System.Drawing.Point(464, 80)
        Me.CheckSheetMisInch.Name = "CheckSheetMisInch"
        Me.CheckSheetMisInch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckSheetMisInch.Size = New System.Drawing.Size(160, 32)
        Me.CheckSheetMisInch.TabIndex = 24
        Me.CheckSheetMisInch.Text = "Massangabe in Inch (sonst Cm)"
        '
        'txbColPrezziWidth
        '
        Me.txbColPrezziWidth.Location = New System.Drawing.Point(912, 88)
        Me.txbColPrezziWidth.Name = "txbColPrezziWidth"
        Me.txbColPrezziWidth.Size = New System.Drawing.Size(56, 21)
        Me.txbColPrezziWidth.TabIndex = 23
        '
        'labColPrezziWidth
        '
        Me.labColPrezziWidth.Location = New System.Drawing.Point(704, 88)
        Me.labColPrezziWidth.Name = "labColPrezziWidth"
        Me.labColPrezziWidth.Size = New System.Drawing.Size(200, 24)
        Me.labColPrezziWidth.TabIndex = 22
        Me.labColPrezziWidth.Text = "Spaltenbreite Preise +,- Punkte"
        Me.labColPrezziWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbColMisModWidth
        '
        Me.txbColMisModWidth.Location = New System.Drawing.Point(912, 64)
        Me.txbColMisModWidth.Name = "txbColMisModWidth"
        Me.txbColMisModWidth.Size = New System.Drawing.Size(56, 21)
        Me.txbColMisModWidth.TabIndex = 21
        '
        'labColMisureWidth
        '
        Me.labColMisureWidth.Location = New System.Drawing.Point(688, 64)
        Me.labColMisureWidth.Name = "labColMisureWidth"
        Me.labColMisureWidth.Size = New System.Drawing.Size(216, 24)
        Me.labColMisureWidth.TabIndex = 20
        Me.labColMisureWidth.Text = "Spaltenbr.Mass/Kodex +,- Punkte"
        Me.labColMisureWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboZoom
        '
        Me.ComboZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboZoom.Items.AddRange(New Object() {"20%", "30%", "40%", "50%", "60%", "70%", "80%", "90%", "100%"})
        Me.ComboZoom.Location = New System.Drawing.Point(392, 88)
        Me.ComboZoom.Name = "ComboZoom"
        Me.ComboZoom.Size = New System.Drawing.Size(56, 21)
        Me.ComboZoom.TabIndex = 19
        '
        'labZoom
        '
        Me.labZoom.Location = New System.Drawing.Point(344, 88)
        Me.labZoom.Name = "labZoom"
        Me.labZoom.Size = New System.Drawing.Size(48, 24)
        Me.labZoom.TabIndex = 18
        Me.labZoom.Text = "Zoom"
        Me.labZoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbFont
        '
        Me.txbFont.Location = New System.Drawing.Point(216, 88)
        Me.txbFont.Name = "txbFont"
        Me.txbFont.ReadOnly = True
        Me.txbFont.Size = New System.Drawing.Size(128, 21)
        Me.txbFont.TabIndex = 17
        '
        'labFont
        '
        Me.labFont.Location = New System.Drawing.Point(176, 88)
        Me.labFont.Name = "labFont"
        Me.labFont.Size = New System.Drawing.Size(40, 23)
        Me.labFont.TabIndex = 16
        Me.labFont.Text = "Font"
        Me.labFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labResolution
        '
        Me.labResolution.Location = New System.Drawing.Point(680, 40)
        Me.labResolution.Name = "labResolution"
        Me.labResolution.Size = New System.Drawing.Size(128, 23)
        Me.labResolution.TabIndex = 14
        Me.labResolution.Text = "Bildauflösung"
        Me.labResolution.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboResolution
        '
        Me.ComboResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboResolution.Items.AddRange(New Object() {"1.Nieder", "2.Mittel", "3.Hoch"})
        Me.ComboResolution.Location = New System.Drawing.Point(816, 40)
        Me.ComboResolution.Name = "ComboResolution"
        Me.ComboResolution.Size = New System.Drawing.Size(152, 21)
        Me.ComboResolution.TabIndex = 13
        '
        'CheckCompoPrezzo0NoMsg
        '
        Me.CheckCompoPrezzo0NoMsg.Location = New System.Drawing.Point(464, 48)
        Me.CheckCompoPrezzo0NoMsg.Name = "CheckCompoPrezzo0NoMsg"
        Me.CheckCompoPrezzo0NoMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckCompoPrezzo0NoMsg.Size = New System.Drawing.Size(192, 32)
        Me.CheckCompoPrezzo0NoMsg.TabIndex = 7
        Me.CheckCompoPrezzo0NoMsg.Text = "Warnung bei Nullpreise im Sammelkodex ausschalten"
        '
        'chkCompoPrezzo0
        '
        Me.chkCompoPrezzo0.Location = New System.Drawing.Point(464, 16)
        Me.chkCompoPrezzo0.Name = "chkCompoPrezzo0"
        Me.chkCompoPrezzo0.Size = New System.Drawing.Size(144, 32)
        Me.chkCompoPrezzo0.TabIndex = 6
        Me.chkCompoPrezzo0.Text = "Check Nullpreise im Sammelkodex"
        '
        'ChkListListePrezzi
        '
        Me.ChkListListePrezzi.CheckOnClick = True
        Me.ChkListListePrezzi.Location = New System.Drawing.Point(8, 12)
        Me.ChkListListePrezzi.Name = "ChkListListePrezzi"
        Me.ChkListListePrezzi.Size = New System.Drawing.Size(160, 100)
        Me.ChkListListePrezzi.TabIndex = 3
        '
        'ChkListLingua
        '
        Me.ChkListLingua.CheckOnClick = True
        Me.ChkListLingua.Items.AddRange(New Object() {"Deutsch", "Italiano", "English", "Espanol", "Francais"})
        Me.ChkListLingua.Location = New System.Drawing.Point(176, 16)
        Me.ChkListLingua.Name = "ChkListLingua"
        Me.ChkListLingua.Size = New System.Drawing.Size(96, 68)
        Me.ChkListLingua.TabIndex = 4
        '
        'ChkListAnno
        '
        Me.ChkListAnno.CheckOnClick = True
        Me.ChkListAnno.Items.AddRange(New Object() {"Zwischenspeicher", "laufende Preise", "Preise Vorperiode", "Preise Vorvorperiode"})
        Me.ChkListAnno.Location = New System.Drawing.Point(280, 16)
        Me.ChkListAnno.Name = "ChkListAnno"
        Me.ChkListAnno.Size = New System.Drawing.Size(168, 68)
        Me.ChkListAnno.TabIndex = 5
        '
        'labDefImaColor
        '
        Me.labDefImaColor.Location = New System.Drawing.Point(680, 16)
        Me.labDefImaColor.Name = "labDefImaColor"
        Me.labDefImaColor.Size = New System.Drawing.Size(128, 23)
        Me.labDefImaColor.TabIndex = 12
        Me.labDefImaColor.Text = "Ausführung  für Bild"
        Me.labDefImaColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboDefImaColor
        '
        Me.ComboDefImaColor.DataSource = Me.DsPrezzi1.TabColori
        Me.ComboDefImaColor.DisplayMember = "ID"
        Me.ComboDefImaColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDefImaColor.Location = New System.Drawing.Point(816, 16)
        Me.ComboDefImaColor.Name = "ComboDefImaColor"
        Me.ComboDefImaColor.Size = New System.Drawing.Size(152, 21)
        Me.ComboDefImaColor.TabIndex = 8
        Me.ComboDefImaColor.ValueMember = "ID"
        '
        'ListViewMod
        '
        Me.ListViewMod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewMod.HideSelection = False
        Me.ListViewMod.LargeImageList = Me.ImageLargePrez
        Me.ListViewMod.Location = New System.Drawing.Point(256, 8)
        Me.ListViewMod.MultiSelect = False
        Me.ListViewMod.Name = "ListViewMod"
        Me.ListViewMod.Size = New System.Drawing.Size(728, 176)
        Me.ListViewMod.SmallImageList = Me.ImageSmallPrez
        Me.ListViewMod.TabIndex = 2
        Me.ListViewMod.UseCompatibleStateImageBehavior = False
        Me.ListViewMod.View = System.Windows.Forms.View.SmallIcon
        Me.ListViewMod.Visible = False
        '
        'GroupPrezzi
        '
        Me.GroupPrezzi.Controls.Add(Me.labInfoModID)
        Me.GroupPrezzi.Controls.Add(Me.lanInfoMisura)
        Me.GroupPrezzi.Controls.Add(Me.txbModID)
        Me.GroupPrezzi.Controls.Add(Me.labSelGruppo)
        Me.GroupPrezzi.Controls.Add(Me.labProdCat)
        Me.GroupPrezzi.Controls.Add(Me.ComboFornitore)
        Me.GroupPrezzi.Controls.Add(Me.labLief)
        Me.GroupPrezzi.Controls.Add(Me.butSelGrupOK)
        Me.GroupPrezzi.Controls.Add(Me.ComboMisura)
        Me.GroupPrezzi.Controls.Add(Me.ComboGruppo)
        Me.GroupPrezzi.Controls.Add(Me.ComboProdCat)
        Me.GroupPrezzi.Location = New System.Drawing.Point(8, 8)
        Me.GroupPrezzi.Name = "GroupPrezzi"
        Me.GroupPrezzi.Size = New System.Drawing.Size(224, 176)
        Me.GroupPrezzi.TabIndex = 0
        Me.GroupPrezzi.TabStop = False
        Me.GroupPrezzi.Text = "wähle Preise"
        '
        'labInfoModID
        '
        Me.labInfoModID.Location = New System.Drawing.Point(88, 128)
        Me.labInfoModID.Name = "labInfoModID"
        Me.labInfoModID.Size = New System.Drawing.Size(88, 16)
        Me.labInfoModID.TabIndex = 10
        Me.labInfoModID.Text = "(Teil)Kodex"
        Me.labInfoModID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lanInfoMisura
        '
        Me.lanInfoMisura.Location = New System.Drawing.Point(8, 128)
        Me.lanInfoMisura.Name = "lanInfoMisura"
        Me.lanInfoMisura.Size = New System.Drawing.Size(72, 16)
        Me.lanInfoMisura.TabIndex = 9
        Me.lanInfoMisura.Text = "Mass"
        Me.lanInfoMisura.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbModID
        '
        Me.txbModID.Location = New System.Drawing.Point(88, 144)
        Me.txbModID.Name = "txbModID"
        Me.txbModID.Size = New System.Drawing.Size(88, 21)
        Me.txbModID.TabIndex = 0
        '
        'labSelGruppo
        '
        Me.labSelGruppo.Location = New System.Drawing.Point(8, 88)
        Me.labSelGruppo.Name = "labSelGruppo"
        Me.labSelGruppo.Size = New System.Drawing.Size(168, 16)
        Me.labSelGruppo.TabIndex = 8
        Me.labSelGruppo.Text = "Gruppe"
        Me.labSelGruppo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labProdCat
        '
        Me.labProdCat.Location = New System.Drawing.Point(8, 48)
        Me.labProdCat.Name = "labProdCat"
        Me.labProdCat.Size = New System.Drawing.Size(160, 16)
        Me.labProdCat.TabIndex = 7
        Me.labProdCat.Text = "Produktkategorie"
        Me.labProdCat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboFornitore
        '
        Me.ComboFornitore.DataSource = Me.DataViewForPriceSheet
        Me.ComboFornitore.DisplayMember = "RagioneSoc"
        Me.ComboFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFornitore.DropDownWidth = 280
        Me.ComboFornitore.Location = New System.Drawing.Point(8, 24)
        Me.ComboFornitore.MaxDropDownItems = 24
        Me.ComboFornitore.Name = "ComboFornitore"
        Me.ComboFornitore.Size = New System.Drawing.Size(208, 21)
        Me.ComboFornitore.TabIndex = 2
        Me.ComboFornitore.ValueMember = "ID"
        '
        'DataViewForPriceSheet
        '
        Me.DataViewForPriceSheet.Table = Me.DsPrezzi1.Fornitori
        '
        'labLief
        '
        Me.labLief.Location = New System.Drawing.Point(88, 8)
        Me.labLief.Name = "labLief"
        Me.labLief.Size = New System.Drawing.Size(128, 16)
        Me.labLief.TabIndex = 6
        Me.labLief.Text = "Lieferant"
        Me.labLief.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butSelGrupOK
        '
        Me.butSelGrupOK.BackColor = System.Drawing.Color.Silver
        Me.butSelGrupOK.Location = New System.Drawing.Point(184, 144)
        Me.butSelGrupOK.Name = "butSelGrupOK"
        Me.butSelGrupOK.Size = New System.Drawing.Size(32, 23)
        Me.butSelGrupOK.TabIndex = 1
        Me.butSelGrupOK.Text = "OK"
        Me.butSelGrupOK.UseVisualStyleBackColor = False
        '
        'ComboMisura
        '
        Me.ComboMisura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMisura.Location = New System.Drawing.Point(8, 144)
        Me.ComboMisura.Name = "ComboMisura"
        Me.ComboMisura.Size = New System.Drawing.Size(72, 21)
        Me.ComboMisura.Sorted = True
        Me.ComboMisura.TabIndex = 5
        '
        'ComboGruppo
        '
        Me.ComboGruppo.DataSource = Me.DataViewGruppi
        Me.ComboGruppo.DisplayMember = "ID"
        Me.ComboGruppo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGruppo.DropDownWidth = 280
        Me.ComboGruppo.Location = New System.Drawing.Point(8, 104)
        Me.ComboGruppo.MaxDropDownItems = 40
        Me.ComboGruppo.Name = "ComboGruppo"
        Me.ComboGruppo.Size = New System.Drawing.Size(208, 21)
        Me.ComboGruppo.TabIndex = 4
        Me.ComboGruppo.ValueMember = "ID"
        '
        'DataViewGruppi
        '
        Me.DataViewGruppi.Table = Me.DsPrezzi1.TabArtGruppi
        '
        'ComboProdCat
        '
        Me.ComboProdCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboProdCat.DropDownWidth = 280
        Me.ComboProdCat.Location = New System.Drawing.Point(8, 64)
        Me.ComboProdCat.MaxDropDownItems = 20
        Me.ComboProdCat.Name = "ComboProdCat"
        Me.ComboProdCat.Size = New System.Drawing.Size(208, 21)
        Me.ComboProdCat.TabIndex = 3
        '
        'butImageLargePrez
        '
        Me.butImageLargePrez.Image = CType(resources.GetObject("butImageLargePrez.Image"), System.Drawing.Image)
        Me.butImageLargePrez.Location = New System.Drawing.Point(236, 136)
        Me.butImageLargePrez.Name = "butImageLargePrez"
        Me.butImageLargePrez.Size = New System.Drawing.Size(18, 22)
        Me.butImageLargePrez.TabIndex = 48
        '
        'butImageSmallPrez
        '
        Me.butImageSmallPrez.Image = CType(resources.GetObject("butImageSmallPrez.Image"), System.Drawing.Image)
        Me.butImageSmallPrez.Location = New System.Drawing.Point(236, 160)
        Me.butImageSmallPrez.Name = "butImageSmallPrez"
        Me.butImageSmallPrez.Size = New System.Drawing.Size(18, 22)
        Me.butImageSmallPrez.TabIndex = 47
        '
        'TabListini
        '
        Me.TabListini.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TabListini.Controls.Add(Me.butPageSetupPriceList)
        Me.TabListini.Controls.Add(Me.GroupLayoutOptions)
        Me.TabListini.Controls.Add(Me.GroupColori)
        Me.TabListini.Controls.Add(Me.CheckBordi)
        Me.TabListini.Controls.Add(Me.ComboAnno)
        Me.TabListini.Controls.Add(Me.labSelAnno)
        Me.TabListini.Controls.Add(Me.butStandardListino)
        Me.TabListini.Controls.Add(Me.butListini)
        Me.TabListini.Controls.Add(Me.ComboLingua)
        Me.TabListini.Controls.Add(Me.labLingua)
        Me.TabListini.Controls.Add(Me.ComboListePrezzi)
        Me.TabListini.Controls.Add(Me.labListePrezzi)
        Me.TabListini.Controls.Add(Me.ComboListino)
        Me.TabListini.Controls.Add(Me.labSelListino)
        Me.TabListini.Controls.Add(Me.butPreviewPriceList)
        Me.TabListini.Controls.Add(Me.butListiniDetail)
        Me.TabListini.Controls.Add(Me.butPrtPriceList)
        Me.TabListini.Controls.Add(Me.DataGridListiniDetail)
        Me.TabListini.Location = New System.Drawing.Point(4, 22)
        Me.TabListini.Name = "TabListini"
        Me.TabListini.Size = New System.Drawing.Size(992, 652)
        Me.TabListini.TabIndex = 1
        Me.TabListini.Text = "Preislisten"
        '
        'butPageSetupPriceList
        '
        Me.butPageSetupPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPageSetupPriceList.BackColor = System.Drawing.Color.Silver
        Me.butPageSetupPriceList.Location = New System.Drawing.Point(100, 616)
        Me.butPageSetupPriceList.Name = "butPageSetupPriceList"
        Me.butPageSetupPriceList.Size = New System.Drawing.Size(109, 32)
        Me.butPageSetupPriceList.TabIndex = 48
        Me.butPageSetupPriceList.Text = "Seite einrichten"
        Me.butPageSetupPriceList.UseVisualStyleBackColor = True
        '
        'GroupLayoutOptions
        '
        Me.GroupLayoutOptions.Controls.Add(Me.Check3LangCol)
        Me.GroupLayoutOptions.Controls.Add(Me.Check3LangDesc)
        Me.GroupLayoutOptions.Controls.Add(Me.CheckMisInch)
        Me.GroupLayoutOptions.Controls.Add(Me.CheckNoPageNbr)
        Me.GroupLayoutOptions.Controls.Add(Me.butStandardLayoutOptions)
        Me.GroupLayoutOptions.Controls.Add(Me.CheckFotoTabOnly)
        Me.GroupLayoutOptions.Location = New System.Drawing.Point(8, 399)
        Me.GroupLayoutOptions.Name = "GroupLayoutOptions"
        Me.GroupLayoutOptions.Size = New System.Drawing.Size(272, 209)
        Me.GroupLayoutOptions.TabIndex = 47
        Me.GroupLayoutOptions.TabStop = False
        Me.GroupLayoutOptions.Text = "Layout Optionen"
        '
        'Check3LangCol
        '
        Me.Check3LangCol.Location = New System.Drawing.Point(8, 110)
        Me.Check3LangCol.Name = "Check3LangCol"
        Me.Check3LangCol.Size = New System.Drawing.Size(237, 36)
        Me.Check3LangCol.TabIndex = 39
        Me.Check3LangCol.Text = "Ausführungsbeschreibungen immer in den Sprachen Deu-Ita-Eng"
        Me.Check3LangCol.UseVisualStyleBackColor = True
        '
        'Check3LangDesc
        '
        Me.Check3LangDesc.AutoSize = True
        Me.Check3LangDesc.Location = New System.Drawing.Point(8, 77)
        Me.Check3LangDesc.Name = "Check3LangDesc"
        Me.Check3LangDesc.Size = New System.Drawing.Size(193, 30)
        Me.Check3LangDesc.TabIndex = 38
        Me.Check3LangDesc.Text = "Artikelbeschreibung immer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in den Sprachen Deu-Ita-Eng"
        Me.Check3LangDesc.UseVisualStyleBackColor = True
        '
        'CheckMisInch
        '
        Me.CheckMisInch.AutoSize = True
        Me.CheckMisInch.Location = New System.Drawing.Point(8, 181)
        Me.CheckMisInch.Name = "CheckMisInch"
        Me.CheckMisInch.Size = New System.Drawing.Size(207, 17)
        Me.CheckMisInch.TabIndex = 46
        Me.CheckMisInch.Text = "Massangabe in Inch (sonst Cm)"
        '
        'CheckNoPageNbr
        '
        Me.CheckNoPageNbr.AutoSize = True
        Me.CheckNoPageNbr.Location = New System.Drawing.Point(8, 54)
        Me.CheckNoPageNbr.Name = "CheckNoPageNbr"
        Me.CheckNoPageNbr.Size = New System.Drawing.Size(177, 17)
        Me.CheckNoPageNbr.TabIndex = 37
        Me.CheckNoPageNbr.Text = "Seitennummern auslassen"
        '
        'butStandardLayoutOptions
        '
        Me.butStandardLayoutOptions.BackColor = System.Drawing.Color.Silver
        Me.butStandardLayoutOptions.Location = New System.Drawing.Point(176, 152)
        Me.butStandardLayoutOptions.Name = "butStandardLayoutOptions"
        Me.butStandardLayoutOptions.Size = New System.Drawing.Size(88, 23)
        Me.butStandardLayoutOptions.TabIndex = 36
        Me.butStandardLayoutOptions.Text = "als standard"
        Me.butStandardLayoutOptions.UseVisualStyleBackColor = False
        '
        'CheckFotoTabOnly
        '
        Me.CheckFotoTabOnly.AutoSize = True
        Me.CheckFotoTabOnly.Location = New System.Drawing.Point(8, 18)
        Me.CheckFotoTabOnly.Name = "CheckFotoTabOnly"
        Me.CheckFotoTabOnly.Size = New System.Drawing.Size(196, 30)
        Me.CheckFotoTabOnly.TabIndex = 0
        Me.CheckFotoTabOnly.Text = "alle Modelle mit Bild und" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Preistabelle links ausgerichtet"
        '
        'GroupColori
        '
        Me.GroupColori.Controls.Add(Me.txbColorTabPrezziDesc)
        Me.GroupColori.Controls.Add(Me.txbColorGruppiHeader)
        Me.GroupColori.Controls.Add(Me.butStandardColori)
        Me.GroupColori.Controls.Add(Me.txbColorTabPrezziHeader)
        Me.GroupColori.Location = New System.Drawing.Point(8, 265)
        Me.GroupColori.Name = "GroupColori"
        Me.GroupColori.Size = New System.Drawing.Size(272, 128)
        Me.GroupColori.TabIndex = 35
        Me.GroupColori.TabStop = False
        Me.GroupColori.Text = "Farben"
        '
        'txbColorTabPrezziDesc
        '
        Me.txbColorTabPrezziDesc.BackColor = System.Drawing.Color.Beige
        Me.txbColorTabPrezziDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbColorTabPrezziDesc.ForeColor = System.Drawing.Color.Black
        Me.txbColorTabPrezziDesc.Location = New System.Drawing.Point(8, 64)
        Me.txbColorTabPrezziDesc.Name = "txbColorTabPrezziDesc"
        Me.txbColorTabPrezziDesc.Size = New System.Drawing.Size(256, 21)
        Me.txbColorTabPrezziDesc.TabIndex = 37
        Me.txbColorTabPrezziDesc.Text = "Preistabellenspaltenkopf"
        '
        'txbColorGruppiHeader
        '
        Me.txbColorGruppiHeader.BackColor = System.Drawing.Color.Brown
        Me.txbColorGruppiHeader.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbColorGruppiHeader.ForeColor = System.Drawing.SystemColors.Window
        Me.txbColorGruppiHeader.Location = New System.Drawing.Point(8, 16)
        Me.txbColorGruppiHeader.Name = "txbColorGruppiHeader"
        Me.txbColorGruppiHeader.Size = New System.Drawing.Size(256, 21)
        Me.txbColorGruppiHeader.TabIndex = 36
        Me.txbColorGruppiHeader.Text = "Gruppenbeschreibung"
        '
        'butStandardColori
        '
        Me.butStandardColori.BackColor = System.Drawing.Color.Silver
        Me.butStandardColori.Location = New System.Drawing.Point(176, 96)
        Me.butStandardColori.Name = "butStandardColori"
        Me.butStandardColori.Size = New System.Drawing.Size(88, 23)
        Me.butStandardColori.TabIndex = 35
        Me.butStandardColori.Text = "als standard"
        Me.butStandardColori.UseVisualStyleBackColor = False
        '
        'txbColorTabPrezziHeader
        '
        Me.txbColorTabPrezziHeader.BackColor = System.Drawing.Color.DarkBlue
        Me.txbColorTabPrezziHeader.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbColorTabPrezziHeader.ForeColor = System.Drawing.SystemColors.Window
        Me.txbColorTabPrezziHeader.Location = New System.Drawing.Point(8, 40)
        Me.txbColorTabPrezziHeader.Name = "txbColorTabPrezziHeader"
        Me.txbColorTabPrezziHeader.Size = New System.Drawing.Size(256, 21)
        Me.txbColorTabPrezziHeader.TabIndex = 34
        Me.txbColorTabPrezziHeader.Text = "Preistabellenkopf"
        '
        'CheckBordi
        '
        Me.CheckBordi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBordi.Location = New System.Drawing.Point(8, 624)
        Me.CheckBordi.Name = "CheckBordi"
        Me.CheckBordi.Size = New System.Drawing.Size(104, 24)
        Me.CheckBordi.TabIndex = 33
        Me.CheckBordi.Text = "ShowBorder"
        '
        'ComboAnno
        '
        Me.ComboAnno.Items.AddRange(New Object() {"Zwischenspeicher", "laufende Preise", "Preise Vorperiode", "Preise Vorvorperiode"})
        Me.ComboAnno.Location = New System.Drawing.Point(8, 205)
        Me.ComboAnno.Name = "ComboAnno"
        Me.ComboAnno.Size = New System.Drawing.Size(184, 21)
        Me.ComboAnno.TabIndex = 32
        '
        'labSelAnno
        '
        Me.labSelAnno.Location = New System.Drawing.Point(8, 188)
        Me.labSelAnno.Name = "labSelAnno"
        Me.labSelAnno.Size = New System.Drawing.Size(184, 16)
        Me.labSelAnno.TabIndex = 31
        Me.labSelAnno.Text = "4. wähle die Periode"
        Me.labSelAnno.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'butStandardListino
        '
        Me.butStandardListino.BackColor = System.Drawing.Color.Silver
        Me.butStandardListino.Location = New System.Drawing.Point(194, 173)
        Me.butStandardListino.Name = "butStandardListino"
        Me.butStandardListino.Size = New System.Drawing.Size(88, 23)
        Me.butStandardListino.TabIndex = 28
        Me.butStandardListino.Text = "als standard"
        Me.butStandardListino.UseVisualStyleBackColor = False
        '
        'butListini
        '
        Me.butListini.BackColor = System.Drawing.Color.LawnGreen
        Me.butListini.Location = New System.Drawing.Point(8, 8)
        Me.butListini.Name = "butListini"
        Me.butListini.Size = New System.Drawing.Size(272, 23)
        Me.butListini.TabIndex = 27
        Me.butListini.Text = "Tabelle Preislistenlayout"
        Me.butListini.UseVisualStyleBackColor = False
        '
        'ComboLingua
        '
        Me.ComboLingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLingua.Items.AddRange(New Object() {"Deutsch", "Italiano", "English", "Espanol", "Francais"})
        Me.ComboLingua.Location = New System.Drawing.Point(8, 146)
        Me.ComboLingua.Name = "ComboLingua"
        Me.ComboLingua.Size = New System.Drawing.Size(184, 21)
        Me.ComboLingua.TabIndex = 26
        '
        'labLingua
        '
        Me.labLingua.Location = New System.Drawing.Point(8, 129)
        Me.labLingua.Name = "labLingua"
        Me.labLingua.Size = New System.Drawing.Size(184, 16)
        Me.labLingua.TabIndex = 25
        Me.labLingua.Text = "3. wähle eine Sprache"
        Me.labLingua.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboListePrezzi
        '
        Me.ComboListePrezzi.DataSource = Me.DsPrezzi1.TabListePrezzi
        Me.ComboListePrezzi.DisplayMember = "ID"
        Me.ComboListePrezzi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListePrezzi.Location = New System.Drawing.Point(8, 105)
        Me.ComboListePrezzi.Name = "ComboListePrezzi"
        Me.ComboListePrezzi.Size = New System.Drawing.Size(184, 21)
        Me.ComboListePrezzi.TabIndex = 24
        Me.ComboListePrezzi.ValueMember = "ID"
        '
        'labListePrezzi
        '
        Me.labListePrezzi.Location = New System.Drawing.Point(8, 88)
        Me.labListePrezzi.Name = "labListePrezzi"
        Me.labListePrezzi.Size = New System.Drawing.Size(184, 16)
        Me.labListePrezzi.TabIndex = 23
        Me.labListePrezzi.Text = "2. wähle die Preise"
        Me.labListePrezzi.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboListino
        '
        Me.ComboListino.DataSource = Me.DsPrezzi1.Listini
        Me.ComboListino.DisplayMember = "ID"
        Me.ComboListino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListino.IntegralHeight = False
        Me.ComboListino.Location = New System.Drawing.Point(8, 64)
        Me.ComboListino.MaxDropDownItems = 24
        Me.ComboListino.Name = "ComboListino"
        Me.ComboListino.Size = New System.Drawing.Size(184, 21)
        Me.ComboListino.TabIndex = 22
        Me.ComboListino.ValueMember = "ID"
        '
        'labSelListino
        '
        Me.labSelListino.Location = New System.Drawing.Point(8, 48)
        Me.labSelListino.Name = "labSelListino"
        Me.labSelListino.Size = New System.Drawing.Size(184, 16)
        Me.labSelListino.TabIndex = 21
        Me.labSelListino.Text = "1. wähle ein Preislistenlayout"
        '
        'butPreviewPriceList
        '
        Me.butPreviewPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPreviewPriceList.BackColor = System.Drawing.Color.Silver
        Me.butPreviewPriceList.BackgroundImage = CType(resources.GetObject("butPreviewPriceList.BackgroundImage"), System.Drawing.Image)
        Me.butPreviewPriceList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPreviewPriceList.Location = New System.Drawing.Point(215, 616)
        Me.butPreviewPriceList.Name = "butPreviewPriceList"
        Me.butPreviewPriceList.Size = New System.Drawing.Size(32, 32)
        Me.butPreviewPriceList.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.butPreviewPriceList, "Preisliste Vorschau")
        Me.butPreviewPriceList.UseVisualStyleBackColor = True
        '
        'butListiniDetail
        '
        Me.butListiniDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butListiniDetail.BackColor = System.Drawing.Color.LawnGreen
        Me.butListiniDetail.Location = New System.Drawing.Point(288, 8)
        Me.butListiniDetail.Name = "butListiniDetail"
        Me.butListiniDetail.Size = New System.Drawing.Size(696, 23)
        Me.butListiniDetail.TabIndex = 1
        Me.butListiniDetail.Text = "Tabelle Preislistenzusammensetzung"
        Me.butListiniDetail.UseVisualStyleBackColor = False
        '
        'DataGridListiniDetail
        '
        Me.DataGridListiniDetail.AllowSorting = False
        Me.DataGridListiniDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridListiniDetail.CaptionText = "Preislisten Inhalt"
        Me.DataGridListiniDetail.DataMember = ""
        Me.DataGridListiniDetail.DataSource = Me.DataViewListiniDetail
        Me.DataGridListiniDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridListiniDetail.Location = New System.Drawing.Point(288, 40)
        Me.DataGridListiniDetail.Name = "DataGridListiniDetail"
        Me.DataGridListiniDetail.RowHeaderWidth = 30
        Me.DataGridListiniDetail.Size = New System.Drawing.Size(696, 598)
        Me.DataGridListiniDetail.TabIndex = 12
        Me.DataGridListiniDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataViewListiniDetail
        '
        Me.DataViewListiniDetail.AllowDelete = False
        Me.DataViewListiniDetail.AllowNew = False
        Me.DataViewListiniDetail.Table = Me.DsPrezzi1.ListiniDetail
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.DataGridListiniDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridComboBox1, Me.DataGridComboBox2, Me.DataGridComboBox3, Me.DataGridComboBox4, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "ListiniDetail"
        Me.DataGridTableStyle2.RowHeaderWidth = 30
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.MappingName = "Ordine"
        Me.DataGridTextBoxColumn1.Width = 35
        '
        'DataGridComboBox1
        '
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Gruppe"
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridColumnStyle).MappingName = "Gruppo"
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridColumnStyle).Width = 195
        '
        'DataGridComboBox2
        '
        CType(Me.DataGridComboBox2, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox2, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox2, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Mass"
        CType(Me.DataGridComboBox2, System.Windows.Forms.DataGridColumnStyle).MappingName = "MisID"
        CType(Me.DataGridComboBox2, System.Windows.Forms.DataGridColumnStyle).Width = 70
        '
        'DataGridComboBox3
        '
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Bilder in"
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridColumnStyle).MappingName = "FotoColID"
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridColumnStyle).Width = 95
        '
        'DataGridComboBox4
        '
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Auflös."
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridColumnStyle).MappingName = "FotoResolution"
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridColumnStyle).Width = 55
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Zoom"
        Me.DataGridTextBoxColumn8.MappingName = "FotoZoom"
        Me.DataGridTextBoxColumn8.Width = 38
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Font"
        Me.DataGridTextBoxColumn6.MappingName = "Font"
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 98
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Optionen"
        Me.DataGridTextBoxColumn7.MappingName = "Opzioni"
        Me.DataGridTextBoxColumn7.Width = 260
        '
        'TabExport
        '
        Me.TabExport.BackColor = System.Drawing.Color.BurlyWood
        Me.TabExport.Controls.Add(Me.LinkBelvevikCloud)
        Me.TabExport.Controls.Add(Me.Label2)
        Me.TabExport.Controls.Add(Me.DataGridPrezziExport)
        Me.TabExport.Controls.Add(Me.labInfo2Export)
        Me.TabExport.Controls.Add(Me.GroupSelListino)
        Me.TabExport.Controls.Add(Me.labInfo1Export)
        Me.TabExport.Controls.Add(Me.Panel1)
        Me.TabExport.Controls.Add(Me.butStandardExportOptions)
        Me.TabExport.Controls.Add(Me.CheckCompoPrezzo0NoMsgExp)
        Me.TabExport.Controls.Add(Me.DataGridExport)
        Me.TabExport.Controls.Add(Me.GroupExportGo)
        Me.TabExport.Controls.Add(Me.GroupTipoOutput)
        Me.TabExport.Controls.Add(Me.GroupSelPrezzi)
        Me.TabExport.Controls.Add(Me.ProgressBarExport)
        Me.TabExport.Location = New System.Drawing.Point(4, 22)
        Me.TabExport.Name = "TabExport"
        Me.TabExport.Size = New System.Drawing.Size(992, 652)
        Me.TabExport.TabIndex = 2
        Me.TabExport.Text = "Export"
        '
        'LinkBelvevikCloud
        '
        Me.LinkBelvevikCloud.AutoSize = True
        Me.LinkBelvevikCloud.Location = New System.Drawing.Point(8, 566)
        Me.LinkBelvevikCloud.Name = "LinkBelvevikCloud"
        Me.LinkBelvevikCloud.Size = New System.Drawing.Size(117, 13)
        Me.LinkBelvevikCloud.TabIndex = 52
        Me.LinkBelvevikCloud.TabStop = True
        Me.LinkBelvevikCloud.Text = "www.catalog-portal.example"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 500)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 66)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Information:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Um den gewachsenen Anforderungen des Bilder- und Preislisten-Exports zu e" &
            "ntsprechen, klicken Sie ""Upload to Cloud"" und verwenden die Belvevik Cloud unter ..."
        '
        'DataGridPrezziExport
        '
        Me.DataGridPrezziExport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridPrezziExport.CaptionText = "Liste der exportierten Preise"
        Me.DataGridPrezziExport.DataMember = "ImportData"
        Me.DataGridPrezziExport.DataSource = Me.DsPExchange1
        Me.DataGridPrezziExport.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridPrezziExport.Location = New System.Drawing.Point(309, 262)
        Me.DataGridPrezziExport.Name = "DataGridPrezziExport"
        Me.DataGridPrezziExport.ReadOnly = True
        Me.DataGridPrezziExport.Size = New System.Drawing.Size(675, 324)
        Me.DataGridPrezziExport.TabIndex = 51
        Me.DataGridPrezziExport.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        '
        'DsPExchange1
        '
        Me.DsPExchange1.DataSetName = "DsPExchange"
        Me.DsPExchange1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPExchange1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.DataGrid = Me.DataGridPrezziExport
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14})
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle4.MappingName = "ImportData"
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn9.MappingName = "ModelID"
        Me.DataGridTextBoxColumn9.Width = 82
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "MassID"
        Me.DataGridTextBoxColumn10.MappingName = "SizeID"
        Me.DataGridTextBoxColumn10.Width = 70
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Ausführung"
        Me.DataGridTextBoxColumn11.MappingName = "ColorID"
        Me.DataGridTextBoxColumn11.Width = 105
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn12.MappingName = "DescDeu"
        Me.DataGridTextBoxColumn12.Width = 200
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn13.Format = "#,##0.00"
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "Preis_"
        Me.DataGridTextBoxColumn13.MappingName = "Price"
        Me.DataGridTextBoxColumn13.Width = 90
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "Gruppe (Deu)"
        Me.DataGridTextBoxColumn14.MappingName = "GroupDeu"
        Me.DataGridTextBoxColumn14.NullText = ""
        Me.DataGridTextBoxColumn14.Width = 240
        '
        'labInfo2Export
        '
        Me.labInfo2Export.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfo2Export.BackColor = System.Drawing.Color.LemonChiffon
        Me.labInfo2Export.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo2Export.Location = New System.Drawing.Point(309, 119)
        Me.labInfo2Export.Name = "labInfo2Export"
        Me.labInfo2Export.Size = New System.Drawing.Size(675, 36)
        Me.labInfo2Export.TabIndex = 50
        Me.labInfo2Export.Text = "Achtung"
        Me.labInfo2Export.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupSelListino
        '
        Me.GroupSelListino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSelListino.Controls.Add(Me.Label4)
        Me.GroupSelListino.Controls.Add(Me.butOpenImportData)
        Me.GroupSelListino.Controls.Add(Me.labExpAnno)
        Me.GroupSelListino.Controls.Add(Me.labCliente)
        Me.GroupSelListino.Controls.Add(Me.ComboExpCliente)
        Me.GroupSelListino.Controls.Add(Me.ComboExpListePrezzi)
        Me.GroupSelListino.Controls.Add(Me.Label1)
        Me.GroupSelListino.Controls.Add(Me.ComboExpLingua)
        Me.GroupSelListino.Controls.Add(Me.labLinguaExcel)
        Me.GroupSelListino.Controls.Add(Me.ComboExpAnno)
        Me.GroupSelListino.Location = New System.Drawing.Point(8, 0)
        Me.GroupSelListino.Name = "GroupSelListino"
        Me.GroupSelListino.Size = New System.Drawing.Size(976, 63)
        Me.GroupSelListino.TabIndex = 0
        Me.GroupSelListino.TabStop = False
        Me.GroupSelListino.Text = "Preisliste"
        '
        'butOpenImportData
        '
        Me.butOpenImportData.Location = New System.Drawing.Point(862, 18)
        Me.butOpenImportData.Name = "butOpenImportData"
        Me.butOpenImportData.Size = New System.Drawing.Size(108, 37)
        Me.butOpenImportData.TabIndex = 26
        Me.butOpenImportData.Text = "Preise Dateien anzeigen"
        Me.butOpenImportData.UseVisualStyleBackColor = True
        '
        'labExpAnno
        '
        Me.labExpAnno.AutoSize = True
        Me.labExpAnno.Location = New System.Drawing.Point(496, 20)
        Me.labExpAnno.Name = "labExpAnno"
        Me.labExpAnno.Size = New System.Drawing.Size(78, 13)
        Me.labExpAnno.TabIndex = 7
        Me.labExpAnno.Text = "Periode-Jahr"
        '
        'labCliente
        '
        Me.labCliente.AutoSize = True
        Me.labCliente.Location = New System.Drawing.Point(11, 18)
        Me.labCliente.Name = "labCliente"
        Me.labCliente.Size = New System.Drawing.Size(210, 13)
        Me.labCliente.TabIndex = 4
        Me.labCliente.Text = "Preisliste und Sprache vom Kunden"
        '
        'ComboExpCliente
        '
        Me.ComboExpCliente.DataSource = Me.ClientiBindingSource
        Me.ComboExpCliente.DisplayMember = "RagioneSoc"
        Me.ComboExpCliente.FormattingEnabled = True
        Me.ComboExpCliente.Location = New System.Drawing.Point(14, 34)
        Me.ComboExpCliente.Name = "ComboExpCliente"
        Me.ComboExpCliente.Size = New System.Drawing.Size(275, 21)
        Me.ComboExpCliente.TabIndex = 0
        Me.ComboExpCliente.ValueMember = "ID"
        '
        'ClientiBindingSource
        '
        Me.ClientiBindingSource.DataMember = "Clienti"
        Me.ClientiBindingSource.DataSource = Me.DsPrezzi1
        '
        'ComboExpListePrezzi
        '
        Me.ComboExpListePrezzi.DataSource = Me.DsPrezzi1.TabListePrezzi
        Me.ComboExpListePrezzi.DisplayMember = "ID"
        Me.ComboExpListePrezzi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExpListePrezzi.Location = New System.Drawing.Point(301, 34)
        Me.ComboExpListePrezzi.Name = "ComboExpListePrezzi"
        Me.ComboExpListePrezzi.Size = New System.Drawing.Size(85, 21)
        Me.ComboExpListePrezzi.TabIndex = 1
        Me.ComboExpListePrezzi.ValueMember = "ID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(301, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Preisliste"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboExpLingua
        '
        Me.ComboExpLingua.Items.AddRange(New Object() {"Deutsch", "Italiano", "English", "Espanol", "Francais"})
        Me.ComboExpLingua.Location = New System.Drawing.Point(392, 34)
        Me.ComboExpLingua.Name = "ComboExpLingua"
        Me.ComboExpLingua.Size = New System.Drawing.Size(101, 21)
        Me.ComboExpLingua.TabIndex = 2
        '
        'labLinguaExcel
        '
        Me.labLinguaExcel.Location = New System.Drawing.Point(391, 16)
        Me.labLinguaExcel.Name = "labLinguaExcel"
        Me.labLinguaExcel.Size = New System.Drawing.Size(80, 17)
        Me.labLinguaExcel.TabIndex = 6
        Me.labLinguaExcel.Text = "Sprache"
        Me.labLinguaExcel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboExpAnno
        '
        Me.ComboExpAnno.Items.AddRange(New Object() {"laufende Preise", "Preise Vorperiode", "Preise Vorvorperiode", "Zwischenspeicher"})
        Me.ComboExpAnno.Location = New System.Drawing.Point(499, 34)
        Me.ComboExpAnno.Name = "ComboExpAnno"
        Me.ComboExpAnno.Size = New System.Drawing.Size(178, 21)
        Me.ComboExpAnno.TabIndex = 3
        '
        'labInfo1Export
        '
        Me.labInfo1Export.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfo1Export.BackColor = System.Drawing.Color.LemonChiffon
        Me.labInfo1Export.Location = New System.Drawing.Point(309, 66)
        Me.labInfo1Export.Name = "labInfo1Export"
        Me.labInfo1Export.Size = New System.Drawing.Size(675, 53)
        Me.labInfo1Export.TabIndex = 48
        Me.labInfo1Export.Text = resources.GetString("labInfo1Export.Text")
        Me.labInfo1Export.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.RoyalBlue
        Me.Panel1.Controls.Add(Me.labTotRigheEffettive)
        Me.Panel1.Controls.Add(Me.labTotRighe)
        Me.Panel1.Location = New System.Drawing.Point(309, 583)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(675, 38)
        Me.Panel1.TabIndex = 47
        '
        'labTotRigheEffettive
        '
        Me.labTotRigheEffettive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotRigheEffettive.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheEffettive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheEffettive.Location = New System.Drawing.Point(360, 8)
        Me.labTotRigheEffettive.Name = "labTotRigheEffettive"
        Me.labTotRigheEffettive.Size = New System.Drawing.Size(302, 22)
        Me.labTotRigheEffettive.TabIndex = 47
        Me.labTotRigheEffettive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotRighe
        '
        Me.labTotRighe.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRighe.Location = New System.Drawing.Point(12, 8)
        Me.labTotRighe.Name = "labTotRighe"
        Me.labTotRighe.Size = New System.Drawing.Size(300, 22)
        Me.labTotRighe.TabIndex = 46
        Me.labTotRighe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butStandardExportOptions
        '
        Me.butStandardExportOptions.BackColor = System.Drawing.Color.Bisque
        Me.butStandardExportOptions.Location = New System.Drawing.Point(8, 619)
        Me.butStandardExportOptions.Name = "butStandardExportOptions"
        Me.butStandardExportOptions.Size = New System.Drawing.Size(295, 26)
        Me.butStandardExportOptions.TabIndex = 45
        Me.butStandardExportOptions.Text = "Einstellungen als Standard speichern"
        Me.butStandardExportOptions.UseVisualStyleBackColor = True
        '
        'CheckCompoPrezzo0NoMsgExp
        '
        Me.CheckCompoPrezzo0NoMsgExp.Location = New System.Drawing.Point(8, 585)
        Me.CheckCompoPrezzo0NoMsgExp.Name = "CheckCompoPrezzo0NoMsgExp"
        Me.CheckCompoPrezzo0NoMsgExp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckCompoPrezzo0NoMsgExp.Size = New System.Drawing.Size(295, 32)
        Me.CheckCompoPrezzo0NoMsgExp.TabIndex = 44
        Me.CheckCompoPrezzo0NoMsgExp.Text = "Warnung bei Nullpreise im Sammelkodex ausschalten"
        '
        'DataGridExport
        '
        Me.DataGridExport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridExport.CaptionText = "Aufteilungstabelle der Exportdateien"
        Me.DataGridExport.DataMember = "TblExport"
        Me.DataGridExport.DataSource = Me.DsPExchange1
        Me.DataGridExport.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridExport.Location = New System.Drawing.Point(309, 262)
        Me.DataGridExport.Name = "DataGridExport"
        Me.DataGridExport.ReadOnly = True
        Me.DataGridExport.Size = New System.Drawing.Size(675, 324)
        Me.DataGridExport.TabIndex = 43
        Me.DataGridExport.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.DataGridExport, "klicken Sie im Tabellenkopf")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGridExport
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridBoolColumn1})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "TblExport"
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "von Gruppe"
        Me.DataGridTextBoxColumn2.MappingName = "DaGruppo"
        Me.DataGridTextBoxColumn2.Width = 180
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "bis Gruppe"
        Me.DataGridTextBoxColumn3.MappingName = "AGruppo"
        Me.DataGridTextBoxColumn3.Width = 180
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Preise-Bild."
        Me.DataGridTextBoxColumn4.MappingName = "NumRighe"
        Me.DataGridTextBoxColumn4.Width = 76
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Ausgabe in Datei"
        Me.DataGridTextBoxColumn5.MappingName = "FileName"
        Me.DataGridTextBoxColumn5.Width = 118
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "exportiert"
        Me.DataGridBoolColumn1.MappingName = "IsExported"
        Me.DataGridBoolColumn1.Width = 64
        '
        'GroupExportGo
        '
        Me.GroupExportGo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupExportGo.Controls.Add(Me.Label3)
        Me.GroupExportGo.Controls.Add(Me.butExportCloud)
        Me.GroupExportGo.Controls.Add(Me.butExportPath)
        Me.GroupExportGo.Controls.Add(Me.labExportPath)
        Me.GroupExportGo.Controls.Add(Me.txbExportPath)
        Me.GroupExportGo.Controls.Add(Me.butShowImportData)
        Me.GroupExportGo.Controls.Add(Me.NumericSplitExport)
        Me.GroupExportGo.Controls.Add(Me.labPrezziSplitConut)
        Me.GroupExportGo.Controls.Add(Me.butExport)
        Me.GroupExportGo.Controls.Add(Me.labForSigla)
        Me.GroupExportGo.Controls.Add(Me.ComboForSigla)
        Me.GroupExportGo.Location = New System.Drawing.Point(309, 160)
        Me.GroupExportGo.Name = "GroupExportGo"
        Me.GroupExportGo.Size = New System.Drawing.Size(675, 96)
        Me.GroupExportGo.TabIndex = 5
        Me.GroupExportGo.TabStop = False
        Me.GroupExportGo.Text = "Export"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LemonChiffon
        Me.Label3.Location = New System.Drawing.Point(73, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(338, 19)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Aktuelle Datenexportversion = 5.0"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butExportCloud
        '
        Me.butExportCloud.BackColor = System.Drawing.Color.LawnGreen
        Me.butExportCloud.Location = New System.Drawing.Point(561, 15)
        Me.butExportCloud.Name = "butExportCloud"
        Me.butExportCloud.Size = New System.Drawing.Size(108, 50)
        Me.butExportCloud.TabIndex = 26
        Me.butExportCloud.Text = "Upload to Cloud"
        Me.ToolTip1.SetToolTip(Me.butExportCloud, "Ladet die Exportdateien vom gewünschten Ordner in die Cloud hoch.")
        Me.butExportCloud.UseVisualStyleBackColor = False
        '
        'butExportPath
        '
        Me.butExportPath.Location = New System.Drawing.Point(417, 47)
        Me.butExportPath.Name = "butExportPath"
        Me.butExportPath.Size = New System.Drawing.Size(31, 23)
        Me.butExportPath.TabIndex = 25
        Me.butExportPath.Text = "..."
        Me.butExportPath.UseVisualStyleBackColor = True
        '
        'labExportPath
        '
        Me.labExportPath.AutoSize = True
        Me.labExportPath.Location = New System.Drawing.Point(5, 50)
        Me.labExportPath.Name = "labExportPath"
        Me.labExportPath.Size = New System.Drawing.Size(62, 13)
        Me.labExportPath.TabIndex = 24
        Me.labExportPath.Text = "Dateipfad"
        '
        'txbExportPath
        '
        Me.txbExportPath.Location = New System.Drawing.Point(73, 47)
        Me.txbExportPath.Name = "txbExportPath"
        Me.txbExportPath.ReadOnly = True
        Me.txbExportPath.Size = New System.Drawing.Size(338, 21)
        Me.txbExportPath.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.txbExportPath, "Ordner, wo die Exportdateien abgelegt werden.")
        '
        'butShowImportData
        '
        Me.butShowImportData.Enabled = False
        Me.butShowImportData.Location = New System.Drawing.Point(455, 66)
        Me.butShowImportData.Name = "butShowImportData"
        Me.butShowImportData.Size = New System.Drawing.Size(214, 24)
        Me.butShowImportData.TabIndex = 22
        Me.butShowImportData.Text = "Preise anzeigen"
        Me.butShowImportData.UseVisualStyleBackColor = True
        '
        'NumericSplitExport
        '
        Me.NumericSplitExport.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericSplitExport.Location = New System.Drawing.Point(387, 17)
        Me.NumericSplitExport.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericSplitExport.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericSplitExport.Name = "NumericSplitExport"
        Me.NumericSplitExport.Size = New System.Drawing.Size(62, 21)
        Me.NumericSplitExport.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.NumericSplitExport, "Aufteilung in mehreren Exportdatein wenn die Preiseanzahl" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "folgenden Wert überschreitet (ein" &
        "zelne Gruppen können" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nicht aufgeteilt werden, auch wenn sie den Wert überschr.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.NumericSplitExport.Value = New Decimal(New Integer() {5000, 0, 0, 0})
        '
        'labPrezziSplitConut
        '
        Me.labPrezziSplitConut.AutoSize = True
        Me.labPrezziSplitConut.Location = New System.Drawing.Point(190, 11)
        Me.labPrezziSplitConut.Name = "labPrezziSplitConut"
        Me.labPrezziSplitConut.Size = New System.Drawing.Size(191, 26)
        Me.labPrezziSplitConut.TabIndex = 21
        Me.labPrezziSplitConut.Text = "Schwellenwert für die Aufteilung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in mehreren Exportdatein" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ToolTip1.SetToolTip(Me.labPrezziSplitConut, "Aufteilung in mehreren Exportdatein wenn die Preiseanzahl" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "folgenden Wert überschreitet (ein" &
        "zelne Gruppen können" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nicht aufgeteilt werden, auch wenn sie den Wert überschr.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'butExport
        '
        Me.butExport.BackColor = System.Drawing.Color.LawnGreen
        Me.butExport.Location = New System.Drawing.Point(455, 15)
        Me.butExport.Name = "butExport"
        Me.butExport.Size = New System.Drawing.Size(100, 50)
        Me.butExport.TabIndex = 3
        Me.butExport.Text = "Export"
        Me.ToolTip1.SetToolTip(Me.butExport, "Erstellt die Exportdateien im gewünschten Ordner")
        Me.butExport.UseVisualStyleBackColor = False
        '
        'labForSigla
        '
        Me.labForSigla.AutoSize = True
        Me.labForSigla.Location = New System.Drawing.Point(6, 19)
        Me.labForSigla.Name = "labForSigla"
        Me.labForSigla.Size = New System.Drawing.Size(61, 13)
        Me.labForSigla.TabIndex = 1
        Me.labForSigla.Text = "Ausgeber"
        Me.labForSigla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboForSigla
        '
        Me.ComboForSigla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboForSigla.Location = New System.Drawing.Point(73, 16)
        Me.ComboForSigla.Name = "ComboForSigla"
        Me.ComboForSigla.Size = New System.Drawing.Size(106, 21)
        Me.ComboForSigla.TabIndex = 0
        '
        'GroupTipoOutput
        '
        Me.GroupTipoOutput.Controls.Add(Me.RadioFormatJpg)
        Me.GroupTipoOutput.Controls.Add(Me.GroupExcelOptions)
        Me.GroupTipoOutput.Controls.Add(Me.RadioFormatExcel)
        Me.GroupTipoOutput.Controls.Add(Me.GroupSelImmagini)
        Me.GroupTipoOutput.Controls.Add(Me.RadioFormatXml)
        Me.GroupTipoOutput.Location = New System.Drawing.Point(8, 184)
        Me.GroupTipoOutput.Name = "GroupTipoOutput"
        Me.GroupTipoOutput.Size = New System.Drawing.Size(295, 304)
        Me.GroupTipoOutput.TabIndex = 2
        Me.GroupTipoOutput.TabStop = False
        Me.GroupTipoOutput.Text = "Ausagbeformat"
        '
        'RadioFormatJpg
        '
        Me.RadioFormatJpg.AutoSize = True
        Me.RadioFormatJpg.Location = New System.Drawing.Point(10, 69)
        Me.RadioFormatJpg.Name = "RadioFormatJpg"
        Me.RadioFormatJpg.Size = New System.Drawing.Size(245, 17)
        Me.RadioFormatJpg.TabIndex = 47
        Me.RadioFormatJpg.Text = ".Jpg Dateien (Bilder und Preistabellen)"
        '
        'GroupExcelOptions
        '
        Me.GroupExcelOptions.Controls.Add(Me.Radio1SheetXGruppo)
        Me.GroupExcelOptions.Controls.Add(Me.Radio1SheetOnly)
        Me.GroupExcelOptions.Location = New System.Drawing.Point(6, 229)
        Me.GroupExcelOptions.Name = "GroupExcelOptions"
        Me.GroupExcelOptions.Size = New System.Drawing.Size(283, 69)
        Me.GroupExcelOptions.TabIndex = 2
        Me.GroupExcelOptions.TabStop = False
        Me.GroupExcelOptions.Text = "Excel Datei Optionen"
        '
        'Radio1SheetXGruppo
        '
        Me.Radio1SheetXGruppo.Location = New System.Drawing.Point(8, 40)
        Me.Radio1SheetXGruppo.Name = "Radio1SheetXGruppo"
        Me.Radio1SheetXGruppo.Size = New System.Drawing.Size(224, 18)
        Me.Radio1SheetXGruppo.TabIndex = 3
        Me.Radio1SheetXGruppo.Text = "eine Tabelle pro Gruppe"
        '
        'Radio1SheetOnly
        '
        Me.Radio1SheetOnly.Location = New System.Drawing.Point(8, 16)
        Me.Radio1SheetOnly.Name = "Radio1SheetOnly"
        Me.Radio1SheetOnly.Size = New System.Drawing.Size(224, 18)
        Me.Radio1SheetOnly.TabIndex = 2
        Me.Radio1SheetOnly.Text = "alle Gruppen in einer Tabelle"
        '
        'RadioFormatExcel
        '
        Me.RadioFormatExcel.AutoSize = True
        Me.RadioFormatExcel.Location = New System.Drawing.Point(10, 46)
        Me.RadioFormatExcel.Name = "RadioFormatExcel"
        Me.RadioFormatExcel.Size = New System.Drawing.Size(89, 17)
        Me.RadioFormatExcel.TabIndex = 1
        Me.RadioFormatExcel.Text = "Excel Datei"
        '
        'GroupSelImmagini
        '
        Me.GroupSelImmagini.Controls.Add(Me.CheckExpModInfoDeu)
        Me.GroupSelImmagini.Controls.Add(Me.CheckExpNoProprieta)
        Me.GroupSelImmagini.Controls.Add(Me.RadioNoPictures)
        Me.GroupSelImmagini.Controls.Add(Me.RadioPictureXml)
        Me.GroupSelImmagini.Location = New System.Drawing.Point(6, 113)
        Me.GroupSelImmagini.Name = "GroupSelImmagini"
        Me.GroupSelImmagini.Size = New System.Drawing.Size(283, 110)
        Me.GroupSelImmagini.TabIndex = 3
        Me.GroupSelImmagini.TabStop = False
        Me.GroupSelImmagini.Text = "XML-Datei Optionen"
        '
        'CheckExpModInfoDeu
        '
        Me.CheckExpModInfoDeu.AutoSize = True
        Me.CheckExpModInfoDeu.Location = New System.Drawing.Point(8, 86)
        Me.CheckExpModInfoDeu.Name = "CheckExpModInfoDeu"
        Me.CheckExpModInfoDeu.Size = New System.Drawing.Size(141, 17)
        Me.CheckExpModInfoDeu.TabIndex = 5
        Me.CheckExpModInfoDeu.Text = "nur Modellinfos-DEU"
        Me.ToolTip1.SetToolTip(Me.CheckExpModInfoDeu, "nur Modellinfos in deutscher Sprache, keine Modelleigenschaften")
        Me.CheckExpModInfoDeu.UseVisualStyleBackColor = True
        '
        'CheckExpNoProprieta
        '
        Me.CheckExpNoProprieta.AutoSize = True
        Me.CheckExpNoProprieta.Location = New System.Drawing.Point(8, 63)
        Me.CheckExpNoProprieta.Name = "CheckExpNoProprieta"
        Me.CheckExpNoProprieta.Size = New System.Drawing.Size(176, 17)
        Me.CheckExpNoProprieta.TabIndex = 46
        Me.CheckExpNoProprieta.Text = "keine Modelleigenschaften"
        Me.ToolTip1.SetToolTip(Me.CheckExpNoProprieta, "und keine Modellinfos-DEU auch wenn gewählt")
        Me.CheckExpNoProprieta.UseVisualStyleBackColor = True
        '
        'RadioNoPictures
        '
        Me.RadioNoPictures.AutoSize = True
        Me.RadioNoPictures.Location = New System.Drawing.Point(8, 16)
        Me.RadioNoPictures.Name = "RadioNoPictures"
        Me.RadioNoPictures.Size = New System.Drawing.Size(93, 17)
        Me.RadioNoPictures.TabIndex = 4
        Me.RadioNoPictures.Text = "keine Bilder"
        '
        'RadioPictureXml
        '
        Me.RadioPictureXml.AutoSize = True
        Me.RadioPictureXml.Location = New System.Drawing.Point(8, 40)
        Me.RadioPictureXml.Name = "RadioPictureXml"
        Me.RadioPictureXml.Size = New System.Drawing.Size(233, 17)
        Me.RadioPictureXml.TabIndex = 2
        Me.RadioPictureXml.Text = "Bilder eingebunden in der XML-Datei"
        Me.ToolTip1.SetToolTip(Me.RadioPictureXml, "Mit dieser Option werden alle Hauptbilder und Ausführungsbilder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "als Iconen und tie" &
        "fe Auflösung exportiert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ideal für den Import im Simoart  Programm")
        '
        'RadioFormatXml
        '
        Me.RadioFormatXml.AutoSize = True
        Me.RadioFormatXml.Location = New System.Drawing.Point(10, 23)
        Me.RadioFormatXml.Name = "RadioFormatXml"
        Me.RadioFormatXml.Size = New System.Drawing.Size(156, 17)
        Me.RadioFormatXml.TabIndex = 0
        Me.RadioFormatXml.Text = "XML-Datei (empfohlen)"
        '
        'GroupSelPrezzi
        '
        Me.GroupSelPrezzi.Controls.Add(Me.ComboExpVisibilita)
        Me.GroupSelPrezzi.Controls.Add(Me.RadioSelVisibilita)
        Me.GroupSelPrezzi.Controls.Add(Me.ComboExpFornitore)
        Me.GroupSelPrezzi.Controls.Add(Me.labFornitoreExport)
        Me.GroupSelPrezzi.Controls.Add(Me.RadioSelFornitore)
        Me.GroupSelPrezzi.Controls.Add(Me.RadioSelListino)
        Me.GroupSelPrezzi.Controls.Add(Me.ComboExpListino)
        Me.GroupSelPrezzi.Controls.Add(Me.labListinoExport)
        Me.GroupSelPrezzi.Location = New System.Drawing.Point(8, 66)
        Me.GroupSelPrezzi.Name = "GroupSelPrezzi"
        Me.GroupSelPrezzi.Size = New System.Drawing.Size(295, 118)
        Me.GroupSelPrezzi.TabIndex = 1
        Me.GroupSelPrezzi.TabStop = False
        Me.GroupSelPrezzi.Text = "Preise"
        '
        'ComboExpVisibilita
        '
        Me.ComboExpVisibilita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExpVisibilita.FormattingEnabled = True
        Me.ComboExpVisibilita.Items.AddRange(New Object() {"Preisliste", "Internet"})
        Me.ComboExpVisibilita.Location = New System.Drawing.Point(140, 92)
        Me.ComboExpVisibilita.Name = "ComboExpVisibilita"
        Me.ComboExpVisibilita.Size = New System.Drawing.Size(149, 21)
        Me.ComboExpVisibilita.TabIndex = 41
        '
        'RadioSelVisibilita
        '
        Me.RadioSelVisibilita.AutoSize = True
        Me.RadioSelVisibilita.Location = New System.Drawing.Point(10, 94)
        Me.RadioSelVisibilita.Name = "RadioSelVisibilita"
        Me.RadioSelVisibilita.Size = New System.Drawing.Size(124, 17)
        Me.RadioSelVisibilita.TabIndex = 40
        Me.RadioSelVisibilita.Text = "nach Sichtbarkeit"
        '
        'ComboExpFornitore
        '
        Me.ComboExpFornitore.DataSource = Me.DsPrezzi1.Fornitori
        Me.ComboExpFornitore.DisplayMember = "RagioneSoc"
        Me.ComboExpFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExpFornitore.Location = New System.Drawing.Point(32, 68)
        Me.ComboExpFornitore.Name = "ComboExpFornitore"
        Me.ComboExpFornitore.Size = New System.Drawing.Size(257, 21)
        Me.ComboExpFornitore.TabIndex = 1
        Me.ComboExpFornitore.ValueMember = "ID"
        '
        'labFornitoreExport
        '
        Me.labFornitoreExport.AutoSize = True
        Me.labFornitoreExport.Location = New System.Drawing.Point(32, 52)
        Me.labFornitoreExport.Name = "labFornitoreExport"
        Me.labFornitoreExport.Size = New System.Drawing.Size(102, 13)
        Me.labFornitoreExport.TabIndex = 39
        Me.labFornitoreExport.Text = "nach Lieferanten"
        '
        'RadioSelFornitore
        '
        Me.RadioSelFornitore.Location = New System.Drawing.Point(10, 69)
        Me.RadioSelFornitore.Name = "RadioSelFornitore"
        Me.RadioSelFornitore.Size = New System.Drawing.Size(16, 16)
        Me.RadioSelFornitore.TabIndex = 38
        '
        'RadioSelListino
        '
        Me.RadioSelListino.Location = New System.Drawing.Point(10, 28)
        Me.RadioSelListino.Name = "RadioSelListino"
        Me.RadioSelListino.Size = New System.Drawing.Size(16, 16)
        Me.RadioSelListino.TabIndex = 0
        '
        'ComboExpListino
        '
        Me.ComboExpListino.DataSource = Me.DsPrezzi1.Listini
        Me.ComboExpListino.DisplayMember = "ID"
        Me.ComboExpListino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExpListino.Location = New System.Drawing.Point(32, 28)
        Me.ComboExpListino.Name = "ComboExpListino"
        Me.ComboExpListino.Size = New System.Drawing.Size(257, 21)
        Me.ComboExpListino.TabIndex = 0
        Me.ComboExpListino.ValueMember = "ID"
        '
        'labListinoExport
        '
        Me.labListinoExport.AutoSize = True
        Me.labListinoExport.Location = New System.Drawing.Point(32, 12)
        Me.labListinoExport.Name = "labListinoExport"
        Me.labListinoExport.Size = New System.Drawing.Size(131, 13)
        Me.labListinoExport.TabIndex = 36
        Me.labListinoExport.Text = "nach Preislistenlayout"
        '
        'ProgressBarExport
        '
        Me.ProgressBarExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarExport.Location = New System.Drawing.Point(309, 629)
        Me.ProgressBarExport.Name = "ProgressBarExport"
        Me.ProgressBarExport.Size = New System.Drawing.Size(675, 16)
        Me.ProgressBarExport.Step = 1
        Me.ProgressBarExport.TabIndex = 24
        '
        'DataViewImportaData
        '
        Me.DataViewImportaData.Table = Me.DsPExchange1.ImportData
        '
        'daArtDetail
        '
        Me.daArtDetail.SelectCommand = Me.SqlSelectCommand6
        Me.daArtDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ArtDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = resources.GetString("SqlSelectCommand6.CommandText")
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        Me.SqlSelectCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 32, "Gruppo")})
        '
        'daFornitori
        '
        Me.daFornitori.SelectCommand = Me.SqlSelectCommand7
        Me.daFornitori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Fornitori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT ID, DittaID, Status, RagioneSoc, CliForSiglaID FROM Fornitori WHERE (Stat" & _
            "us = 0 OR Status = 128) AND (CliFor" & _
            "SiglaID IS NOT NULL)"
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        '
        'daColori
        '
        Me.daColori.SelectCommand = Me.SqlSelectCommand10
        Me.daColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ID", "ID")})})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT DescIta, DescDeu, DescEng, DescEsp, DescFra, ID FROM TabColori"
        Me.SqlSelectCommand10.Connection = Me.SqlConn
        '
        'daSelArt
        '
        Me.daSelArt.SelectCommand = Me.SqlSelectCommand5
        Me.daSelArt.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArt", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("ForID", "ForID")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT ModID, FotoIco, MisID, Gruppo, CodControl, DescIta, DescDeu, DescEng, Des" & _
            "cEsp, DescFra, ForID FROM SelArt"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'daListini
        '
        Me.daListini.SelectCommand = Me.SqlSelectCommand4
        Me.daListini.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Listini", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("Margini", "Margini"), New System.Data.Common.DataColumnMapping("HeaderPath", "HeaderPath"), New System.Data.Common.DataColumnMapping("CopertinaPath", "CopertinaPath"), New System.Data.Common.DataColumnMapping("Copertina1Path", "Copertina1Path"), New System.Data.Common.DataColumnMapping("PaginaPath", "PaginaPath"), New System.Data.Common.DataColumnMapping("Pagina1Path", "Pagina1Path"), New System.Data.Common.DataColumnMapping("RetroPath", "RetroPath"), New System.Data.Common.DataColumnMapping("HTextIta", "HTextIta"), New System.Data.Common.DataColumnMapping("HTextDeu", "HTextDeu"), New System.Data.Common.DataColumnMapping("HTextEng", "HTextEng"), New System.Data.Common.DataColumnMapping("HTextEsp", "HTextEsp"), New System.Data.Common.DataColumnMapping("HTextFra", "HTextFra"), New System.Data.Common.DataColumnMapping("FTextIta", "FTextIta"), New System.Data.Common.DataColumnMapping("FTextDeu", "FTextDeu"), New System.Data.Common.DataColumnMapping("FTextEng", "FTextEng"), New System.Data.Common.DataColumnMapping("FTextEsp", "FTextEsp"), New System.Data.Common.DataColumnMapping("FTextFra", "FTextFra"), New System.Data.Common.DataColumnMapping("HeaderFont", "HeaderFont"), New System.Data.Common.DataColumnMapping("FooterFont", "FooterFont")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = resources.GetString("SqlSelectCommand4.CommandText")
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daListiniDetail
        '
        Me.daListiniDetail.SelectCommand = Me.SqlSelectCommand8
        Me.daListiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ListiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ListinoID", "ListinoID"), New System.Data.Common.DataColumnMapping("Ordine", "Ordine"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("FotoZoom", "FotoZoom"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("FotoGruppoPath", "FotoGruppoPath"), New System.Data.Common.DataColumnMapping("Opzioni", "Opzioni")})})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom, Fo" & _
            "nt, FotoGruppoPath, Opzioni FROM ListiniDetail WHERE (ListinoID = @ListinoID)"
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        Me.SqlSelectCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID")})
        '
        'FontDialog1
        '
        Me.FontDialog1.ShowColor = True
        Me.FontDialog1.ShowHelp = True
        '
        'daMisure
        '
        Me.daMisure.SelectCommand = Me.SqlSelectCommand9
        Me.daMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch")})})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT        ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, MisCm, MisInc" & _
            "h" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabMisure"
        Me.SqlSelectCommand9.Connection = Me.SqlConn
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListePrezzi, Me.MenuListini, Me.MenuListiniDetail, Me.MenuPrezziElab, Me.MenuStampaListini, Me.MenuImpostazioni})
        '
        'MenuListePrezzi
        '
        Me.MenuListePrezzi.Index = 0
        Me.MenuListePrezzi.Text = "Preislistentabelle"
        '
        'MenuListini
        '
        Me.MenuListini.Index = 1
        Me.MenuListini.Text = "Tabelle Preislistenlayout"
        '
        'MenuListiniDetail
        '
        Me.MenuListiniDetail.Index = 2
        Me.MenuListiniDetail.Text = "Tabelle Preislistenzusammensetzung"
        '
        'MenuPrezziElab
        '
        Me.MenuPrezziElab.Index = 3
        Me.MenuPrezziElab.Text = "Bearbeiten"
        '
        'MenuStampaListini
        '
        Me.MenuStampaListini.Index = 4
        Me.MenuStampaListini.Text = "Personalisierter Preislistendruck"
        '
        'MenuImpostazioni
        '
        Me.MenuImpostazioni.Index = 5
        Me.MenuImpostazioni.Text = "Einstellungen ..."
        '
        'daImportData
        '
        Me.daImportData.SelectCommand = Me.SqlSelectCommand11
        Me.daImportData.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportData", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SupplierID", "SupplierID"), New System.Data.Common.DataColumnMapping("ModelID", "ModelID"), New System.Data.Common.DataColumnMapping("SizeID", "SizeID"), New System.Data.Common.DataColumnMapping("ColorID", "ColorID"), New System.Data.Common.DataColumnMapping("Price", "Price"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColorIta", "ColorIta"), New System.Data.Common.DataColumnMapping("ColorDeu", "ColorDeu"), New System.Data.Common.DataColumnMapping("ColorEng", "ColorEng"), New System.Data.Common.DataColumnMapping("ColorEsp", "ColorEsp"), New System.Data.Common.DataColumnMapping("ColorFra", "ColorFra"), New System.Data.Common.DataColumnMapping("GroupIta", "GroupIta"), New System.Data.Common.DataColumnMapping("GroupDeu", "GroupDeu"), New System.Data.Common.DataColumnMapping("GroupEng", "GroupEng"), New System.Data.Common.DataColumnMapping("GroupEsp", "GroupEsp"), New System.Data.Common.DataColumnMapping("GroupFra", "GroupFra"), New System.Data.Common.DataColumnMapping("SizeCm", "SizeCm"), New System.Data.Common.DataColumnMapping("SizeInch", "SizeInch"), New System.Data.Common.DataColumnMapping("Property", "Property"), New System.Data.Common.DataColumnMapping("Version", "Version")})})
        '
        'SqlSelectCommand11
        '
        Me.SqlSelectCommand11.CommandText = resources.GetString("SqlSelectCommand11.CommandText")
        Me.SqlSelectCommand11.Connection = Me.SqlConn
        '
        'daImportImage
        '
        Me.daImportImage.SelectCommand = Me.SqlSelectCommand13
        Me.daImportImage.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportImage", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModelID", "ModelID"), New System.Data.Common.DataColumnMapping("ColorID", "ColorID"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoCol", "FotoCol"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid")})})
        '
        'SqlSelectCommand13
        '
        Me.SqlSelectCommand13.CommandText = "SELECT ModelID, ColorID, FotoIco, FotoCol, FotoLow, FotoMid FROM ImportImage"
        Me.SqlSelectCommand13.Connection = Me.SqlConn
        '
        'daSelImportData
        '
        Me.daSelImportData.SelectCommand = Me.SqlSelectCommand12
        Me.daSelImportData.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelImportData", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("PrezzoA1", "PrezzoA1"), New System.Data.Common.DataColumnMapping("PrezzoA2", "PrezzoA2"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("Proprieta", "Proprieta"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("UnitaMis", "UnitaMis")})})
        '
        'SqlSelectCommand12
        '
        Me.SqlSelectCommand12.CommandText = resources.GetString("SqlSelectCommand12.CommandText")
        Me.SqlSelectCommand12.Connection = Me.SqlConn
        Me.SqlSelectCommand12.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 10, "TabID")})
        '
        'SqlSelectCommand14
        '
        Me.SqlSelectCommand14.CommandText = "SELECT        ID, RagioneSoc, Lingua, Listino" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            Clienti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE     " & _
            "   (NOT (Lingua IS NULL)) AND (NOT (Listino IS NULL)) AND (Status < 2)"
        Me.SqlSelectCommand14.Connection = Me.SqlConn
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand14
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Listino", "Listino")})})
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(683, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 35)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Layout-Optionen stellen Sie im Raster Preislisten ein"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrezziForm
        '
        Me.AcceptButton = Me.butSelGrupOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1000, 677)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "PrezziForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preise"
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPrezzi.ResumeLayout(False)
        Me.TabPrezzi.PerformLayout()
        CType(Me.DataGridViewPrez, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        Me.GroupPrezzi.ResumeLayout(False)
        Me.GroupPrezzi.PerformLayout()
        CType(Me.DataViewForPriceSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabListini.ResumeLayout(False)
        Me.GroupLayoutOptions.ResumeLayout(False)
        Me.GroupLayoutOptions.PerformLayout()
        Me.GroupColori.ResumeLayout(False)
        Me.GroupColori.PerformLayout()
        CType(Me.DataGridListiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewListiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabExport.ResumeLayout(False)
        Me.TabExport.PerformLayout()
        CType(Me.DataGridPrezziExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPExchange1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSelListino.ResumeLayout(False)
        Me.GroupSelListino.PerformLayout()
        CType(Me.ClientiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        ' The sort is set after its EndInit: Mono's BindingSource rejects a sort while it is being initialised.
        Me.ClientiBindingSource.Sort = "RagioneSoc"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupExportGo.ResumeLayout(False)
        Me.GroupExportGo.PerformLayout()
        CType(Me.NumericSplitExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupTipoOutput.ResumeLayout(False)
        Me.GroupTipoOutput.PerformLayout()
        Me.GroupExcelOptions.ResumeLayout(False)
        Me.GroupSelImmagini.ResumeLayout(False)
        Me.GroupSelImmagini.PerformLayout()
        Me.GroupSelPrezzi.ResumeLayout(False)
        Me.GroupSelPrezzi.PerformLayout()
        CType(Me.DataViewImportaData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
