Partial Class BvImportForm
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BvImportForm))
        Me.GroupFornitore = New System.Windows.Forms.GroupBox()
        Me.CheckOverwriteProprieta = New System.Windows.Forms.CheckBox()
        Me.CheckNoUpdImages = New System.Windows.Forms.CheckBox()
        Me.RadioSoloPrezziCodProprio = New System.Windows.Forms.RadioButton()
        Me.CheckOverwriteDesc = New System.Windows.Forms.CheckBox()
        Me.labRagioneSoc = New System.Windows.Forms.Label()
        Me.labListino = New System.Windows.Forms.Label()
        Me.ComboListino = New System.Windows.Forms.ComboBox()
        Me.DsImport1 = New IxriLin.dsImport()
        Me.RadioSoloPrezzi = New System.Windows.Forms.RadioButton()
        Me.RadioArticoliNuovi = New System.Windows.Forms.RadioButton()
        Me.GroupModeNewArt = New System.Windows.Forms.GroupBox()
        Me.RadioForID = New System.Windows.Forms.RadioButton()
        Me.RadioForSigla = New System.Windows.Forms.RadioButton()
        Me.CheckPrezzoNoZero = New System.Windows.Forms.CheckBox()
        Me.labCliForSiglaID = New System.Windows.Forms.Label()
        Me.labForSiglaInfo = New System.Windows.Forms.Label()
        Me.ComboFornitore = New System.Windows.Forms.ComboBox()
        Me.txbSheetName = New System.Windows.Forms.TextBox()
        Me.NumericUpDownA = New System.Windows.Forms.NumericUpDown()
        Me.labMisA = New System.Windows.Forms.Label()
        Me.labMisda = New System.Windows.Forms.Label()
        Me.NumericUpDownDa = New System.Windows.Forms.NumericUpDown()
        Me.butSelectOK = New System.Windows.Forms.Button()
        Me.DataGridColori = New System.Windows.Forms.DataGrid()
        Me.DataViewImportColori = New System.Data.DataView()
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBoxColumn1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridArt = New System.Windows.Forms.DataGrid()
        Me.DataViewArtDetail = New System.Data.DataView()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn24 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ProgressBarImp = New System.Windows.Forms.ProgressBar()
        Me.ButRejectIxsatra = New System.Windows.Forms.Button()
        Me.butSave = New System.Windows.Forms.Button()
        Me.DataGridPrezzi = New System.Windows.Forms.DataGrid()
        Me.DataViewPrezzi = New System.Data.DataView()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn23 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridMod = New System.Windows.Forms.DataGrid()
        Me.DataViewMod = New System.Data.DataView()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBoxColumn3 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn29 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn27 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn28 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.daModelli = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daArtDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.daColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtTipi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daArtMagaz = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daPrezzi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.OpenFileSource = New System.Windows.Forms.OpenFileDialog()
        Me.daArtImage = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daListePrezzi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butSostCarEnable = New System.Windows.Forms.Button()
        Me.butChkNewOldArt = New System.Windows.Forms.Button()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton()
        Me.ImageTools = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckConvertiSizeID = New System.Windows.Forms.CheckBox()
        Me.PanelXmlOptions = New System.Windows.Forms.Panel()
        Me.daArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.daFornitori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuListePrezzi = New System.Windows.Forms.MenuItem()
        Me.MenuTabArtGruppi = New System.Windows.Forms.MenuItem()
        Me.MenuTabColori = New System.Windows.Forms.MenuItem()
        Me.MenuTabMisure = New System.Windows.Forms.MenuItem()
        Me.MenuAnteprimaImport = New System.Windows.Forms.MenuItem()
        Me.MenuAttribuzioni = New System.Windows.Forms.MenuItem()
        Me.MenuImpostazioni = New System.Windows.Forms.MenuItem()
        Me.ListViewImport = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ImageSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupExcel = New System.Windows.Forms.GroupBox()
        Me.ComboExcelProp = New System.Windows.Forms.ComboBox()
        Me.butExcelOK = New System.Windows.Forms.Button()
        Me.DataGridGruppi = New System.Windows.Forms.DataGrid()
        Me.DataViewImportGruppi = New System.Data.DataView()
        Me.DataGridTableStyle5 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn25 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBoxColumn2 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridBoolColumn2 = New System.Windows.Forms.DataGridBoolColumn()
        Me.GroupMisure = New System.Windows.Forms.GroupBox()
        Me.daImportColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand15 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.daImportGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand17 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.ListBoxImport = New System.Windows.Forms.ListBox()
        Me.butCreaColori = New System.Windows.Forms.Button()
        Me.DsPExchange1 = New IxriLin.PExchange()
        Me.daImportData = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.daImportImage = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.butCreaGruppi = New System.Windows.Forms.Button()
        Me.GroupSostCaratteri = New System.Windows.Forms.GroupBox()
        Me.txbSostMis = New System.Windows.Forms.TextBox()
        Me.labSostMis = New System.Windows.Forms.Label()
        Me.CheckPreserveSostCar = New System.Windows.Forms.CheckBox()
        Me.txbSostCar = New System.Windows.Forms.TextBox()
        Me.labSostCar = New System.Windows.Forms.Label()
        Me.DataViewTabArtTipi = New System.Data.DataView()
        Me.labImportDataCount = New System.Windows.Forms.Label()
        Me.daTabTipoMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.CheckSelArtAll = New System.Windows.Forms.CheckBox()
        Me.labDataExportVersion = New System.Windows.Forms.Label()
        Me.PanelChkNewOldArt = New System.Windows.Forms.Panel()
        Me.labInfoNewOldArt = New System.Windows.Forms.Label()
        Me.DsImportLavori1 = New IxriLin.dsImportLavori()
        Me.PanelAltriImpImmagini = New System.Windows.Forms.Panel()
        Me.LinkShowImportPath = New System.Windows.Forms.LinkLabel()
        Me.labImmaginiColID = New System.Windows.Forms.Label()
        Me.ComboImmaginiColID = New System.Windows.Forms.ComboBox()
        Me.ImportColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CheckAltriImpImmagini = New System.Windows.Forms.CheckBox()
        Me.FornitoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupFornitore.SuspendLayout()
        CType(Me.DsImport1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupModeNewArt.SuspendLayout()
        CType(Me.NumericUpDownA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridColori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewImportColori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewArtDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridPrezzi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewPrezzi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewMod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelXmlOptions.SuspendLayout()
        Me.GroupExcel.SuspendLayout()
        CType(Me.DataGridGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewImportGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupMisure.SuspendLayout()
        CType(Me.DsPExchange1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSostCaratteri.SuspendLayout()
        CType(Me.DataViewTabArtTipi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelChkNewOldArt.SuspendLayout()
        CType(Me.DsImportLavori1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAltriImpImmagini.SuspendLayout()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FornitoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupFornitore
        '
        Me.GroupFornitore.Controls.Add(Me.CheckOverwriteProprieta)
        Me.GroupFornitore.Controls.Add(Me.CheckNoUpdImages)
        Me.GroupFornitore.Controls.Add(Me.RadioSoloPrezziCodProprio)
        Me.GroupFornitore.Controls.Add(Me.CheckOverwriteDesc)
        Me.GroupFornitore.Controls.Add(Me.labRagioneSoc)
        Me.GroupFornitore.Controls.Add(Me.labListino)
        Me.GroupFornitore.Controls.Add(Me.ComboListino)
        Me.GroupFornitore.Controls.Add(Me.RadioSoloPrezzi)
        Me.GroupFornitore.Controls.Add(Me.RadioArticoliNuovi)
        Me.GroupFornitore.Controls.Add(Me.GroupModeNewArt)
        Me.GroupFornitore.Controls.Add(Me.labCliForSiglaID)
        Me.GroupFornitore.Controls.Add(Me.labForSiglaInfo)
        Me.GroupFornitore.Controls.Add(Me.ComboFornitore)
        Me.GroupFornitore.Location = New System.Drawing.Point(8, 106)
        Me.GroupFornitore.Name = "GroupFornitore"
        Me.GroupFornitore.Size = New System.Drawing.Size(184, 356)
        Me.GroupFornitore.TabIndex = 20
        Me.GroupFornitore.TabStop = False
        Me.GroupFornitore.Text = "Daten vom Lieferant"
        '
        'CheckOverwriteProprieta
        '
        Me.CheckOverwriteProprieta.Location = New System.Drawing.Point(8, 337)
        Me.CheckOverwriteProprieta.Name = "CheckOverwriteProprieta"
        Me.CheckOverwriteProprieta.Size = New System.Drawing.Size(160, 16)
        Me.CheckOverwriteProprieta.TabIndex = 38
        Me.CheckOverwriteProprieta.Text = "ersetze Modellinfos"
        Me.CheckOverwriteProprieta.UseCompatibleTextRendering = True
        Me.CheckOverwriteProprieta.UseVisualStyleBackColor = True
        '
        'CheckNoUpdImages
        '
        Me.CheckNoUpdImages.Location = New System.Drawing.Point(8, 321)
        Me.CheckNoUpdImages.Name = "CheckNoUpdImages"
        Me.CheckNoUpdImages.Size = New System.Drawing.Size(157, 16)
        Me.CheckNoUpdImages.TabIndex = 37
        Me.CheckNoUpdImages.Text = "keine Bilder übertragen"
        Me.CheckNoUpdImages.UseCompatibleTextRendering = True
        Me.CheckNoUpdImages.UseVisualStyleBackColor = True
        '
        'RadioSoloPrezziCodProprio
        '
        Me.RadioSoloPrezziCodProprio.Location = New System.Drawing.Point(8, 166)
        Me.RadioSoloPrezziCodProprio.Name = "RadioSoloPrezziCodProprio"
        Me.RadioSoloPrezziCodProprio.Size = New System.Drawing.Size(168, 32)
        Me.RadioSoloPrezziCodProprio.TabIndex = 36
        Me.RadioSoloPrezziCodProprio.Text = "aktualisiere Artikel mit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lief.Kodex-Lief.Mass"
        Me.ToolTip1.SetToolTip(Me.RadioSoloPrezziCodProprio, "Eigene Artikel mit einem Bezug zum Lieferantenkodex")
        '
        'CheckOverwriteDesc
        '
        Me.CheckOverwriteDesc.Location = New System.Drawing.Point(8, 305)
        Me.CheckOverwriteDesc.Name = "CheckOverwriteDesc"
        Me.CheckOverwriteDesc.Size = New System.Drawing.Size(168, 16)
        Me.CheckOverwriteDesc.TabIndex = 35
        Me.CheckOverwriteDesc.Text = "ersetze Beschreibungen"
        Me.CheckOverwriteDesc.UseCompatibleTextRendering = True
        '
        'labRagioneSoc
        '
        Me.labRagioneSoc.BackColor = System.Drawing.Color.LemonChiffon
        Me.labRagioneSoc.Location = New System.Drawing.Point(8, 16)
        Me.labRagioneSoc.Name = "labRagioneSoc"
        Me.labRagioneSoc.Size = New System.Drawing.Size(168, 20)
        Me.labRagioneSoc.TabIndex = 34
        Me.labRagioneSoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labListino
        '
        Me.labListino.Location = New System.Drawing.Point(8, 266)
        Me.labListino.Name = "labListino"
        Me.labListino.Size = New System.Drawing.Size(168, 16)
        Me.labListino.TabIndex = 33
        Me.labListino.Text = "übertrage Preise in Liste"
        '
        'ComboListino
        '
        Me.ComboListino.DataSource = Me.DsImport1.TabListePrezzi
        Me.ComboListino.DisplayMember = "ID"
        Me.ComboListino.Location = New System.Drawing.Point(8, 282)
        Me.ComboListino.Name = "ComboListino"
        Me.ComboListino.Size = New System.Drawing.Size(168, 21)
        Me.ComboListino.TabIndex = 32
        Me.ComboListino.ValueMember = "ID"
        '
        'DsImport1
        '
        Me.DsImport1.DataSetName = "dsImport"
        Me.DsImport1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsImport1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'RadioSoloPrezzi
        '
        Me.RadioSoloPrezzi.Location = New System.Drawing.Point(8, 134)
        Me.RadioSoloPrezzi.Name = "RadioSoloPrezzi"
        Me.RadioSoloPrezzi.Size = New System.Drawing.Size(168, 32)
        Me.RadioSoloPrezzi.TabIndex = 31
        Me.RadioSoloPrezzi.Text = "aktualisiere nur" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vorhandene Artikel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'RadioArticoliNuovi
        '
        Me.RadioArticoliNuovi.Location = New System.Drawing.Point(8, 102)
        Me.RadioArticoliNuovi.Name = "RadioArticoliNuovi"
        Me.RadioArticoliNuovi.Size = New System.Drawing.Size(170, 32)
        Me.RadioArticoliNuovi.TabIndex = 30
        Me.RadioArticoliNuovi.Text = "erstelle neue Artikel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktualisiere vorh.Artikel"
        '
        'GroupModeNewArt
        '
        Me.GroupModeNewArt.Controls.Add(Me.RadioForID)
        Me.GroupModeNewArt.Controls.Add(Me.RadioForSigla)
        Me.GroupModeNewArt.Controls.Add(Me.CheckPrezzoNoZero)
        Me.GroupModeNewArt.Location = New System.Drawing.Point(8, 198)
        Me.GroupModeNewArt.Name = "GroupModeNewArt"
        Me.GroupModeNewArt.Size = New System.Drawing.Size(168, 68)
        Me.GroupModeNewArt.TabIndex = 29
        Me.GroupModeNewArt.TabStop = False
        Me.GroupModeNewArt.Text = "Erstelle neue Artikel:"
        '
        'RadioForID
        '
        Me.RadioForID.Location = New System.Drawing.Point(8, 32)
        Me.RadioForID.Name = "RadioForID"
        Me.RadioForID.Size = New System.Drawing.Size(152, 16)
        Me.RadioForID.TabIndex = 25
        Me.RadioForID.Text = "mit Lieferanten Nr."
        '
        'RadioForSigla
        '
        Me.RadioForSigla.Location = New System.Drawing.Point(8, 16)
        Me.RadioForSigla.Name = "RadioForSigla"
        Me.RadioForSigla.Size = New System.Drawing.Size(152, 16)
        Me.RadioForSigla.TabIndex = 24
        Me.RadioForSigla.Text = "mit Lieferantenkürzel"
        '
        'CheckPrezzoNoZero
        '
        Me.CheckPrezzoNoZero.Location = New System.Drawing.Point(8, 48)
        Me.CheckPrezzoNoZero.Name = "CheckPrezzoNoZero"
        Me.CheckPrezzoNoZero.Size = New System.Drawing.Size(152, 16)
        Me.CheckPrezzoNoZero.TabIndex = 35
        Me.CheckPrezzoNoZero.Text = "nur wenn Preis <> 0"
        '
        'labCliForSiglaID
        '
        Me.labCliForSiglaID.BackColor = System.Drawing.SystemColors.Window
        Me.labCliForSiglaID.Location = New System.Drawing.Point(8, 79)
        Me.labCliForSiglaID.Name = "labCliForSiglaID"
        Me.labCliForSiglaID.Size = New System.Drawing.Size(168, 20)
        Me.labCliForSiglaID.TabIndex = 28
        Me.labCliForSiglaID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labForSiglaInfo
        '
        Me.labForSiglaInfo.Location = New System.Drawing.Point(8, 63)
        Me.labForSiglaInfo.Name = "labForSiglaInfo"
        Me.labForSiglaInfo.Size = New System.Drawing.Size(160, 16)
        Me.labForSiglaInfo.TabIndex = 27
        Me.labForSiglaInfo.Text = "Lieferantenkürzel:"
        '
        'ComboFornitore
        '
        Me.ComboFornitore.DataSource = Me.DsImport1.Fornitori
        Me.ComboFornitore.DisplayMember = "RagioneSoc"
        Me.ComboFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFornitore.DropDownWidth = 220
        Me.ComboFornitore.Location = New System.Drawing.Point(8, 39)
        Me.ComboFornitore.MaxDropDownItems = 24
        Me.ComboFornitore.Name = "ComboFornitore"
        Me.ComboFornitore.Size = New System.Drawing.Size(168, 21)
        Me.ComboFornitore.TabIndex = 23
        Me.ComboFornitore.ValueMember = "ID"
        '
        'txbSheetName
        '
        Me.txbSheetName.Location = New System.Drawing.Point(8, 43)
        Me.txbSheetName.Name = "txbSheetName"
        Me.txbSheetName.Size = New System.Drawing.Size(112, 21)
        Me.txbSheetName.TabIndex = 33
        Me.txbSheetName.Text = "Tabelle1"
        '
        'NumericUpDownA
        '
        Me.NumericUpDownA.Location = New System.Drawing.Point(136, 16)
        Me.NumericUpDownA.Name = "NumericUpDownA"
        Me.NumericUpDownA.Size = New System.Drawing.Size(43, 21)
        Me.NumericUpDownA.TabIndex = 7
        '
        'labMisA
        '
        Me.labMisA.Location = New System.Drawing.Point(112, 16)
        Me.labMisA.Name = "labMisA"
        Me.labMisA.Size = New System.Drawing.Size(24, 20)
        Me.labMisA.TabIndex = 11
        Me.labMisA.Text = "bis"
        Me.labMisA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labMisda
        '
        Me.labMisda.Location = New System.Drawing.Point(8, 16)
        Me.labMisda.Name = "labMisda"
        Me.labMisda.Size = New System.Drawing.Size(56, 20)
        Me.labMisda.TabIndex = 10
        Me.labMisda.Text = "von Pos."
        Me.labMisda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDownDa
        '
        Me.NumericUpDownDa.Location = New System.Drawing.Point(64, 16)
        Me.NumericUpDownDa.Name = "NumericUpDownDa"
        Me.NumericUpDownDa.Size = New System.Drawing.Size(43, 21)
        Me.NumericUpDownDa.TabIndex = 6
        '
        'butSelectOK
        '
        Me.butSelectOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelectOK.BackColor = System.Drawing.Color.LawnGreen
        Me.butSelectOK.Location = New System.Drawing.Point(886, 517)
        Me.butSelectOK.Name = "butSelectOK"
        Me.butSelectOK.Size = New System.Drawing.Size(106, 43)
        Me.butSelectOK.TabIndex = 10
        Me.butSelectOK.Text = "übernehme Auswahl"
        Me.butSelectOK.UseVisualStyleBackColor = False
        '
        'DataGridColori
        '
        Me.DataGridColori.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridColori.CaptionText = "zuordnen und wählen von Ausführungen"
        Me.DataGridColori.DataMember = ""
        Me.DataGridColori.DataSource = Me.DataViewImportColori
        Me.DataGridColori.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridColori.Location = New System.Drawing.Point(8, 529)
        Me.DataGridColori.Name = "DataGridColori"
        Me.DataGridColori.RowHeaderWidth = 20
        Me.DataGridColori.Size = New System.Drawing.Size(440, 144)
        Me.DataGridColori.TabIndex = 8
        Me.DataGridColori.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        '
        'DataViewImportColori
        '
        Me.DataViewImportColori.AllowDelete = False
        Me.DataViewImportColori.AllowNew = False
        Me.DataViewImportColori.Table = Me.DsImport1.ImportColori
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.AlternatingBackColor = System.Drawing.Color.Beige
        Me.DataGridTableStyle4.DataGrid = Me.DataGridColori
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn17, Me.DataGridComboBoxColumn1, Me.DataGridBoolColumn1, Me.DataGridTextBoxColumn2})
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle4.MappingName = "ImportColori"
        Me.DataGridTableStyle4.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "importierte Ausführungen"
        Me.DataGridTextBoxColumn6.MappingName = "ImportColore"
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 156
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "ID"
        Me.DataGridTextBoxColumn17.MappingName = "ColID"
        Me.DataGridTextBoxColumn17.ReadOnly = True
        Me.DataGridTextBoxColumn17.Width = 35
        '
        'DataGridComboBoxColumn1
        '
        Me.DataGridComboBoxColumn1.Format = ""
        Me.DataGridComboBoxColumn1.FormatInfo = Nothing
        Me.DataGridComboBoxColumn1.HeaderText = "vorhandene Ausführungen"
        Me.DataGridComboBoxColumn1.MappingName = "ColIDDesc"
        Me.DataGridComboBoxColumn1.Width = 156
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "gewählt"
        Me.DataGridBoolColumn1.MappingName = "Selez"
        Me.DataGridBoolColumn1.Width = 52
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "BvID"
        Me.DataGridTextBoxColumn2.MappingName = "IxsatraID"
        Me.DataGridTextBoxColumn2.Width = 35
        '
        'DataGridArt
        '
        Me.DataGridArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridArt.DataMember = ""
        Me.DataGridArt.DataSource = Me.DataViewArtDetail
        Me.DataGridArt.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridArt.Location = New System.Drawing.Point(456, 357)
        Me.DataGridArt.Name = "DataGridArt"
        Me.DataGridArt.RowHeaderWidth = 20
        Me.DataGridArt.Size = New System.Drawing.Size(536, 152)
        Me.DataGridArt.TabIndex = 14
        Me.DataGridArt.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataViewArtDetail
        '
        Me.DataViewArtDetail.AllowDelete = False
        Me.DataViewArtDetail.AllowNew = False
        Me.DataViewArtDetail.RowStateFilter = CType((System.Data.DataViewRowState.Added Or System.Data.DataViewRowState.ModifiedCurrent), System.Data.DataViewRowState)
        Me.DataViewArtDetail.Table = Me.DsImport1.ArtDetail
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.Beige
        Me.DataGridTableStyle2.DataGrid = Me.DataGridArt
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn24, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "ArtDetail"
        Me.DataGridTableStyle2.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn8.MappingName = "ModID"
        Me.DataGridTextBoxColumn8.ReadOnly = True
        Me.DataGridTextBoxColumn8.Width = 75
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Mass"
        Me.DataGridTextBoxColumn9.MappingName = "MisID"
        Me.DataGridTextBoxColumn9.ReadOnly = True
        Me.DataGridTextBoxColumn9.Width = 45
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Ausf"
        Me.DataGridTextBoxColumn10.MappingName = "ColID"
        Me.DataGridTextBoxColumn10.ReadOnly = True
        Me.DataGridTextBoxColumn10.Width = 35
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Be.Cm"
        Me.DataGridTextBoxColumn11.MappingName = "MisCm"
        Me.DataGridTextBoxColumn11.Width = 65
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Be.Inch"
        Me.DataGridTextBoxColumn12.MappingName = "MisInch"
        Me.DataGridTextBoxColumn12.Width = 65
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.HeaderText = "Info"
        Me.DataGridTextBoxColumn16.MappingName = "Info"
        Me.DataGridTextBoxColumn16.NullText = ""
        Me.DataGridTextBoxColumn16.ReadOnly = True
        Me.DataGridTextBoxColumn16.Width = 180
        '
        'DataGridTextBoxColumn24
        '
        Me.DataGridTextBoxColumn24.Format = ""
        Me.DataGridTextBoxColumn24.FormatInfo = Nothing
        Me.DataGridTextBoxColumn24.HeaderText = "KompressKod"
        Me.DataGridTextBoxColumn24.MappingName = "CodCompress"
        Me.DataGridTextBoxColumn24.NullText = ""
        Me.DataGridTextBoxColumn24.Width = 80
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "Lief.Kodex"
        Me.DataGridTextBoxColumn13.MappingName = "ForModID"
        Me.DataGridTextBoxColumn13.NullText = ""
        Me.DataGridTextBoxColumn13.Width = 80
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "Mass"
        Me.DataGridTextBoxColumn14.MappingName = "ForMisID"
        Me.DataGridTextBoxColumn14.NullText = ""
        Me.DataGridTextBoxColumn14.ReadOnly = True
        Me.DataGridTextBoxColumn14.Width = 35
        '
        'ProgressBarImp
        '
        Me.ProgressBarImp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarImp.Location = New System.Drawing.Point(456, 657)
        Me.ProgressBarImp.Name = "ProgressBarImp"
        Me.ProgressBarImp.Size = New System.Drawing.Size(424, 16)
        Me.ProgressBarImp.Step = 1
        Me.ProgressBarImp.TabIndex = 21
        '
        'ButRejectIxsatra
        '
        Me.ButRejectIxsatra.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRejectIxsatra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.ButRejectIxsatra.Location = New System.Drawing.Point(886, 565)
        Me.ButRejectIxsatra.Name = "ButRejectIxsatra"
        Me.ButRejectIxsatra.Size = New System.Drawing.Size(106, 43)
        Me.ButRejectIxsatra.TabIndex = 11
        Me.ButRejectIxsatra.Text = "lösche Auswahl"
        Me.ButRejectIxsatra.UseVisualStyleBackColor = False
        '
        'butSave
        '
        Me.butSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSave.BackColor = System.Drawing.Color.LawnGreen
        Me.butSave.Location = New System.Drawing.Point(886, 613)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(106, 43)
        Me.butSave.TabIndex = 12
        Me.butSave.Text = "Auswahl speichern"
        Me.butSave.UseVisualStyleBackColor = False
        '
        'DataGridPrezzi
        '
        Me.DataGridPrezzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridPrezzi.CaptionText = "übernommene PREISE"
        Me.DataGridPrezzi.DataMember = ""
        Me.DataGridPrezzi.DataSource = Me.DataViewPrezzi
        Me.DataGridPrezzi.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridPrezzi.Location = New System.Drawing.Point(456, 508)
        Me.DataGridPrezzi.Name = "DataGridPrezzi"
        Me.DataGridPrezzi.RowHeaderWidth = 20
        Me.DataGridPrezzi.Size = New System.Drawing.Size(424, 145)
        Me.DataGridPrezzi.TabIndex = 15
        Me.DataGridPrezzi.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataViewPrezzi
        '
        Me.DataViewPrezzi.AllowDelete = False
        Me.DataViewPrezzi.AllowNew = False
        Me.DataViewPrezzi.RowStateFilter = CType((System.Data.DataViewRowState.Added Or System.Data.DataViewRowState.ModifiedCurrent), System.Data.DataViewRowState)
        Me.DataViewPrezzi.Table = Me.DsImport1.Prezzi
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AlternatingBackColor = System.Drawing.Color.Beige
        Me.DataGridTableStyle3.DataGrid = Me.DataGridPrezzi
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn20, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn22, Me.DataGridTextBoxColumn23})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "Prezzi"
        Me.DataGridTableStyle3.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "Liste"
        Me.DataGridTextBoxColumn18.MappingName = "TabID"
        Me.DataGridTextBoxColumn18.ReadOnly = True
        Me.DataGridTextBoxColumn18.Width = 87
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn19.MappingName = "ModID"
        Me.DataGridTextBoxColumn19.ReadOnly = True
        Me.DataGridTextBoxColumn19.Width = 75
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.MappingName = "MisID"
        Me.DataGridTextBoxColumn20.ReadOnly = True
        Me.DataGridTextBoxColumn20.Width = 35
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.MappingName = "ColID"
        Me.DataGridTextBoxColumn21.ReadOnly = True
        Me.DataGridTextBoxColumn21.Width = 35
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "Preis"
        Me.DataGridTextBoxColumn22.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn22.Width = 75
        '
        'DataGridTextBoxColumn23
        '
        Me.DataGridTextBoxColumn23.Format = ""
        Me.DataGridTextBoxColumn23.FormatInfo = Nothing
        Me.DataGridTextBoxColumn23.HeaderText = "Preis J-1"
        Me.DataGridTextBoxColumn23.MappingName = "PrezzoA1"
        Me.DataGridTextBoxColumn23.Width = 75
        '
        'DataGridMod
        '
        Me.DataGridMod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridMod.DataMember = ""
        Me.DataGridMod.DataSource = Me.DataViewMod
        Me.DataGridMod.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridMod.Location = New System.Drawing.Point(456, 206)
        Me.DataGridMod.Name = "DataGridMod"
        Me.DataGridMod.RowHeaderWidth = 20
        Me.DataGridMod.Size = New System.Drawing.Size(536, 151)
        Me.DataGridMod.TabIndex = 13
        Me.DataGridMod.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataViewMod
        '
        Me.DataViewMod.AllowDelete = False
        Me.DataViewMod.RowStateFilter = CType((System.Data.DataViewRowState.Added Or System.Data.DataViewRowState.ModifiedCurrent), System.Data.DataViewRowState)
        Me.DataViewMod.Table = Me.DsImport1.Modelli
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.Beige
        Me.DataGridTableStyle1.DataGrid = Me.DataGridMod
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridComboBoxColumn3, Me.DataGridTextBoxColumn29, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn27, Me.DataGridTextBoxColumn28})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "Modelli"
        Me.DataGridTableStyle1.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Modell"
        Me.DataGridTextBoxColumn1.MappingName = "ID"
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridComboBoxColumn3
        '
        Me.DataGridComboBoxColumn3.Format = ""
        Me.DataGridComboBoxColumn3.FormatInfo = Nothing
        Me.DataGridComboBoxColumn3.HeaderText = "Typ"
        Me.DataGridComboBoxColumn3.MappingName = "Tipo"
        Me.DataGridComboBoxColumn3.Width = 110
        '
        'DataGridTextBoxColumn29
        '
        Me.DataGridTextBoxColumn29.Format = ""
        Me.DataGridTextBoxColumn29.FormatInfo = Nothing
        Me.DataGridTextBoxColumn29.HeaderText = "MassTyp"
        Me.DataGridTextBoxColumn29.MappingName = "UnitaMis"
        Me.DataGridTextBoxColumn29.NullText = ""
        Me.DataGridTextBoxColumn29.ReadOnly = True
        Me.DataGridTextBoxColumn29.Width = 45
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "GruppeID"
        Me.DataGridTextBoxColumn3.MappingName = "Gruppo"
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.Width = 120
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "L.Nr"
        Me.DataGridTextBoxColumn15.MappingName = "ForID"
        Me.DataGridTextBoxColumn15.ReadOnly = True
        Me.DataGridTextBoxColumn15.Width = 45
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Beschreibung deutsch"
        Me.DataGridTextBoxColumn4.MappingName = "DescDeu"
        Me.DataGridTextBoxColumn4.Width = 200
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Beschreibung italiano"
        Me.DataGridTextBoxColumn7.MappingName = "DescIta"
        Me.DataGridTextBoxColumn7.Width = 200
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Beschreibung englich"
        Me.DataGridTextBoxColumn5.MappingName = "DescEng"
        Me.DataGridTextBoxColumn5.Width = 200
        '
        'DataGridTextBoxColumn27
        '
        Me.DataGridTextBoxColumn27.Format = ""
        Me.DataGridTextBoxColumn27.FormatInfo = Nothing
        Me.DataGridTextBoxColumn27.HeaderText = "Beschreibung espanol"
        Me.DataGridTextBoxColumn27.MappingName = "DescEsp"
        Me.DataGridTextBoxColumn27.Width = 200
        '
        'DataGridTextBoxColumn28
        '
        Me.DataGridTextBoxColumn28.Format = ""
        Me.DataGridTextBoxColumn28.FormatInfo = Nothing
        Me.DataGridTextBoxColumn28.HeaderText = "Beschreibung francais"
        Me.DataGridTextBoxColumn28.MappingName = "DescFra"
        Me.DataGridTextBoxColumn28.Width = 200
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=ArticlesDb1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'daModelli
        '
        Me.daModelli.DeleteCommand = Me.SqlDeleteCommand1
        Me.daModelli.InsertCommand = Me.SqlInsertCommand1
        Me.daModelli.SelectCommand = Me.SqlSelectCommand1
        Me.daModelli.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Modelli", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Tipo", "Tipo"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("Misura", "Misura"), New System.Data.Common.DataColumnMapping("UnitaMis", "UnitaMis"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Info", "Info"), New System.Data.Common.DataColumnMapping("Proprieta", "Proprieta"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("VisInternet", "VisInternet"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("DataCreazione", "DataCreazione"), New System.Data.Common.DataColumnMapping("ModInfoIta", "ModInfoIta"), New System.Data.Common.DataColumnMapping("ModInfoDeu", "ModInfoDeu"), New System.Data.Common.DataColumnMapping("ModInfoEng", "ModInfoEng"), New System.Data.Common.DataColumnMapping("ModInfoEsp", "ModInfoEsp"), New System.Data.Common.DataColumnMapping("ModInfoFra", "ModInfoFra")})})
        Me.daModelli.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [Modelli] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@Tipo", System.Data.SqlDbType.NVarChar, 0, "Tipo"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@Misura", System.Data.SqlDbType.Float, 0, "Misura"), New System.Data.SqlClient.SqlParameter("@UnitaMis", System.Data.SqlDbType.NVarChar, 0, "UnitaMis"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@IvaID", System.Data.SqlDbType.NChar, 0, "IvaID"), New System.Data.SqlClient.SqlParameter("@ContoID", System.Data.SqlDbType.NChar, 0, "ContoID"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@Provvigione", System.Data.SqlDbType.Real, 0, "Provvigione"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.Real, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@Info", System.Data.SqlDbType.NVarChar, 0, "Info"), New System.Data.SqlClient.SqlParameter("@Proprieta", System.Data.SqlDbType.NVarChar, 0, "Proprieta"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 0, "Status"), New System.Data.SqlClient.SqlParameter("@VisInternet", System.Data.SqlDbType.Bit, 0, "VisInternet"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@DataCreazione", System.Data.SqlDbType.DateTime, 0, "DataCreazione"), New System.Data.SqlClient.SqlParameter("@ModInfoIta", System.Data.SqlDbType.NVarChar, 0, "ModInfoIta"), New System.Data.SqlClient.SqlParameter("@ModInfoDeu", System.Data.SqlDbType.NVarChar, 0, "ModInfoDeu"), New System.Data.SqlClient.SqlParameter("@ModInfoEng", System.Data.SqlDbType.NVarChar, 0, "ModInfoEng"), New System.Data.SqlClient.SqlParameter("@ModInfoEsp", System.Data.SqlDbType.NVarChar, 0, "ModInfoEsp"), New System.Data.SqlClient.SqlParameter("@ModInfoFra", System.Data.SqlDbType.NVarChar, 0, "ModInfoFra")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 16, "ID")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@Tipo", System.Data.SqlDbType.NVarChar, 0, "Tipo"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@Misura", System.Data.SqlDbType.Float, 0, "Misura"), New System.Data.SqlClient.SqlParameter("@UnitaMis", System.Data.SqlDbType.NVarChar, 0, "UnitaMis"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@IvaID", System.Data.SqlDbType.NChar, 0, "IvaID"), New System.Data.SqlClient.SqlParameter("@ContoID", System.Data.SqlDbType.NChar, 0, "ContoID"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@Provvigione", System.Data.SqlDbType.Real, 0, "Provvigione"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.Real, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@Info", System.Data.SqlDbType.NVarChar, 0, "Info"), New System.Data.SqlClient.SqlParameter("@Proprieta", System.Data.SqlDbType.NVarChar, 0, "Proprieta"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 0, "Status"), New System.Data.SqlClient.SqlParameter("@VisInternet", System.Data.SqlDbType.Bit, 0, "VisInternet"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@DataCreazione", System.Data.SqlDbType.DateTime, 0, "DataCreazione"), New System.Data.SqlClient.SqlParameter("@ModInfoIta", System.Data.SqlDbType.NVarChar, 0, "ModInfoIta"), New System.Data.SqlClient.SqlParameter("@ModInfoDeu", System.Data.SqlDbType.NVarChar, 0, "ModInfoDeu"), New System.Data.SqlClient.SqlParameter("@ModInfoEng", System.Data.SqlDbType.NVarChar, 0, "ModInfoEng"), New System.Data.SqlClient.SqlParameter("@ModInfoEsp", System.Data.SqlDbType.NVarChar, 0, "ModInfoEsp"), New System.Data.SqlClient.SqlParameter("@ModInfoFra", System.Data.SqlDbType.NVarChar, 0, "ModInfoFra"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daArtDetail
        '
        Me.daArtDetail.DeleteCommand = Me.SqlDeleteCommand2
        Me.daArtDetail.InsertCommand = Me.SqlInsertCommand2
        Me.daArtDetail.SelectCommand = Me.SqlSelectCommand2
        Me.daArtDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ArtDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("CodCompress", "CodCompress"), New System.Data.Common.DataColumnMapping("ForModID", "ForModID"), New System.Data.Common.DataColumnMapping("ForMisID", "ForMisID"), New System.Data.Common.DataColumnMapping("Info", "Info"), New System.Data.Common.DataColumnMapping("LinkModID", "LinkModID"), New System.Data.Common.DataColumnMapping("LinkMisID", "LinkMisID"), New System.Data.Common.DataColumnMapping("LinkColID", "LinkColID")})})
        Me.daArtDetail.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM ArtDetail WHERE (ColID = @Original_ColID) AND (MisID = @Original_MisI" & _
            "D) AND (ModID = @Original_ModID)"
        Me.SqlDeleteCommand2.Connection = Me.SqlConn
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConn
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@MisCm", System.Data.SqlDbType.NVarChar, 20, "MisCm"), New System.Data.SqlClient.SqlParameter("@MisInch", System.Data.SqlDbType.NVarChar, 20, "MisInch"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 32, "CodControl"), New System.Data.SqlClient.SqlParameter("@CodCompress", System.Data.SqlDbType.NVarChar, 24, "CodCompress"), New System.Data.SqlClient.SqlParameter("@ForModID", System.Data.SqlDbType.NVarChar, 16, "ForModID"), New System.Data.SqlClient.SqlParameter("@ForMisID", System.Data.SqlDbType.NVarChar, 8, "ForMisID"), New System.Data.SqlClient.SqlParameter("@Info", System.Data.SqlDbType.NVarChar, 0, "Info"), New System.Data.SqlClient.SqlParameter("@LinkModID", System.Data.SqlDbType.NVarChar, 16, "LinkModID"), New System.Data.SqlClient.SqlParameter("@LinkMisID", System.Data.SqlDbType.NVarChar, 8, "LinkMisID"), New System.Data.SqlClient.SqlParameter("@LinkColID", System.Data.SqlDbType.NVarChar, 8, "LinkColID")})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT ModID, MisID, ColID, MisCm, MisInch, CodControl, CodCompress, ForModID, Fo" & _
            "rMisID, Info, LinkModID, LinkMisID, LinkColID FROM ArtDetail WHERE (ModID = @ModI" & _
            "D)"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID")})
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConn
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@MisCm", System.Data.SqlDbType.NVarChar, 20, "MisCm"), New System.Data.SqlClient.SqlParameter("@MisInch", System.Data.SqlDbType.NVarChar, 20, "MisInch"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 32, "CodControl"), New System.Data.SqlClient.SqlParameter("@CodCompress", System.Data.SqlDbType.NVarChar, 24, "CodCompress"), New System.Data.SqlClient.SqlParameter("@ForModID", System.Data.SqlDbType.NVarChar, 16, "ForModID"), New System.Data.SqlClient.SqlParameter("@ForMisID", System.Data.SqlDbType.NVarChar, 8, "ForMisID"), New System.Data.SqlClient.SqlParameter("@Info", System.Data.SqlDbType.NVarChar, 0, "Info"), New System.Data.SqlClient.SqlParameter("@LinkModID", System.Data.SqlDbType.NVarChar, 16, "LinkModID"), New System.Data.SqlClient.SqlParameter("@LinkMisID", System.Data.SqlDbType.NVarChar, 8, "LinkMisID"), New System.Data.SqlClient.SqlParameter("@LinkColID", System.Data.SqlDbType.NVarChar, 8, "LinkColID"), New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daMisure
        '
        Me.daMisure.DeleteCommand = Me.SqlDeleteCommand30
        Me.daMisure.InsertCommand = Me.SqlInsertCommand30
        Me.daMisure.SelectCommand = Me.SqlSelectCommand3
        Me.daMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch")})})
        Me.daMisure.UpdateCommand = Me.SqlUpdateCommand30
        '
        'SqlDeleteCommand30
        '
        Me.SqlDeleteCommand30.CommandText = "DELETE FROM [TabMisure] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand30.Connection = Me.SqlConn
        Me.SqlDeleteCommand30.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand30
        '
        Me.SqlInsertCommand30.CommandText = "INSERT INTO [TabMisure] ([ID], [DescDeu], [DescEng], [DescIta], [DescEsp], [DescF" & _
            "ra], [MisCm], [MisInch]) VALUES (@ID, @DescDeu, @DescEng, @DescIta, @DescEsp, @De" & _
            "scFra, @MisCm, @MisInch)"
        Me.SqlInsertCommand30.Connection = Me.SqlConn
        Me.SqlInsertCommand30.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@MisCm", System.Data.SqlDbType.NVarChar, 0, "MisCm"), New System.Data.SqlClient.SqlParameter("@MisInch", System.Data.SqlDbType.NVarChar, 0, "MisInch")})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT        ID, DescDeu, DescEng, DescIta, DescEsp, DescFra, MisCm, MisInch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabMisure"
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'SqlUpdateCommand30
        '
        Me.SqlUpdateCommand30.CommandText = resources.GetString("SqlUpdateCommand30.CommandText")
        Me.SqlUpdateCommand30.Connection = Me.SqlConn
        Me.SqlUpdateCommand30.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@MisCm", System.Data.SqlDbType.NVarChar, 0, "MisCm"), New System.Data.SqlClient.SqlParameter("@MisInch", System.Data.SqlDbType.NVarChar, 0, "MisInch"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daColori
        '
        Me.daColori.DeleteCommand = Me.SqlDeleteCommand11
        Me.daColori.InsertCommand = Me.SqlInsertCommand11
        Me.daColori.SelectCommand = Me.SqlSelectCommand4
        Me.daColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("LongDescIta", "LongDescIta"), New System.Data.Common.DataColumnMapping("LongDescDeu", "LongDescDeu"), New System.Data.Common.DataColumnMapping("LongDescEng", "LongDescEng"), New System.Data.Common.DataColumnMapping("LongDescEsp", "LongDescEsp"), New System.Data.Common.DataColumnMapping("LongDescFra", "LongDescFra")})})
        Me.daColori.UpdateCommand = Me.SqlUpdateCommand11
        '
        'SqlDeleteCommand11
        '
        Me.SqlDeleteCommand11.CommandText = "DELETE FROM [TabColori] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand11.Connection = Me.SqlConn
        Me.SqlDeleteCommand11.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand11
        '
        Me.SqlInsertCommand11.CommandText = resources.GetString("SqlInsertCommand11.CommandText")
        Me.SqlInsertCommand11.Connection = Me.SqlConn
        Me.SqlInsertCommand11.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@LongDescIta", System.Data.SqlDbType.NVarChar, 0, "LongDescIta"), New System.Data.SqlClient.SqlParameter("@LongDescDeu", System.Data.SqlDbType.NVarChar, 0, "LongDescDeu"), New System.Data.SqlClient.SqlParameter("@LongDescEng", System.Data.SqlDbType.NVarChar, 0, "LongDescEng"), New System.Data.SqlClient.SqlParameter("@LongDescEsp", System.Data.SqlDbType.NVarChar, 0, "LongDescEsp"), New System.Data.SqlClient.SqlParameter("@LongDescFra", System.Data.SqlDbType.NVarChar, 0, "LongDescFra")})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT        ID, DescIta, DescEsp, DescDeu, DescEng, DescFra, LongDescIta, LongD" & _
            "escDeu, LongDescEng, LongDescEsp, LongDescFra" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabColori"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'SqlUpdateCommand11
        '
        Me.SqlUpdateCommand11.CommandText = resources.GetString("SqlUpdateCommand11.CommandText")
        Me.SqlUpdateCommand11.Connection = Me.SqlConn
        Me.SqlUpdateCommand11.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@LongDescIta", System.Data.SqlDbType.NVarChar, 0, "LongDescIta"), New System.Data.SqlClient.SqlParameter("@LongDescDeu", System.Data.SqlDbType.NVarChar, 0, "LongDescDeu"), New System.Data.SqlClient.SqlParameter("@LongDescEng", System.Data.SqlDbType.NVarChar, 0, "LongDescEng"), New System.Data.SqlClient.SqlParameter("@LongDescEsp", System.Data.SqlDbType.NVarChar, 0, "LongDescEsp"), New System.Data.SqlClient.SqlParameter("@LongDescFra", System.Data.SqlDbType.NVarChar, 0, "LongDescFra"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabArtTipi
        '
        Me.daTabArtTipi.SelectCommand = Me.SqlSelectCommand5
        Me.daTabArtTipi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtTipi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("TipoIta", "TipoIta"), New System.Data.Common.DataColumnMapping("TipoDeu", "TipoDeu"), New System.Data.Common.DataColumnMapping("TipoEng", "TipoEng"), New System.Data.Common.DataColumnMapping("TipoEsp", "TipoEsp"), New System.Data.Common.DataColumnMapping("TipoFra", "TipoFra"), New System.Data.Common.DataColumnMapping("Comments", "Comments")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra, Comments FRO" & _
            "M TabArtTipi"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'daArtMagaz
        '
        Me.daArtMagaz.DeleteCommand = Me.SqlDeleteCommand3
        Me.daArtMagaz.InsertCommand = Me.SqlInsertCommand3
        Me.daArtMagaz.SelectCommand = Me.SqlSelectCommand6
        Me.daArtMagaz.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ArtMagaz", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("MagID", "MagID"), New System.Data.Common.DataColumnMapping("QIn", "QIn"), New System.Data.Common.DataColumnMapping("QOut", "QOut"), New System.Data.Common.DataColumnMapping("QOrdCli", "QOrdCli"), New System.Data.Common.DataColumnMapping("QOrdFor", "QOrdFor"), New System.Data.Common.DataColumnMapping("QMin", "QMin"), New System.Data.Common.DataColumnMapping("QSaldo1", "QSaldo1"), New System.Data.Common.DataColumnMapping("QSaldo2", "QSaldo2")})})
        Me.daArtMagaz.UpdateCommand = Me.SqlUpdateCommand3
        '
        'SqlDeleteCommand3
        '
        Me.SqlDeleteCommand3.CommandText = "DELETE FROM ArtMagaz WHERE (ColID = @Original_ColID) AND (MagID = @Original_MagID" & _
            ") AND (MisID = @Original_MisID) AND (ModID = @Original_ModID)"
        Me.SqlDeleteCommand3.Connection = Me.SqlConn
        Me.SqlDeleteCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MagID", System.Data.SqlDbType.NVarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MagID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = resources.GetString("SqlInsertCommand3.CommandText")
        Me.SqlInsertCommand3.Connection = Me.SqlConn
        Me.SqlInsertCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 10, "MagID"), New System.Data.SqlClient.SqlParameter("@QIn", System.Data.SqlDbType.Real, 4, "QIn"), New System.Data.SqlClient.SqlParameter("@QOut", System.Data.SqlDbType.Real, 4, "QOut"), New System.Data.SqlClient.SqlParameter("@QOrdCli", System.Data.SqlDbType.Real, 4, "QOrdCli"), New System.Data.SqlClient.SqlParameter("@QOrdFor", System.Data.SqlDbType.Real, 4, "QOrdFor"), New System.Data.SqlClient.SqlParameter("@QMin", System.Data.SqlDbType.Real, 4, "QMin"), New System.Data.SqlClient.SqlParameter("@QSaldo1", System.Data.SqlDbType.Real, 4, "QSaldo1"), New System.Data.SqlClient.SqlParameter("@QSaldo2", System.Data.SqlDbType.Real, 4, "QSaldo2")})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ModID, MisID, ColID, MagID, QIn, QOut, QOrdCli, QOrdFor, QMin, QSaldo1, Q" & _
            "Saldo2 FROM ArtMagaz WHERE (ModID = @ModID)"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        Me.SqlSelectCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID")})
        '
        'SqlUpdateCommand3
        '
        Me.SqlUpdateCommand3.CommandText = resources.GetString("SqlUpdateCommand3.CommandText")
        Me.SqlUpdateCommand3.Connection = Me.SqlConn
        Me.SqlUpdateCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 10, "MagID"), New System.Data.SqlClient.SqlParameter("@QIn", System.Data.SqlDbType.Real, 4, "QIn"), New System.Data.SqlClient.SqlParameter("@QOut", System.Data.SqlDbType.Real, 4, "QOut"), New System.Data.SqlClient.SqlParameter("@QOrdCli", System.Data.SqlDbType.Real, 4, "QOrdCli"), New System.Data.SqlClient.SqlParameter("@QOrdFor", System.Data.SqlDbType.Real, 4, "QOrdFor"), New System.Data.SqlClient.SqlParameter("@QMin", System.Data.SqlDbType.Real, 4, "QMin"), New System.Data.SqlClient.SqlParameter("@QSaldo1", System.Data.SqlDbType.Real, 4, "QSaldo1"), New System.Data.SqlClient.SqlParameter("@QSaldo2", System.Data.SqlDbType.Real, 4, "QSaldo2"), New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MagID", System.Data.SqlDbType.NVarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MagID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daPrezzi
        '
        Me.daPrezzi.DeleteCommand = Me.SqlDeleteCommand4
        Me.daPrezzi.InsertCommand = Me.SqlInsertCommand4
        Me.daPrezzi.SelectCommand = Me.SqlSelectCommand7
        Me.daPrezzi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Prezzi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("PrezzoA1", "PrezzoA1"), New System.Data.Common.DataColumnMapping("PrezzoA2", "PrezzoA2"), New System.Data.Common.DataColumnMapping("PrezzoBack", "PrezzoBack"), New System.Data.Common.DataColumnMapping("PrezzoElab", "PrezzoElab")})})
        Me.daPrezzi.UpdateCommand = Me.SqlUpdateCommand4
        '
        'SqlDeleteCommand4
        '
        Me.SqlDeleteCommand4.CommandText = "DELETE FROM Prezzi WHERE (ColID = @Original_ColID) AND (MisID = @Original_MisID) " & _
            "AND (ModID = @Original_ModID) AND (TabID = @Original_TabID)"
        Me.SqlDeleteCommand4.Connection = Me.SqlConn
        Me.SqlDeleteCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_TabID", System.Data.SqlDbType.NVarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TabID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand4
        '
        Me.SqlInsertCommand4.CommandText = "INSERT INTO Prezzi(TabID, ModID, MisID, ColID, Prezzo, PrezzoA1, PrezzoA2, Prezzo" & _
            "Back, PrezzoElab) VALUES (@TabID, @ModID, @MisID, @ColID, @Prezzo, @PrezzoA1, @P" & _
            "rezzoA2, @PrezzoBack, @PrezzoElab)"
        Me.SqlInsertCommand4.Connection = Me.SqlConn
        Me.SqlInsertCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 10, "TabID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 8, "Prezzo"), New System.Data.SqlClient.SqlParameter("@PrezzoA1", System.Data.SqlDbType.Money, 8, "PrezzoA1"), New System.Data.SqlClient.SqlParameter("@PrezzoA2", System.Data.SqlDbType.Money, 8, "PrezzoA2"), New System.Data.SqlClient.SqlParameter("@PrezzoBack", System.Data.SqlDbType.Money, 8, "PrezzoBack"), New System.Data.SqlClient.SqlParameter("@PrezzoElab", System.Data.SqlDbType.Money, 8, "PrezzoElab")})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT TabID, ModID, MisID, ColID, Prezzo, PrezzoA1, PrezzoA2, PrezzoBack, Prezz" & _
            "oElab FROM Prezzi WHERE (ModID = @ModID)"
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        Me.SqlSelectCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID")})
        '
        'SqlUpdateCommand4
        '
        Me.SqlUpdateCommand4.CommandText = resources.GetString("SqlUpdateCommand4.CommandText")
        Me.SqlUpdateCommand4.Connection = Me.SqlConn
        Me.SqlUpdateCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 10, "TabID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 8, "Prezzo"), New System.Data.SqlClient.SqlParameter("@PrezzoA1", System.Data.SqlDbType.Money, 8, "PrezzoA1"), New System.Data.SqlClient.SqlParameter("@PrezzoA2", System.Data.SqlDbType.Money, 8, "PrezzoA2"), New System.Data.SqlClient.SqlParameter("@PrezzoBack", System.Data.SqlDbType.Money, 8, "PrezzoBack"), New System.Data.SqlClient.SqlParameter("@PrezzoElab", System.Data.SqlDbType.Money, 8, "PrezzoElab"), New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_TabID", System.Data.SqlDbType.NVarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TabID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.DeleteCommand = Me.SqlDeleteCommand8
        Me.daTabArtGruppi.InsertCommand = Me.SqlInsertCommand8
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand8
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra"), New System.Data.Common.DataColumnMapping("VisInternet", "VisInternet"), New System.Data.Common.DataColumnMapping("VisPerMisure", "VisPerMisure"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid"), New System.Data.Common.DataColumnMapping("FotoHig", "FotoHig"), New System.Data.Common.DataColumnMapping("InfoGruppo", "InfoGruppo"), New System.Data.Common.DataColumnMapping("VisVendita", "VisVendita"), New System.Data.Common.DataColumnMapping("VisListini", "VisListini"), New System.Data.Common.DataColumnMapping("GrupInfoIta", "GrupInfoIta"), New System.Data.Common.DataColumnMapping("GrupInfoDeu", "GrupInfoDeu"), New System.Data.Common.DataColumnMapping("GrupInfoEng", "GrupInfoEng"), New System.Data.Common.DataColumnMapping("GrupInfoEsp", "GrupInfoEsp"), New System.Data.Common.DataColumnMapping("GrupInfoFra", "GrupInfoFra")})})
        Me.daTabArtGruppi.UpdateCommand = Me.SqlUpdateCommand8
        '
        'SqlDeleteCommand8
        '
        Me.SqlDeleteCommand8.CommandText = "DELETE FROM [TabArtGruppi] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand8.Connection = Me.SqlConn
        Me.SqlDeleteCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand8
        '
        Me.SqlInsertCommand8.CommandText = resources.GetString("SqlInsertCommand8.CommandText")
        Me.SqlInsertCommand8.Connection = Me.SqlConn
        Me.SqlInsertCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@GrupIta", System.Data.SqlDbType.NVarChar, 0, "GrupIta"), New System.Data.SqlClient.SqlParameter("@GrupDeu", System.Data.SqlDbType.NVarChar, 0, "GrupDeu"), New System.Data.SqlClient.SqlParameter("@GrupEng", System.Data.SqlDbType.NVarChar, 0, "GrupEng"), New System.Data.SqlClient.SqlParameter("@GrupEsp", System.Data.SqlDbType.NVarChar, 0, "GrupEsp"), New System.Data.SqlClient.SqlParameter("@GrupFra", System.Data.SqlDbType.NVarChar, 0, "GrupFra"), New System.Data.SqlClient.SqlParameter("@ProdIta", System.Data.SqlDbType.NVarChar, 0, "ProdIta"), New System.Data.SqlClient.SqlParameter("@ProdDeu", System.Data.SqlDbType.NVarChar, 0, "ProdDeu"), New System.Data.SqlClient.SqlParameter("@ProdEng", System.Data.SqlDbType.NVarChar, 0, "ProdEng"), New System.Data.SqlClient.SqlParameter("@ProdEsp", System.Data.SqlDbType.NVarChar, 0, "ProdEsp"), New System.Data.SqlClient.SqlParameter("@ProdFra", System.Data.SqlDbType.NVarChar, 0, "ProdFra"), New System.Data.SqlClient.SqlParameter("@VisInternet", System.Data.SqlDbType.Bit, 0, "VisInternet"), New System.Data.SqlClient.SqlParameter("@VisPerMisure", System.Data.SqlDbType.Bit, 0, "VisPerMisure"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@FotoMid", System.Data.SqlDbType.NVarChar, 0, "FotoMid"), New System.Data.SqlClient.SqlParameter("@FotoHig", System.Data.SqlDbType.NVarChar, 0, "FotoHig"), New System.Data.SqlClient.SqlParameter("@InfoGruppo", System.Data.SqlDbType.NVarChar, 0, "InfoGruppo"), New System.Data.SqlClient.SqlParameter("@VisVendita", System.Data.SqlDbType.Bit, 0, "VisVendita"), New System.Data.SqlClient.SqlParameter("@VisListini", System.Data.SqlDbType.Bit, 0, "VisListini"), New System.Data.SqlClient.SqlParameter("@GrupInfoIta", System.Data.SqlDbType.NVarChar, 0, "GrupInfoIta"), New System.Data.SqlClient.SqlParameter("@GrupInfoDeu", System.Data.SqlDbType.NVarChar, 0, "GrupInfoDeu"), New System.Data.SqlClient.SqlParameter("@GrupInfoEng", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEng"), New System.Data.SqlClient.SqlParameter("@GrupInfoEsp", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEsp"), New System.Data.SqlClient.SqlParameter("@GrupInfoFra", System.Data.SqlDbType.NVarChar, 0, "GrupInfoFra")})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = resources.GetString("SqlSelectCommand8.CommandText")
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        '
        'SqlUpdateCommand8
        '
        Me.SqlUpdateCommand8.CommandText = resources.GetString("SqlUpdateCommand8.CommandText")
        Me.SqlUpdateCommand8.Connection = Me.SqlConn
        Me.SqlUpdateCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@GrupIta", System.Data.SqlDbType.NVarChar, 0, "GrupIta"), New System.Data.SqlClient.SqlParameter("@GrupDeu", System.Data.SqlDbType.NVarChar, 0, "GrupDeu"), New System.Data.SqlClient.SqlParameter("@GrupEng", System.Data.SqlDbType.NVarChar, 0, "GrupEng"), New System.Data.SqlClient.SqlParameter("@GrupEsp", System.Data.SqlDbType.NVarChar, 0, "GrupEsp"), New System.Data.SqlClient.SqlParameter("@GrupFra", System.Data.SqlDbType.NVarChar, 0, "GrupFra"), New System.Data.SqlClient.SqlParameter("@ProdIta", System.Data.SqlDbType.NVarChar, 0, "ProdIta"), New System.Data.SqlClient.SqlParameter("@ProdDeu", System.Data.SqlDbType.NVarChar, 0, "ProdDeu"), New System.Data.SqlClient.SqlParameter("@ProdEng", System.Data.SqlDbType.NVarChar, 0, "ProdEng"), New System.Data.SqlClient.SqlParameter("@ProdEsp", System.Data.SqlDbType.NVarChar, 0, "ProdEsp"), New System.Data.SqlClient.SqlParameter("@ProdFra", System.Data.SqlDbType.NVarChar, 0, "ProdFra"), New System.Data.SqlClient.SqlParameter("@VisInternet", System.Data.SqlDbType.Bit, 0, "VisInternet"), New System.Data.SqlClient.SqlParameter("@VisPerMisure", System.Data.SqlDbType.Bit, 0, "VisPerMisure"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@FotoMid", System.Data.SqlDbType.NVarChar, 0, "FotoMid"), New System.Data.SqlClient.SqlParameter("@FotoHig", System.Data.SqlDbType.NVarChar, 0, "FotoHig"), New System.Data.SqlClient.SqlParameter("@InfoGruppo", System.Data.SqlDbType.NVarChar, 0, "InfoGruppo"), New System.Data.SqlClient.SqlParameter("@VisVendita", System.Data.SqlDbType.Bit, 0, "VisVendita"), New System.Data.SqlClient.SqlParameter("@VisListini", System.Data.SqlDbType.Bit, 0, "VisListini"), New System.Data.SqlClient.SqlParameter("@GrupInfoIta", System.Data.SqlDbType.NVarChar, 0, "GrupInfoIta"), New System.Data.SqlClient.SqlParameter("@GrupInfoDeu", System.Data.SqlDbType.NVarChar, 0, "GrupInfoDeu"), New System.Data.SqlClient.SqlParameter("@GrupInfoEng", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEng"), New System.Data.SqlClient.SqlParameter("@GrupInfoEsp", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEsp"), New System.Data.SqlClient.SqlParameter("@GrupInfoFra", System.Data.SqlDbType.NVarChar, 0, "GrupInfoFra"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daArtImage
        '
        Me.daArtImage.DeleteCommand = Me.SqlDeleteCommand6
        Me.daArtImage.InsertCommand = Me.SqlInsertCommand6
        Me.daArtImage.SelectCommand = Me.SqlSelectCommand10
        Me.daArtImage.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ArtImage", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid"), New System.Data.Common.DataColumnMapping("FotoHig", "FotoHig")})})
        Me.daArtImage.UpdateCommand = Me.SqlUpdateCommand6
        '
        'SqlDeleteCommand6
        '
        Me.SqlDeleteCommand6.CommandText = "DELETE FROM ArtImage WHERE (ColID = @Original_ColID) AND (ModID = @Original_ModID" & _
            ")"
        Me.SqlDeleteCommand6.Connection = Me.SqlConn
        Me.SqlDeleteCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand6
        '
        Me.SqlInsertCommand6.CommandText = "INSERT INTO ArtImage(ModID, ColID, FotoIco, FotoLow, FotoMid, FotoHig) VALUES (@M" & _
            "odID, @ColID, @FotoIco, @FotoLow, @FotoMid, @FotoHig)"
        Me.SqlInsertCommand6.Connection = Me.SqlConn
        Me.SqlInsertCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@FotoMid", System.Data.SqlDbType.NVarChar, 250, "FotoMid"), New System.Data.SqlClient.SqlParameter("@FotoHig", System.Data.SqlDbType.NVarChar, 250, "FotoHig")})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT ModID, ColID, FotoIco, FotoLow, FotoMid, FotoHig FROM ArtImage WHERE (ModI" & _
            "D = @ModID)"
        Me.SqlSelectCommand10.Connection = Me.SqlConn
        Me.SqlSelectCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID")})
        '
        'SqlUpdateCommand6
        '
        Me.SqlUpdateCommand6.CommandText = "UPDATE ArtImage SET ModID = @ModID, ColID = @ColID, FotoIco = @FotoIco, FotoLow =" & _
            " @FotoLow, FotoMid = @FotoMid, FotoHig = @FotoHig WHERE (ColID = @Original_ColID" & _
            ") AND (ModID = @Original_ModID)"
        Me.SqlUpdateCommand6.Connection = Me.SqlConn
        Me.SqlUpdateCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@FotoMid", System.Data.SqlDbType.NVarChar, 250, "FotoMid"), New System.Data.SqlClient.SqlParameter("@FotoHig", System.Data.SqlDbType.NVarChar, 250, "FotoHig"), New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daListePrezzi
        '
        Me.daListePrezzi.SelectCommand = Me.SqlSelectCommand11
        Me.daListePrezzi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabListePrezzi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RealeCalcolo", "RealeCalcolo"), New System.Data.Common.DataColumnMapping("ParamCalc", "ParamCalc"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID")})})
        '
        'SqlSelectCommand11
        '
        Me.SqlSelectCommand11.CommandText = "SELECT ID, RealeCalcolo, ParamCalc, IxsatraID FROM TabListePrezzi WHERE (RealeCalc" & _
            "olo = 1)"
        Me.SqlSelectCommand11.Connection = Me.SqlConn
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 2500
        Me.ToolTip1.AutoPopDelay = 25000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 500
        '
        'butSostCarEnable
        '
        Me.butSostCarEnable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSostCarEnable.BackColor = System.Drawing.Color.NavajoWhite
        Me.butSostCarEnable.Location = New System.Drawing.Point(200, 43)
        Me.butSostCarEnable.Name = "butSostCarEnable"
        Me.butSostCarEnable.Size = New System.Drawing.Size(131, 23)
        Me.butSostCarEnable.TabIndex = 22
        Me.butSostCarEnable.Text = "imp.Kodexe ändern"
        Me.ToolTip1.SetToolTip(Me.butSostCarEnable, "ändert importierte Kodexe nach bestimmten Kriterien")
        Me.butSostCarEnable.UseVisualStyleBackColor = True
        '
        'butChkNewOldArt
        '
        Me.butChkNewOldArt.Location = New System.Drawing.Point(3, 6)
        Me.butChkNewOldArt.Name = "butChkNewOldArt"
        Me.butChkNewOldArt.Size = New System.Drawing.Size(111, 23)
        Me.butChkNewOldArt.TabIndex = 1
        Me.butChkNewOldArt.Text = "Artikelabgleich"
        Me.ToolTip1.SetToolTip(Me.butChkNewOldArt, "gleicht bestehende mit importierten Artikel ab")
        Me.butChkNewOldArt.UseVisualStyleBackColor = True
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton12, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton16, Me.ToolBarButton17})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(24, 22)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageTools
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(1000, 34)
        Me.ToolBar1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ToolBar1, "schaltet die Anzeige der Artikelbilder ein-aus")
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.ToolTipText = "importiere Artikel, Bilder und Preise aus Simoart Preise Exportdatei"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.ToolTipText = "importiere Artikel und Preise aus Simoart Excel Exportdateien"
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.ImageIndex = 12
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.ToolTipText = "importiere  CSV, TXT, XLS, XLSX Dateien"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 3
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.ToolTipText = "importiere Preise und Artikel aus Ixsatra Preisexportdatei (Word, Excel Format)"
        Me.ToolBarButton3.Visible = False
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 2
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.ToolTipText = "importiere Artikel, Lager und Preise aus Ixsatra Artikeldatei"
        Me.ToolBarButton4.Visible = False
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 5
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.ToolTipText = "Importiere Ixsatra K/L Karteien"
        Me.ToolBarButton5.Visible = False
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 4
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.ToolTipText = "Ende, Einagbe verlassen"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 8
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton8.ToolTipText = "Importierte Einträge anzeigem"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 7
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton9.ToolTipText = "Geänderte Einträge anzeigen"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.ToolTipText = "importierte Bilder"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.ImageIndex = 10
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton11.ToolTipText = "Ausführungen/Artikelfenster vergrössern"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 3
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton13.ToolTipText = "Ixsatra Importe anzeigen/ausblenden"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.ImageIndex = 13
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.ToolTipText = "Lieferanten Zuordnungen ändern-löschen"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Enabled = False
        Me.ToolBarButton15.ImageIndex = 14
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.ToolTipText = "Maße, Ausführungen und Artikelgruppen zuordnen"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.ImageIndex = 15
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.ToolTipText = "Einstellungen als Standard speichern"
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.ImageIndex = 16
        Me.ToolBarButton17.Name = "ToolBarButton17"
        '
        'ImageTools
        '
        Me.ImageTools.ImageStream = CType(resources.GetObject("ImageTools.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageTools.Images.Count = 0 Then Me.ImageTools.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(24, 24), 17).ToArray())
        Me.ImageTools.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageTools.Images.SetKeyName(0, "Simoart_24.png")
        Me.ImageTools.Images.SetKeyName(1, "")
        Me.ImageTools.Images.SetKeyName(2, "")
        Me.ImageTools.Images.SetKeyName(3, "")
        Me.ImageTools.Images.SetKeyName(4, "Fine_24.png")
        Me.ImageTools.Images.SetKeyName(5, "")
        Me.ImageTools.Images.SetKeyName(6, "")
        Me.ImageTools.Images.SetKeyName(7, "")
        Me.ImageTools.Images.SetKeyName(8, "")
        Me.ImageTools.Images.SetKeyName(9, "pictures.gif")
        Me.ImageTools.Images.SetKeyName(10, "ExpandSpaceHS.png")
        Me.ImageTools.Images.SetKeyName(11, "SimoartInfo_24.png")
        Me.ImageTools.Images.SetKeyName(12, "ImportaSimoart.png")
        Me.ImageTools.Images.SetKeyName(13, "Cancella_24.png")
        Me.ImageTools.Images.SetKeyName(14, "gear_24.png")
        Me.ImageTools.Images.SetKeyName(15, "SalvaImpost_24.png")
        Me.ImageTools.Images.SetKeyName(16, "Info_24.png")
        '
        'CheckConvertiSizeID
        '
        Me.CheckConvertiSizeID.AutoSize = True
        Me.CheckConvertiSizeID.Location = New System.Drawing.Point(8, 4)
        Me.CheckConvertiSizeID.Name = "CheckConvertiSizeID"
        Me.CheckConvertiSizeID.Size = New System.Drawing.Size(118, 30)
        Me.CheckConvertiSizeID.TabIndex = 0
        Me.CheckConvertiSizeID.Text = "Maß-Konversion" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "einschalten"
        Me.ToolTip1.SetToolTip(Me.CheckConvertiSizeID, "konvertiert die importierten Maße in Nummer und gibt den entsprechenden MaßID der " & _
                "Maßtabelle zurück")
        Me.CheckConvertiSizeID.UseVisualStyleBackColor = True
        '
        'PanelXmlOptions
        '
        Me.PanelXmlOptions.Controls.Add(Me.CheckConvertiSizeID)
        Me.PanelXmlOptions.Location = New System.Drawing.Point(8, 462)
        Me.PanelXmlOptions.Name = "PanelXmlOptions"
        Me.PanelXmlOptions.Size = New System.Drawing.Size(186, 43)
        Me.PanelXmlOptions.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.PanelXmlOptions, "Diese Funktion versucht das importierte Maß einem Eintrag der eigenen Maß-Tabelle " & _
                "zuzuordnen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(6,5 -> 06,5 oder 001 -> 01 oder 010,5 -> 10,50" & _
                " usw.)")
        '
        'daArtGruppi
        '
        Me.daArtGruppi.DeleteCommand = Me.SqlDeleteCommand7
        Me.daArtGruppi.InsertCommand = Me.SqlInsertCommand7
        Me.daArtGruppi.SelectCommand = Me.SqlSelectCommand13
        Me.daArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo")})})
        Me.daArtGruppi.UpdateCommand = Me.SqlUpdateCommand7
        '
        'SqlDeleteCommand7
        '
        Me.SqlDeleteCommand7.CommandText = "DELETE FROM ArtGruppi WHERE (ColID = @Original_ColID) AND (Gruppo = @Original_Gru" & _
            "ppo) AND (MisID = @Original_MisID) AND (ModID = @Original_ModID)"
        Me.SqlDeleteCommand7.Connection = Me.SqlConn
        Me.SqlDeleteCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Gruppo", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Gruppo", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand7
        '
        Me.SqlInsertCommand7.CommandText = "INSERT INTO ArtGruppi(ModID, MisID, ColID, Gruppo) VALUES (@ModID, @MisID, @ColID" & _
            ", @Gruppo)"
        Me.SqlInsertCommand7.Connection = Me.SqlConn
        Me.SqlInsertCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo")})
        '
        'SqlSelectCommand13
        '
        Me.SqlSelectCommand13.CommandText = "SELECT ModID, MisID, ColID, Gruppo FROM ArtGruppi WHERE (ModID = @ModID) AND (Gr" & _
            "uppo = @Gruppo)"
        Me.SqlSelectCommand13.Connection = Me.SqlConn
        Me.SqlSelectCommand13.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo")})
        '
        'SqlUpdateCommand7
        '
        Me.SqlUpdateCommand7.CommandText = resources.GetString("SqlUpdateCommand7.CommandText")
        Me.SqlUpdateCommand7.Connection = Me.SqlConn
        Me.SqlUpdateCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo"), New System.Data.SqlClient.SqlParameter("@Original_ColID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ColID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Gruppo", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Gruppo", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MisID", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MisID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ModID", System.Data.SqlDbType.NVarChar, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ModID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daFornitori
        '
        Me.daFornitori.SelectCommand = Me.SqlSelectCommand12
        Me.daFornitori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Fornitori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("CliForSiglaID", "CliForSiglaID"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        Me.daFornitori.UpdateCommand = Me.SqlUpdateCommand5
        '
        'SqlSelectCommand12
        '
        Me.SqlSelectCommand12.CommandText = "SELECT ID, RagioneSoc, Cognome, Nome, Indirizzo, Localita, CliForSiglaID, Status" & _
            " FROM Fornitori WHERE (Status = 0 OR Status = 128) AND (CliForSiglaID IS NOT NU" & _
            "LL)"
        Me.SqlSelectCommand12.Connection = Me.SqlConn
        '
        'SqlUpdateCommand5
        '
        Me.SqlUpdateCommand5.CommandText = resources.GetString("SqlUpdateCommand5.CommandText")
        Me.SqlUpdateCommand5.Connection = Me.SqlConn
        Me.SqlUpdateCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID"), New System.Data.SqlClient.SqlParameter("@RagioneSoc", System.Data.SqlDbType.NVarChar, 70, "RagioneSoc"), New System.Data.SqlClient.SqlParameter("@Cognome", System.Data.SqlDbType.NVarChar, 50, "Cognome"), New System.Data.SqlClient.SqlParameter("@Nome", System.Data.SqlDbType.NVarChar, 50, "Nome"), New System.Data.SqlClient.SqlParameter("@Indirizzo", System.Data.SqlDbType.NVarChar, 50, "Indirizzo"), New System.Data.SqlClient.SqlParameter("@Localita", System.Data.SqlDbType.NVarChar, 50, "Localita"), New System.Data.SqlClient.SqlParameter("@CliForSiglaID", System.Data.SqlDbType.NVarChar, 10, "CliForSiglaID"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 1, "Status"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListePrezzi, Me.MenuTabArtGruppi, Me.MenuTabColori, Me.MenuTabMisure, Me.MenuAnteprimaImport, Me.MenuAttribuzioni, Me.MenuImpostazioni})
        '
        'MenuListePrezzi
        '
        Me.MenuListePrezzi.Index = 0
        Me.MenuListePrezzi.Text = "Preislistentabelle"
        '
        'MenuTabArtGruppi
        '
        Me.MenuTabArtGruppi.Index = 1
        Me.MenuTabArtGruppi.Text = "Artikelgruppen"
        '
        'MenuTabColori
        '
        Me.MenuTabColori.Index = 2
        Me.MenuTabColori.Text = "Ausführungen"
        '
        'MenuTabMisure
        '
        Me.MenuTabMisure.Index = 3
        Me.MenuTabMisure.Text = "Masse"
        '
        'MenuAnteprimaImport
        '
        Me.MenuAnteprimaImport.Enabled = False
        Me.MenuAnteprimaImport.Index = 4
        Me.MenuAnteprimaImport.Text = "Zuordnen"
        '
        'MenuAttribuzioni
        '
        Me.MenuAttribuzioni.Index = 5
        Me.MenuAttribuzioni.Text = "Zuordnungen löschen"
        '
        'MenuImpostazioni
        '
        Me.MenuImpostazioni.Index = 6
        Me.MenuImpostazioni.Text = "Einstellungen ..."
        '
        'ListViewImport
        '
        Me.ListViewImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewImport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListViewImport.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewImport.HideSelection = False
        Me.ListViewImport.Location = New System.Drawing.Point(200, 88)
        Me.ListViewImport.Name = "ListViewImport"
        Me.ListViewImport.Size = New System.Drawing.Size(248, 417)
        Me.ListViewImport.SmallImageList = Me.ImageSmall
        Me.ListViewImport.TabIndex = 4
        Me.ListViewImport.UseCompatibleStateImageBehavior = False
        Me.ListViewImport.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 800
        '
        'ImageSmall
        '
        Me.ImageSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageSmall.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageLarge
        '
        Me.ImageLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageLarge.ImageSize = New System.Drawing.Size(128, 128)
        Me.ImageLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupExcel
        '
        Me.GroupExcel.Controls.Add(Me.ComboExcelProp)
        Me.GroupExcel.Controls.Add(Me.butExcelOK)
        Me.GroupExcel.Controls.Add(Me.txbSheetName)
        Me.GroupExcel.Location = New System.Drawing.Point(8, 34)
        Me.GroupExcel.Name = "GroupExcel"
        Me.GroupExcel.Size = New System.Drawing.Size(184, 72)
        Me.GroupExcel.TabIndex = 5
        Me.GroupExcel.TabStop = False
        Me.GroupExcel.Text = "Excel Einstellungen"
        '
        'ComboExcelProp
        '
        Me.ComboExcelProp.Items.AddRange(New Object() {"Excel 8.0", "Excel 9.0 ", "Excel 10.0"})
        Me.ComboExcelProp.Location = New System.Drawing.Point(8, 16)
        Me.ComboExcelProp.Name = "ComboExcelProp"
        Me.ComboExcelProp.Size = New System.Drawing.Size(168, 21)
        Me.ComboExcelProp.TabIndex = 35
        '
        'butExcelOK
        '
        Me.butExcelOK.BackColor = System.Drawing.Color.NavajoWhite
        Me.butExcelOK.Location = New System.Drawing.Point(136, 43)
        Me.butExcelOK.Name = "butExcelOK"
        Me.butExcelOK.Size = New System.Drawing.Size(43, 23)
        Me.butExcelOK.TabIndex = 34
        Me.butExcelOK.Text = "OK"
        Me.butExcelOK.UseVisualStyleBackColor = True
        '
        'DataGridGruppi
        '
        Me.DataGridGruppi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridGruppi.CaptionText = "zuordnen und wählen von Artikelgruppen"
        Me.DataGridGruppi.DataMember = ""
        Me.DataGridGruppi.DataSource = Me.DataViewImportGruppi
        Me.DataGridGruppi.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridGruppi.Location = New System.Drawing.Point(456, 64)
        Me.DataGridGruppi.Name = "DataGridGruppi"
        Me.DataGridGruppi.RowHeaderWidth = 20
        Me.DataGridGruppi.Size = New System.Drawing.Size(536, 142)
        Me.DataGridGruppi.TabIndex = 9
        Me.DataGridGruppi.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle5})
        '
        'DataViewImportGruppi
        '
        Me.DataViewImportGruppi.AllowDelete = False
        Me.DataViewImportGruppi.AllowNew = False
        Me.DataViewImportGruppi.Table = Me.DsImport1.ImportGruppi
        '
        'DataGridTableStyle5
        '
        Me.DataGridTableStyle5.AlternatingBackColor = System.Drawing.Color.Beige
        Me.DataGridTableStyle5.DataGrid = Me.DataGridGruppi
        Me.DataGridTableStyle5.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn25, Me.DataGridComboBoxColumn2, Me.DataGridBoolColumn2})
        Me.DataGridTableStyle5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle5.MappingName = "ImportGruppi"
        Me.DataGridTableStyle5.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn25
        '
        Me.DataGridTextBoxColumn25.Format = ""
        Me.DataGridTextBoxColumn25.FormatInfo = Nothing
        Me.DataGridTextBoxColumn25.HeaderText = "importierte GruppeID"
        Me.DataGridTextBoxColumn25.MappingName = "ImportGruppo"
        Me.DataGridTextBoxColumn25.ReadOnly = True
        Me.DataGridTextBoxColumn25.Width = 239
        '
        'DataGridComboBoxColumn2
        '
        Me.DataGridComboBoxColumn2.Format = ""
        Me.DataGridComboBoxColumn2.FormatInfo = Nothing
        Me.DataGridComboBoxColumn2.HeaderText = "vorhandene Gruppenbeschreibung"
        Me.DataGridComboBoxColumn2.MappingName = "GruppoID"
        Me.DataGridComboBoxColumn2.Width = 206
        '
        'DataGridBoolColumn2
        '
        Me.DataGridBoolColumn2.HeaderText = "gewählt"
        Me.DataGridBoolColumn2.MappingName = "Selez"
        Me.DataGridBoolColumn2.Width = 50
        '
        'GroupMisure
        '
        Me.GroupMisure.Controls.Add(Me.labMisda)
        Me.GroupMisure.Controls.Add(Me.NumericUpDownDa)
        Me.GroupMisure.Controls.Add(Me.NumericUpDownA)
        Me.GroupMisure.Controls.Add(Me.labMisA)
        Me.GroupMisure.Location = New System.Drawing.Point(8, 462)
        Me.GroupMisure.Name = "GroupMisure"
        Me.GroupMisure.Size = New System.Drawing.Size(184, 42)
        Me.GroupMisure.TabIndex = 7
        Me.GroupMisure.TabStop = False
        Me.GroupMisure.Text = "Massangabe im Kodex:"
        '
        'daImportColori
        '
        Me.daImportColori.DeleteCommand = Me.SqlDeleteCommand9
        Me.daImportColori.InsertCommand = Me.SqlInsertCommand9
        Me.daImportColori.SelectCommand = Me.SqlSelectCommand15
        Me.daImportColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ImportColore", "ImportColore"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("ColIDDesc", "ColIDDesc"), New System.Data.Common.DataColumnMapping("Selez", "Selez"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID")})})
        Me.daImportColori.UpdateCommand = Me.SqlUpdateCommand9
        '
        'SqlDeleteCommand9
        '
        Me.SqlDeleteCommand9.CommandText = "DELETE FROM ImportColori WHERE (ForID = @Original_ForID) AND (ImportColore = @Or" & _
            "iginal_ImportColore)"
        Me.SqlDeleteCommand9.Connection = Me.SqlConn
        Me.SqlDeleteCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportColore", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportColore", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand9
        '
        Me.SqlInsertCommand9.CommandText = "INSERT INTO ImportColori(ForID, ImportColore, ColID, ColIDDesc, Selez, IxsatraID) " & _
            "VALUES (@ForID, @ImportColore, @ColID, @ColIDDesc, @Selez, @IxsatraID)"
        Me.SqlInsertCommand9.Connection = Me.SqlConn
        Me.SqlInsertCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 50, "ImportColore"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@ColIDDesc", System.Data.SqlDbType.NVarChar, 8, "ColIDDesc"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 1, "Selez"), New System.Data.SqlClient.SqlParameter("@IxsatraID", System.Data.SqlDbType.Int, 4, "IxsatraID")})
        '
        'SqlSelectCommand15
        '
        Me.SqlSelectCommand15.CommandText = "SELECT ForID, ImportColore, ColID, ColIDDesc, Selez, IxsatraID FROM ImportColori " & _
            "WHERE (ForID = @ForID)"
        Me.SqlSelectCommand15.Connection = Me.SqlConn
        Me.SqlSelectCommand15.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID")})
        '
        'SqlUpdateCommand9
        '
        Me.SqlUpdateCommand9.CommandText = resources.GetString("SqlUpdateCommand9.CommandText")
        Me.SqlUpdateCommand9.Connection = Me.SqlConn
        Me.SqlUpdateCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 50, "ImportColore"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 8, "ColID"), New System.Data.SqlClient.SqlParameter("@ColIDDesc", System.Data.SqlDbType.NVarChar, 8, "ColIDDesc"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 1, "Selez"), New System.Data.SqlClient.SqlParameter("@IxsatraID", System.Data.SqlDbType.Int, 4, "IxsatraID"), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportColore", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportColore", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daImportGruppi
        '
        Me.daImportGruppi.DeleteCommand = Me.SqlDeleteCommand10
        Me.daImportGruppi.InsertCommand = Me.SqlInsertCommand10
        Me.daImportGruppi.SelectCommand = Me.SqlSelectCommand17
        Me.daImportGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ImportGruppo", "ImportGruppo"), New System.Data.Common.DataColumnMapping("GruppoID", "GruppoID"), New System.Data.Common.DataColumnMapping("Selez", "Selez"), New System.Data.Common.DataColumnMapping("Ricarico", "Ricarico")})})
        Me.daImportGruppi.UpdateCommand = Me.SqlUpdateCommand10
        '
        'SqlDeleteCommand10
        '
        Me.SqlDeleteCommand10.CommandText = "DELETE FROM ImportGruppi WHERE (ForID = @Original_ForID) AND (ImportGruppo = @Or" & _
            "iginal_ImportGruppo)"
        Me.SqlDeleteCommand10.Connection = Me.SqlConn
        Me.SqlDeleteCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportGruppo", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportGruppo", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand10
        '
        Me.SqlInsertCommand10.CommandText = "INSERT INTO ImportGruppi(ForID, ImportGruppo, GruppoID, Selez, Ricarico) VALUES (" & _
            "@ForID, @ImportGruppo, @GruppoID, @Selez, @Ricarico)"
        Me.SqlInsertCommand10.Connection = Me.SqlConn
        Me.SqlInsertCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportGruppo", System.Data.SqlDbType.NVarChar, 50, "ImportGruppo"), New System.Data.SqlClient.SqlParameter("@GruppoID", System.Data.SqlDbType.NVarChar, 50, "GruppoID"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 1, "Selez"), New System.Data.SqlClient.SqlParameter("@Ricarico", System.Data.SqlDbType.Real, 4, "Ricarico")})
        '
        'SqlSelectCommand17
        '
        Me.SqlSelectCommand17.CommandText = "SELECT ForID, ImportGruppo, GruppoID, Selez, Ricarico FROM ImportGruppi WHERE (F" & _
            "orID = @ForID)"
        Me.SqlSelectCommand17.Connection = Me.SqlConn
        Me.SqlSelectCommand17.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID")})
        '
        'SqlUpdateCommand10
        '
        Me.SqlUpdateCommand10.CommandText = resources.GetString("SqlUpdateCommand10.CommandText")
        Me.SqlUpdateCommand10.Connection = Me.SqlConn
        Me.SqlUpdateCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportGruppo", System.Data.SqlDbType.NVarChar, 50, "ImportGruppo"), New System.Data.SqlClient.SqlParameter("@GruppoID", System.Data.SqlDbType.NVarChar, 50, "GruppoID"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 1, "Selez"), New System.Data.SqlClient.SqlParameter("@Ricarico", System.Data.SqlDbType.Real, 4, "Ricarico"), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportGruppo", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportGruppo", System.Data.DataRowVersion.Original, Nothing)})
        '
        'ListBoxImport
        '
        Me.ListBoxImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxImport.HorizontalScrollbar = True
        Me.ListBoxImport.Location = New System.Drawing.Point(200, 88)
        Me.ListBoxImport.Name = "ListBoxImport"
        Me.ListBoxImport.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxImport.Size = New System.Drawing.Size(248, 420)
        Me.ListBoxImport.TabIndex = 3
        '
        'butCreaColori
        '
        Me.butCreaColori.BackColor = System.Drawing.Color.NavajoWhite
        Me.butCreaColori.Location = New System.Drawing.Point(8, 506)
        Me.butCreaColori.Name = "butCreaColori"
        Me.butCreaColori.Size = New System.Drawing.Size(184, 23)
        Me.butCreaColori.TabIndex = 16
        Me.butCreaColori.Text = "Erstelle fehlende Ausführung."
        Me.butCreaColori.UseVisualStyleBackColor = True
        '
        'DsPExchange1
        '
        Me.DsPExchange1.DataSetName = "PExchange"
        Me.DsPExchange1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPExchange1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'daImportData
        '
        Me.daImportData.SelectCommand = Me.SqlSelectCommand16
        Me.daImportData.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportData", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SupplierID", "SupplierID"), New System.Data.Common.DataColumnMapping("ModelID", "ModelID"), New System.Data.Common.DataColumnMapping("SizeID", "SizeID"), New System.Data.Common.DataColumnMapping("ColorID", "ColorID"), New System.Data.Common.DataColumnMapping("Price", "Price"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColorIta", "ColorIta"), New System.Data.Common.DataColumnMapping("ColorDeu", "ColorDeu"), New System.Data.Common.DataColumnMapping("ColorEng", "ColorEng"), New System.Data.Common.DataColumnMapping("ColorEsp", "ColorEsp"), New System.Data.Common.DataColumnMapping("ColorFra", "ColorFra"), New System.Data.Common.DataColumnMapping("GroupIta", "GroupIta"), New System.Data.Common.DataColumnMapping("GroupDeu", "GroupDeu"), New System.Data.Common.DataColumnMapping("GroupEng", "GroupEng"), New System.Data.Common.DataColumnMapping("GroupEsp", "GroupEsp"), New System.Data.Common.DataColumnMapping("GroupFra", "GroupFra"), New System.Data.Common.DataColumnMapping("SizeCm", "SizeCm"), New System.Data.Common.DataColumnMapping("SizeInch", "SizeInch"), New System.Data.Common.DataColumnMapping("Property", "Property"), New System.Data.Common.DataColumnMapping("Version", "Version")})})
        '
        'SqlSelectCommand16
        '
        Me.SqlSelectCommand16.CommandText = resources.GetString("SqlSelectCommand16.CommandText")
        Me.SqlSelectCommand16.Connection = Me.SqlConn
        '
        'daImportImage
        '
        Me.daImportImage.SelectCommand = Me.SqlSelectCommand18
        Me.daImportImage.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportImage", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModelID", "ModelID"), New System.Data.Common.DataColumnMapping("ColorID", "ColorID"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoCol", "FotoCol"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid")})})
        '
        'SqlSelectCommand18
        '
        Me.SqlSelectCommand18.CommandText = "SELECT ModelID, ColorID, FotoIco, FotoCol, FotoLow, FotoMid FROM ImportImage"
        Me.SqlSelectCommand18.Connection = Me.SqlConn
        '
        'butCreaGruppi
        '
        Me.butCreaGruppi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCreaGruppi.BackColor = System.Drawing.Color.NavajoWhite
        Me.butCreaGruppi.Location = New System.Drawing.Point(828, 43)
        Me.butCreaGruppi.Name = "butCreaGruppi"
        Me.butCreaGruppi.Size = New System.Drawing.Size(164, 23)
        Me.butCreaGruppi.TabIndex = 18
        Me.butCreaGruppi.Text = "Erstelle fehlende Gruppen"
        Me.butCreaGruppi.UseVisualStyleBackColor = True
        '
        'GroupSostCaratteri
        '
        Me.GroupSostCaratteri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSostCaratteri.Controls.Add(Me.txbSostMis)
        Me.GroupSostCaratteri.Controls.Add(Me.labSostMis)
        Me.GroupSostCaratteri.Controls.Add(Me.CheckPreserveSostCar)
        Me.GroupSostCaratteri.Controls.Add(Me.txbSostCar)
        Me.GroupSostCaratteri.Controls.Add(Me.labSostCar)
        Me.GroupSostCaratteri.Location = New System.Drawing.Point(456, 357)
        Me.GroupSostCaratteri.Name = "GroupSostCaratteri"
        Me.GroupSostCaratteri.Size = New System.Drawing.Size(424, 296)
        Me.GroupSostCaratteri.TabIndex = 61
        Me.GroupSostCaratteri.TabStop = False
        Me.GroupSostCaratteri.Text = "Kodex Änderung"
        '
        'txbSostMis
        '
        Me.txbSostMis.AcceptsReturn = True
        Me.txbSostMis.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbSostMis.Location = New System.Drawing.Point(312, 219)
        Me.txbSostMis.Multiline = True
        Me.txbSostMis.Name = "txbSostMis"
        Me.txbSostMis.Size = New System.Drawing.Size(104, 48)
        Me.txbSostMis.TabIndex = 5
        '
        'labSostMis
        '
        Me.labSostMis.Location = New System.Drawing.Point(8, 219)
        Me.labSostMis.Name = "labSostMis"
        Me.labSostMis.Size = New System.Drawing.Size(296, 43)
        Me.labSostMis.TabIndex = 4
        Me.labSostMis.Text = "Wenn Sie das importierte Mass ändern möchten, so geben Sie hier in jeder Zeile di" & _
            "e alte und die neue Zeichenfolge ein. Z.B.: 05;05,5"
        '
        'CheckPreserveSostCar
        '
        Me.CheckPreserveSostCar.Location = New System.Drawing.Point(8, 274)
        Me.CheckPreserveSostCar.Name = "CheckPreserveSostCar"
        Me.CheckPreserveSostCar.Size = New System.Drawing.Size(408, 16)
        Me.CheckPreserveSostCar.TabIndex = 3
        Me.CheckPreserveSostCar.Text = "zwischen einer Auswhal und der Anderen, Inhalt beibehalten"
        '
        'txbSostCar
        '
        Me.txbSostCar.AcceptsReturn = True
        Me.txbSostCar.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbSostCar.Location = New System.Drawing.Point(312, 16)
        Me.txbSostCar.Multiline = True
        Me.txbSostCar.Name = "txbSostCar"
        Me.txbSostCar.Size = New System.Drawing.Size(104, 197)
        Me.txbSostCar.TabIndex = 2
        '
        'labSostCar
        '
        Me.labSostCar.Location = New System.Drawing.Point(8, 16)
        Me.labSostCar.Name = "labSostCar"
        Me.labSostCar.Size = New System.Drawing.Size(296, 80)
        Me.labSostCar.TabIndex = 0
        Me.labSostCar.Text = "Geben Sie die alte und die neue Zeichenfolge ein, getrennt druch einen Strichpunkt" & _
            "(;). Bei mehreren Änderungen, eine pro Zeile. (Mass wird vor der Änderung entfer" & _
            "nt). Z.B.: 501;5010"
        '
        'DataViewTabArtTipi
        '
        Me.DataViewTabArtTipi.Table = Me.DsImport1.TabArtTipi
        '
        'labImportDataCount
        '
        Me.labImportDataCount.Location = New System.Drawing.Point(296, 69)
        Me.labImportDataCount.Name = "labImportDataCount"
        Me.labImportDataCount.Size = New System.Drawing.Size(152, 16)
        Me.labImportDataCount.TabIndex = 64
        Me.labImportDataCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'daTabTipoMisure
        '
        Me.daTabTipoMisure.SelectCommand = Me.SqlSelectCommand9
        Me.daTabTipoMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabTipoMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("UMIta", "UMIta"), New System.Data.Common.DataColumnMapping("UMDeu", "UMDeu"), New System.Data.Common.DataColumnMapping("UMEng", "UMEng"), New System.Data.Common.DataColumnMapping("UMEsp", "UMEsp"), New System.Data.Common.DataColumnMapping("UMFra", "UMFra"), New System.Data.Common.DataColumnMapping("Mis1", "Mis1"), New System.Data.Common.DataColumnMapping("Mis2", "Mis2"), New System.Data.Common.DataColumnMapping("Mis3", "Mis3"), New System.Data.Common.DataColumnMapping("Mis4", "Mis4"), New System.Data.Common.DataColumnMapping("Mis5", "Mis5"), New System.Data.Common.DataColumnMapping("Mis6", "Mis6"), New System.Data.Common.DataColumnMapping("Mis7", "Mis7"), New System.Data.Common.DataColumnMapping("Mis8", "Mis8"), New System.Data.Common.DataColumnMapping("Mis9", "Mis9"), New System.Data.Common.DataColumnMapping("Mis10", "Mis10"), New System.Data.Common.DataColumnMapping("Mis11", "Mis11"), New System.Data.Common.DataColumnMapping("Mis12", "Mis12"), New System.Data.Common.DataColumnMapping("Mis13", "Mis13"), New System.Data.Common.DataColumnMapping("Mis14", "Mis14"), New System.Data.Common.DataColumnMapping("Mis15", "Mis15"), New System.Data.Common.DataColumnMapping("Mis16", "Mis16"), New System.Data.Common.DataColumnMapping("Mis17", "Mis17"), New System.Data.Common.DataColumnMapping("Mis18", "Mis18"), New System.Data.Common.DataColumnMapping("Mis19", "Mis19"), New System.Data.Common.DataColumnMapping("Mis20", "Mis20")})})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT ID, UMIta, UMDeu, UMEng, UMEsp, UMFra, Mis1, Mis2, Mis3, Mis4, Mis5, Mis6," & _
            " Mis7, Mis8, Mis9, Mis10, Mis11, Mis12, Mis13, Mis14, Mis15, Mis16, Mis17, Mis18" & _
            ", Mis19, Mis20 FROM TabTipoMisure"
        Me.SqlSelectCommand9.Connection = Me.SqlConn
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'CheckSelArtAll
        '
        Me.CheckSelArtAll.AutoSize = True
        Me.CheckSelArtAll.Location = New System.Drawing.Point(200, 69)
        Me.CheckSelArtAll.Name = "CheckSelArtAll"
        Me.CheckSelArtAll.Size = New System.Drawing.Size(90, 17)
        Me.CheckSelArtAll.TabIndex = 65
        Me.CheckSelArtAll.Text = "alle wählen"
        Me.CheckSelArtAll.UseVisualStyleBackColor = True
        '
        'labDataExportVersion
        '
        Me.labDataExportVersion.Location = New System.Drawing.Point(198, 507)
        Me.labDataExportVersion.Name = "labDataExportVersion"
        Me.labDataExportVersion.Size = New System.Drawing.Size(210, 20)
        Me.labDataExportVersion.TabIndex = 17
        Me.labDataExportVersion.Text = "Importdateiversion"
        Me.labDataExportVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelChkNewOldArt
        '
        Me.PanelChkNewOldArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelChkNewOldArt.Controls.Add(Me.butChkNewOldArt)
        Me.PanelChkNewOldArt.Controls.Add(Me.labInfoNewOldArt)
        Me.PanelChkNewOldArt.Location = New System.Drawing.Point(335, 34)
        Me.PanelChkNewOldArt.Name = "PanelChkNewOldArt"
        Me.PanelChkNewOldArt.Size = New System.Drawing.Size(359, 30)
        Me.PanelChkNewOldArt.TabIndex = 23
        Me.PanelChkNewOldArt.Visible = False
        '
        'labInfoNewOldArt
        '
        Me.labInfoNewOldArt.AutoSize = True
        Me.labInfoNewOldArt.Location = New System.Drawing.Point(120, 11)
        Me.labInfoNewOldArt.Name = "labInfoNewOldArt"
        Me.labInfoNewOldArt.Size = New System.Drawing.Size(226, 13)
        Me.labInfoNewOldArt.TabIndex = 0
        Me.labInfoNewOldArt.Text = "grün = bestehende, rot = neue Artikel"
        '
        'DsImportLavori1
        '
        Me.DsImportLavori1.DataSetName = "dsImportLavori"
        Me.DsImportLavori1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsImportLavori1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PanelAltriImpImmagini
        '
        Me.PanelAltriImpImmagini.Controls.Add(Me.LinkShowImportPath)
        Me.PanelAltriImpImmagini.Controls.Add(Me.labImmaginiColID)
        Me.PanelAltriImpImmagini.Controls.Add(Me.ComboImmaginiColID)
        Me.PanelAltriImpImmagini.Controls.Add(Me.CheckAltriImpImmagini)
        Me.PanelAltriImpImmagini.Location = New System.Drawing.Point(445, 35)
        Me.PanelAltriImpImmagini.Name = "PanelAltriImpImmagini"
        Me.PanelAltriImpImmagini.Size = New System.Drawing.Size(555, 30)
        Me.PanelAltriImpImmagini.TabIndex = 69
        Me.PanelAltriImpImmagini.Visible = False
        '
        'LinkShowImportPath
        '
        Me.LinkShowImportPath.AutoSize = True
        Me.LinkShowImportPath.Location = New System.Drawing.Point(201, 10)
        Me.LinkShowImportPath.Name = "LinkShowImportPath"
        Me.LinkShowImportPath.Size = New System.Drawing.Size(29, 13)
        Me.LinkShowImportPath.TabIndex = 3
        Me.LinkShowImportPath.TabStop = True
        Me.LinkShowImportPath.Text = "wo?"
        '
        'labImmaginiColID
        '
        Me.labImmaginiColID.AutoSize = True
        Me.labImmaginiColID.Location = New System.Drawing.Point(262, 10)
        Me.labImmaginiColID.Name = "labImmaginiColID"
        Me.labImmaginiColID.Size = New System.Drawing.Size(173, 13)
        Me.labImmaginiColID.TabIndex = 0
        Me.labImmaginiColID.Text = "Bilder sind in der Ausführung"
        '
        'ComboImmaginiColID
        '
        Me.ComboImmaginiColID.DataSource = Me.ImportColoriBindingSource
        Me.ComboImmaginiColID.DisplayMember = "ImportColore"
        Me.ComboImmaginiColID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboImmaginiColID.FormattingEnabled = True
        Me.ComboImmaginiColID.Location = New System.Drawing.Point(441, 5)
        Me.ComboImmaginiColID.Name = "ComboImmaginiColID"
        Me.ComboImmaginiColID.Size = New System.Drawing.Size(106, 21)
        Me.ComboImmaginiColID.TabIndex = 1
        Me.ComboImmaginiColID.ValueMember = "ColID"
        '
        'ImportColoriBindingSource
        '
        Me.ImportColoriBindingSource.DataMember = "ImportColori"
        Me.ImportColoriBindingSource.DataSource = Me.DsImport1
        Me.ImportColoriBindingSource.Filter = "Selez = True"
        '
        'CheckAltriImpImmagini
        '
        Me.CheckAltriImpImmagini.AutoSize = True
        Me.CheckAltriImpImmagini.Location = New System.Drawing.Point(10, 9)
        Me.CheckAltriImpImmagini.Name = "CheckAltriImpImmagini"
        Me.CheckAltriImpImmagini.Size = New System.Drawing.Size(184, 17)
        Me.CheckAltriImpImmagini.TabIndex = 0
        Me.CheckAltriImpImmagini.Text = "suche und importiere Bilder"
        Me.CheckAltriImpImmagini.UseVisualStyleBackColor = True
        '
        'FornitoriBindingSource
        '
        Me.FornitoriBindingSource.DataMember = "Fornitori"
        Me.FornitoriBindingSource.DataSource = Me.DsImport1
        '
        'BvImportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.BurlyWood
        Me.ClientSize = New System.Drawing.Size(1000, 681)
        Me.Controls.Add(Me.PanelXmlOptions)
        Me.Controls.Add(Me.PanelChkNewOldArt)
        Me.Controls.Add(Me.labDataExportVersion)
        Me.Controls.Add(Me.CheckSelArtAll)
        Me.Controls.Add(Me.labImportDataCount)
        Me.Controls.Add(Me.butSostCarEnable)
        Me.Controls.Add(Me.butCreaGruppi)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.butCreaColori)
        Me.Controls.Add(Me.DataGridGruppi)
        Me.Controls.Add(Me.GroupExcel)
        Me.Controls.Add(Me.DataGridMod)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.ButRejectIxsatra)
        Me.Controls.Add(Me.ProgressBarImp)
        Me.Controls.Add(Me.DataGridColori)
        Me.Controls.Add(Me.butSelectOK)
        Me.Controls.Add(Me.GroupFornitore)
        Me.Controls.Add(Me.ListViewImport)
        Me.Controls.Add(Me.ListBoxImport)
        Me.Controls.Add(Me.DataGridPrezzi)
        Me.Controls.Add(Me.DataGridArt)
        Me.Controls.Add(Me.GroupMisure)
        Me.Controls.Add(Me.GroupSostCaratteri)
        Me.Controls.Add(Me.PanelAltriImpImmagini)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "BvImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Simoart Daten Import"
        Me.GroupFornitore.ResumeLayout(False)
        CType(Me.DsImport1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupModeNewArt.ResumeLayout(False)
        CType(Me.NumericUpDownA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridColori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewImportColori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewArtDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridPrezzi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewPrezzi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewMod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelXmlOptions.ResumeLayout(False)
        Me.PanelXmlOptions.PerformLayout()
        Me.GroupExcel.ResumeLayout(False)
        Me.GroupExcel.PerformLayout()
        CType(Me.DataGridGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewImportGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupMisure.ResumeLayout(False)
        CType(Me.DsPExchange1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSostCaratteri.ResumeLayout(False)
        Me.GroupSostCaratteri.PerformLayout()
        CType(Me.DataViewTabArtTipi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelChkNewOldArt.ResumeLayout(False)
        Me.PanelChkNewOldArt.PerformLayout()
        CType(Me.DsImportLavori1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAltriImpImmagini.ResumeLayout(False)
        Me.PanelAltriImpImmagini.PerformLayout()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FornitoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        MonoCompat.DataGridListReset.Attach(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
