Partial Class PackageListForm
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(PackageListForm))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButSalva = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButUndo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButCancella = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButCancelEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButStampa = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButPDF = New System.Windows.Forms.ToolStripButton()
        Me.DataGridVFatture = New System.Windows.Forms.DataGridView()
        Me.CauDeuDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RagioneSocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedNazIDDataGridVFatture = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotFatturaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VettoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabVettoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsPackageList1 = New PackageList.dsPackageList()
        Me.PackListIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PacchiListaBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ColliDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PesoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PortoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedNomeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedIndDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedCapDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedLocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedProvDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AspettoColliDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InizioTrasportoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsFattAccDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuFatture = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PackageListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FattureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupSelData = New System.Windows.Forms.GroupBox()
        Me.RadioBolle = New System.Windows.Forms.RadioButton()
        Me.RadioFatture = New System.Windows.Forms.RadioButton()
        Me.butSelDataOk = New System.Windows.Forms.Button()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabSeleziona = New System.Windows.Forms.TabPage()
        Me.ComboSpedNazione = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridVBolle = New System.Windows.Forms.DataGridView()
        Me.CauDeuDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RagioneSocDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedNazIDDataGridVBolle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FatturaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VettoreIDDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PackListIDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColliDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PesoDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsegnaNoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PortoDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedNomeDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedIndDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedCapDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedLocDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpedProvDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BolleBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ComboVettoreDoc = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butPackageList = New System.Windows.Forms.Button()
        Me.labSelezionaCaption = New System.Windows.Forms.Label()
        Me.TabPackageList = New System.Windows.Forms.TabPage()
        Me.DataGridVPackList = New System.Windows.Forms.DataGridView()
        Me.CliIDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ClientiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FatturaIDPackListTextBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FattureBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BollaIDPackListTextBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.BolleBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.PesoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LunghezzaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LarghezzaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AltezzaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VolumeKgDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EvasoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataRitiroGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PortoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StampatoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VettoreIDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataListaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PacchiListaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupSelezPackList = New System.Windows.Forms.GroupBox()
        Me.butCancellaDataRitiro = New System.Windows.Forms.Button()
        Me.DateTimeDataRitiro = New System.Windows.Forms.DateTimePicker()
        Me.butSetDataRitiro = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butPackListEnableAdding = New System.Windows.Forms.Button()
        Me.ListBoxPackList = New System.Windows.Forms.ListBox()
        Me.ComboDataPackList = New System.Windows.Forms.ComboBox()
        Me.labDataPackList = New System.Windows.Forms.Label()
        Me.ComboVettorePackList = New System.Windows.Forms.ComboBox()
        Me.TabVettoriBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.labVettorePackList = New System.Windows.Forms.Label()
        Me.labPackListCaption = New System.Windows.Forms.Label()
        Me.TabImpostazioni = New System.Windows.Forms.TabPage()
        Me.butSalvaImpost = New System.Windows.Forms.Button()
        Me.GroupImpostDefDoc = New System.Windows.Forms.GroupBox()
        Me.RadioDefDocFatture = New System.Windows.Forms.RadioButton()
        Me.RadioDefDocBolle = New System.Windows.Forms.RadioButton()
        Me.GroupImpostGenerale = New System.Windows.Forms.GroupBox()
        Me.txbPeriodoElab = New System.Windows.Forms.TextBox()
        Me.labPeriodoElab = New System.Windows.Forms.Label()
        Me.FattureTableAdapter1 = New PackageList.dsPackageListTableAdapters.FattureTableAdapter()
        Me.TabVettoriTableAdapter1 = New PackageList.dsPackageListTableAdapters.TabVettoriTableAdapter()
        Me.ClientiTableAdapter1 = New PackageList.dsPackageListTableAdapters.ClientiTableAdapter()
        Me.PacchiListaTableAdapter1 = New PackageList.dsPackageListTableAdapters.PacchiListaTableAdapter()
        Me.BolleTableAdapter1 = New PackageList.dsPackageListTableAdapters.BolleTableAdapter()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridVFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabVettoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPackageList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PacchiListaBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuFatture.SuspendLayout()
        CType(Me.FattureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSelData.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabSeleziona.SuspendLayout()
        CType(Me.DataGridVBolle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BolleBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPackageList.SuspendLayout()
        CType(Me.DataGridVPackList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FattureBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BolleBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PacchiListaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSelezPackList.SuspendLayout()
        CType(Me.TabVettoriBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabImpostazioni.SuspendLayout()
        Me.GroupImpostDefDoc.SuspendLayout()
        Me.GroupImpostGenerale.SuspendLayout()
        Me.SuspendLayout()
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=ErpData1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButSalva, Me.ToolStripButUndo, Me.ToolStripButCancella, Me.ToolStripButCancelEdit, Me.ToolStripSeparator1, Me.ToolStripButPreview, Me.ToolStripButStampa, Me.ToolStripButPDF})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(976, 29)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButSalva
        '
        Me.ToolStripButSalva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButSalva.Image = CType(resources.GetObject("ToolStripButSalva.Image"), System.Drawing.Image)
        Me.ToolStripButSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButSalva.Name = "ToolStripButSalva"
        Me.ToolStripButSalva.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButSalva.Text = "ToolStripButton1"
        Me.ToolStripButSalva.ToolTipText = "Paketliste speichern"
        '
        'ToolStripButUndo
        '
        Me.ToolStripButUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButUndo.Image = CType(resources.GetObject("ToolStripButUndo.Image"), System.Drawing.Image)
        Me.ToolStripButUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButUndo.Name = "ToolStripButUndo"
        Me.ToolStripButUndo.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButUndo.Text = "ToolStripButton2"
        Me.ToolStripButUndo.ToolTipText = "rückgängig"
        '
        'ToolStripButCancella
        '
        Me.ToolStripButCancella.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButCancella.Image = CType(resources.GetObject("ToolStripButCancella.Image"), System.Drawing.Image)
        Me.ToolStripButCancella.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButCancella.Name = "ToolStripButCancella"
        Me.ToolStripButCancella.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButCancella.Text = "ToolStripButton3"
        Me.ToolStripButCancella.ToolTipText = "Paketliste löschen"
        '
        'ToolStripButCancelEdit
        '
        Me.ToolStripButCancelEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButCancelEdit.Image = CType(resources.GetObject("ToolStripButCancelEdit.Image"), System.Drawing.Image)
        Me.ToolStripButCancelEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButCancelEdit.Name = "ToolStripButCancelEdit"
        Me.ToolStripButCancelEdit.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButCancelEdit.Text = "ToolStripButton4"
        Me.ToolStripButCancelEdit.ToolTipText = "Ende. Neue Dokumentauswahl"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButPreview
        '
        Me.ToolStripButPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButPreview.Image = CType(resources.GetObject("ToolStripButPreview.Image"), System.Drawing.Image)
        Me.ToolStripButPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButPreview.Name = "ToolStripButPreview"
        Me.ToolStripButPreview.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButPreview.Text = "ToolStripButton2"
        Me.ToolStripButPreview.ToolTipText = "Paketliste Vorschau"
        '
        'ToolStripButStampa
        '
        Me.ToolStripButStampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButStampa.Image = CType(resources.GetObject("ToolStripButStampa.Image"), System.Drawing.Image)
        Me.ToolStripButStampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButStampa.Name = "ToolStripButStampa"
        Me.ToolStripButStampa.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButStampa.Text = "ToolStripButton1"
        Me.ToolStripButStampa.ToolTipText = "Pakeliste drucken"
        '
        'ToolStripButPDF
        '
        Me.ToolStripButPDF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButPDF.Image = CType(resources.GetObject("ToolStripButPDF.Image"), System.Drawing.Image)
        Me.ToolStripButPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButPDF.Name = "ToolStripButPDF"
        Me.ToolStripButPDF.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButPDF.Text = "ToolStripButton1"
        Me.ToolStripButPDF.ToolTipText = "Pakeliste als PDF ausgeben"
        '
        'DataGridVFatture
        '
        Me.DataGridVFatture.AllowUserToAddRows = False
        Me.DataGridVFatture.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Ivory
        Me.DataGridVFatture.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridVFatture.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVFatture.AutoGenerateColumns = False
        Me.DataGridVFatture.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVFatture.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CauDeuDataGridViewTextBoxColumn, Me.NumeroDataGridViewTextBoxColumn, Me.DataDataGridViewTextBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.RagioneSocDataGridViewTextBoxColumn, Me.SpedNazIDDataGridVFatture, Me.TotFatturaDataGridViewTextBoxColumn, Me.VettoreIDDataGridViewTextBoxColumn, Me.PackListIDDataGridViewTextBoxColumn, Me.ColliDataGridViewTextBoxColumn, Me.PesoDataGridViewTextBoxColumn, Me.PortoDataGridViewTextBoxColumn, Me.SpedNomeDataGridViewTextBoxColumn, Me.SpedIndDataGridViewTextBoxColumn, Me.SpedCapDataGridViewTextBoxColumn, Me.SpedLocDataGridViewTextBoxColumn, Me.SpedProvDataGridViewTextBoxColumn, Me.AspettoColliDataGridViewTextBoxColumn, Me.InizioTrasportoDataGridViewTextBoxColumn, Me.IsFattAccDataGridViewCheckBoxColumn, Me.IDDataGridViewTextBoxColumn})
        Me.DataGridVFatture.ContextMenuStrip = Me.ContextMenuFatture
        Me.DataGridVFatture.DataSource = Me.FattureBindingSource
        Me.DataGridVFatture.Location = New System.Drawing.Point(3, 347)
        Me.DataGridVFatture.Name = "DataGridVFatture"
        Me.DataGridVFatture.ReadOnly = True
        Me.DataGridVFatture.RowHeadersWidth = 32
        Me.DataGridVFatture.Size = New System.Drawing.Size(962, 193)
        Me.DataGridVFatture.TabIndex = 2
        '
        'CauDeuDataGridViewTextBoxColumn
        '
        Me.CauDeuDataGridViewTextBoxColumn.DataPropertyName = "CauDeu"
        Me.CauDeuDataGridViewTextBoxColumn.HeaderText = "Dokument"
        Me.CauDeuDataGridViewTextBoxColumn.Name = "CauDeuDataGridViewTextBoxColumn"
        Me.CauDeuDataGridViewTextBoxColumn.ReadOnly = True
        Me.CauDeuDataGridViewTextBoxColumn.Width = 74
        '
        'NumeroDataGridViewTextBoxColumn
        '
        Me.NumeroDataGridViewTextBoxColumn.DataPropertyName = "Numero"
        Me.NumeroDataGridViewTextBoxColumn.HeaderText = "Nr."
        Me.NumeroDataGridViewTextBoxColumn.Name = "NumeroDataGridViewTextBoxColumn"
        Me.NumeroDataGridViewTextBoxColumn.ReadOnly = True
        Me.NumeroDataGridViewTextBoxColumn.Width = 48
        '
        'DataDataGridViewTextBoxColumn
        '
        Me.DataDataGridViewTextBoxColumn.DataPropertyName = "Data"
        DataGridViewCellStyle6.Format = "d"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.DataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataDataGridViewTextBoxColumn.HeaderText = "Datum"
        Me.DataDataGridViewTextBoxColumn.Name = "DataDataGridViewTextBoxColumn"
        Me.DataDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataDataGridViewTextBoxColumn.Width = 75
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "KNr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 50
        '
        'RagioneSocDataGridViewTextBoxColumn
        '
        Me.RagioneSocDataGridViewTextBoxColumn.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDataGridViewTextBoxColumn.HeaderText = "Kunde"
        Me.RagioneSocDataGridViewTextBoxColumn.Name = "RagioneSocDataGridViewTextBoxColumn"
        Me.RagioneSocDataGridViewTextBoxColumn.ReadOnly = True
        Me.RagioneSocDataGridViewTextBoxColumn.Width = 220
        '
        'SpedNazIDDataGridVFatture
        '
        Me.SpedNazIDDataGridVFatture.DataPropertyName = "SpedNazID"
        Me.SpedNazIDDataGridVFatture.HeaderText = "Land"
        Me.SpedNazIDDataGridVFatture.Name = "SpedNazIDDataGridVFatture"
        Me.SpedNazIDDataGridVFatture.ReadOnly = True
        Me.SpedNazIDDataGridVFatture.Width = 38
        '
        'TotFatturaDataGridViewTextBoxColumn
        '
        Me.TotFatturaDataGridViewTextBoxColumn.DataPropertyName = "TotFattura"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.TotFatturaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.TotFatturaDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.TotFatturaDataGridViewTextBoxColumn.Name = "TotFatturaDataGridViewTextBoxColumn"
        Me.TotFatturaDataGridViewTextBoxColumn.ReadOnly = True
        Me.TotFatturaDataGridViewTextBoxColumn.Width = 82
        '
        'VettoreIDDataGridViewTextBoxColumn
        '
        Me.VettoreIDDataGridViewTextBoxColumn.DataPropertyName = "VettoreID"
        Me.VettoreIDDataGridViewTextBoxColumn.DataSource = Me.TabVettoriBindingSource
        Me.VettoreIDDataGridViewTextBoxColumn.DisplayMember = "RagioneSoc"
        Me.VettoreIDDataGridViewTextBoxColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.VettoreIDDataGridViewTextBoxColumn.HeaderText = "Frächter"
        Me.VettoreIDDataGridViewTextBoxColumn.Name = "VettoreIDDataGridViewTextBoxColumn"
        Me.VettoreIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.VettoreIDDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VettoreIDDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.VettoreIDDataGridViewTextBoxColumn.ValueMember = "ID"
        Me.VettoreIDDataGridViewTextBoxColumn.Width = 110
        '
        'TabVettoriBindingSource
        '
        Me.TabVettoriBindingSource.DataMember = "TabVettori"
        Me.TabVettoriBindingSource.DataSource = Me.DsPackageList1
        '
        'DsPackageList1
        '
        Me.DsPackageList1.DataSetName = "dsPackageList"
        Me.DsPackageList1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PackListIDDataGridViewTextBoxColumn
        '
        Me.PackListIDDataGridViewTextBoxColumn.DataPropertyName = "PackListID"
        Me.PackListIDDataGridViewTextBoxColumn.DataSource = Me.PacchiListaBindingSource1
        Me.PackListIDDataGridViewTextBoxColumn.DisplayMember = "DataLista"
        Me.PackListIDDataGridViewTextBoxColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.PackListIDDataGridViewTextBoxColumn.HeaderText = "Paketliste-vom"
        Me.PackListIDDataGridViewTextBoxColumn.Name = "PackListIDDataGridViewTextBoxColumn"
        Me.PackListIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.PackListIDDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PackListIDDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PackListIDDataGridViewTextBoxColumn.ValueMember = "ID"
        Me.PackListIDDataGridViewTextBoxColumn.Width = 112
        '
        'PacchiListaBindingSource1
        '
        Me.PacchiListaBindingSource1.DataMember = "PacchiLista"
        Me.PacchiListaBindingSource1.DataSource = Me.DsPackageList1
        '
        'ColliDataGridViewTextBoxColumn
        '
        Me.ColliDataGridViewTextBoxColumn.DataPropertyName = "Colli"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColliDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColliDataGridViewTextBoxColumn.HeaderText = "Kolli"
        Me.ColliDataGridViewTextBoxColumn.Name = "ColliDataGridViewTextBoxColumn"
        Me.ColliDataGridViewTextBoxColumn.ReadOnly = True
        Me.ColliDataGridViewTextBoxColumn.Width = 44
        '
        'PesoDataGridViewTextBoxColumn
        '
        Me.PesoDataGridViewTextBoxColumn.DataPropertyName = "Peso"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PesoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.PesoDataGridViewTextBoxColumn.HeaderText = "Gewicht"
        Me.PesoDataGridViewTextBoxColumn.Name = "PesoDataGridViewTextBoxColumn"
        Me.PesoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PesoDataGridViewTextBoxColumn.Width = 56
        '
        'PortoDataGridViewTextBoxColumn
        '
        Me.PortoDataGridViewTextBoxColumn.DataPropertyName = "Porto"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PortoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.PortoDataGridViewTextBoxColumn.HeaderText = "Porto"
        Me.PortoDataGridViewTextBoxColumn.Name = "PortoDataGridViewTextBoxColumn"
        Me.PortoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PortoDataGridViewTextBoxColumn.Width = 68
        '
        'SpedNomeDataGridViewTextBoxColumn
        '
        Me.SpedNomeDataGridViewTextBoxColumn.DataPropertyName = "SpedNome"
        Me.SpedNomeDataGridViewTextBoxColumn.HeaderText = "Vers.Name"
        Me.SpedNomeDataGridViewTextBoxColumn.Name = "SpedNomeDataGridViewTextBoxColumn"
        Me.SpedNomeDataGridViewTextBoxColumn.ReadOnly = True
        Me.SpedNomeDataGridViewTextBoxColumn.Width = 140
        '
        'SpedIndDataGridViewTextBoxColumn
        '
        Me.SpedIndDataGridViewTextBoxColumn.DataPropertyName = "SpedInd"
        Me.SpedIndDataGridViewTextBoxColumn.HeaderText = "Vers.Adresse"
        Me.SpedIndDataGridViewTextBoxColumn.Name = "SpedIndDataGridViewTextBoxColumn"
        Me.SpedIndDataGridViewTextBoxColumn.ReadOnly = True
        Me.SpedIndDataGridViewTextBoxColumn.Width = 120
        '
        'SpedCapDataGridViewTextBoxColumn
        '
        Me.SpedCapDataGridViewTextBoxColumn.DataPropertyName = "SpedCap"
        Me.SpedCapDataGridViewTextBoxColumn.HeaderText = "Vers.PLZ"
        Me.SpedCapDataGridViewTextBoxColumn.Name = "SpedCapDataGridViewTextBoxColumn"
        Me.SpedCapDataGridViewTextBoxColumn.ReadOnly = True
        Me.SpedCapDataGridViewTextBoxColumn.Width = 64
        '
        'SpedLocDataGridViewTextBoxColumn
        '
        Me.SpedLocDataGridViewTextBoxColumn.DataPropertyName = "SpedLoc"
        Me.SpedLocDataGridViewTextBoxColumn.HeaderText = "Vers.Ort"
        Me.SpedLocDataGridViewTextBoxColumn.Name = "SpedLocDataGridViewTextBoxColumn"
        Me.SpedLocDataGridViewTextBoxColumn.ReadOnly = True
        Me.SpedLocDataGridViewTextBoxColumn.Width = 160
        '
        'SpedProvDataGridViewTextBoxColumn
        '
        Me.SpedProvDataGridViewTextBoxColumn.DataPropertyName = "SpedProv"
        Me.SpedProvDataGridViewTextBoxColumn.HeaderText = "SpedProv"
        Me.SpedProvDataGridViewTextBoxColumn.Name = "SpedProvDataGridViewTextBoxColumn"
        Me.SpedProvDataGridViewTextBoxColumn.ReadOnly = True
        Me.SpedProvDataGridViewTextBoxColumn.Visible = False
        Me.SpedProvDataGridViewTextBoxColumn.Width = 5
        '
        'AspettoColliDataGridViewTextBoxColumn
        '
        Me.AspettoColliDataGridViewTextBoxColumn.DataPropertyName = "AspettoColli"
        Me.AspettoColliDataGridViewTextBoxColumn.HeaderText = "Verpackung"
        Me.AspettoColliDataGridViewTextBoxColumn.Name = "AspettoColliDataGridViewTextBoxColumn"
        Me.AspettoColliDataGridViewTextBoxColumn.ReadOnly = True
        Me.AspettoColliDataGridViewTextBoxColumn.Width = 80
        '
        'InizioTrasportoDataGridViewTextBoxColumn
        '
        Me.InizioTrasportoDataGridViewTextBoxColumn.DataPropertyName = "InizioTrasporto"
        DataGridViewCellStyle10.Format = "d"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.InizioTrasportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.InizioTrasportoDataGridViewTextBoxColumn.FillWeight = 70.0!
        Me.InizioTrasportoDataGridViewTextBoxColumn.HeaderText = "Trasp.Beginn"
        Me.InizioTrasportoDataGridViewTextBoxColumn.Name = "InizioTrasportoDataGridViewTextBoxColumn"
        Me.InizioTrasportoDataGridViewTextBoxColumn.ReadOnly = True
        Me.InizioTrasportoDataGridViewTextBoxColumn.Width = 75
        '
        'IsFattAccDataGridViewCheckBoxColumn
        '
        Me.IsFattAccDataGridViewCheckBoxColumn.DataPropertyName = "IsFattAcc"
        Me.IsFattAccDataGridViewCheckBoxColumn.HeaderText = "Begl.Re."
        Me.IsFattAccDataGridViewCheckBoxColumn.Name = "IsFattAccDataGridViewCheckBoxColumn"
        Me.IsFattAccDataGridViewCheckBoxColumn.ReadOnly = True
        Me.IsFattAccDataGridViewCheckBoxColumn.Width = 60
        '
        'IDDataGridViewTextBoxColumn
        '
        Me.IDDataGridViewTextBoxColumn.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn.HeaderText = "ID"
        Me.IDDataGridViewTextBoxColumn.Name = "IDDataGridViewTextBoxColumn"
        Me.IDDataGridViewTextBoxColumn.ReadOnly = True
        Me.IDDataGridViewTextBoxColumn.Visible = False
        Me.IDDataGridViewTextBoxColumn.Width = 5
        '
        'ContextMenuFatture
        '
        Me.ContextMenuFatture.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PackageListToolStripMenuItem})
        Me.ContextMenuFatture.Name = "ContextMenuFatture"
        Me.ContextMenuFatture.Size = New System.Drawing.Size(169, 26)
        '
        'PackageListToolStripMenuItem
        '
        Me.PackageListToolStripMenuItem.Image = CType(resources.GetObject("PackageListToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PackageListToolStripMenuItem.Name = "PackageListToolStripMenuItem"
        Me.PackageListToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PackageListToolStripMenuItem.Text = "erzeuge Paketliste"
        '
        'FattureBindingSource
        '
        Me.FattureBindingSource.DataMember = "Fatture"
        Me.FattureBindingSource.DataSource = Me.DsPackageList1
        '
        'GroupSelData
        '
        Me.GroupSelData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSelData.BackColor = System.Drawing.Color.Transparent
        Me.GroupSelData.Controls.Add(Me.RadioBolle)
        Me.GroupSelData.Controls.Add(Me.RadioFatture)
        Me.GroupSelData.Controls.Add(Me.butSelDataOk)
        Me.GroupSelData.Controls.Add(Me.DateTimeA)
        Me.GroupSelData.Controls.Add(Me.labDataDa)
        Me.GroupSelData.Controls.Add(Me.DateTimeDa)
        Me.GroupSelData.Controls.Add(Me.labData)
        Me.GroupSelData.Location = New System.Drawing.Point(3, 48)
        Me.GroupSelData.Name = "GroupSelData"
        Me.GroupSelData.Size = New System.Drawing.Size(962, 48)
        Me.GroupSelData.TabIndex = 1
        Me.GroupSelData.TabStop = False
        Me.GroupSelData.Text = "Dokumentauswahl"
        '
        'RadioBolle
        '
        Me.RadioBolle.AutoSize = True
        Me.RadioBolle.Location = New System.Drawing.Point(6, 21)
        Me.RadioBolle.Name = "RadioBolle"
        Me.RadioBolle.Size = New System.Drawing.Size(182, 17)
        Me.RadioBolle.TabIndex = 15
        Me.RadioBolle.TabStop = True
        Me.RadioBolle.Text = "Auftrag Transportdokument"
        Me.RadioBolle.UseVisualStyleBackColor = True
        '
        'RadioFatture
        '
        Me.RadioFatture.AutoSize = True
        Me.RadioFatture.Location = New System.Drawing.Point(226, 21)
        Me.RadioFatture.Name = "RadioFatture"
        Me.RadioFatture.Size = New System.Drawing.Size(81, 17)
        Me.RadioFatture.TabIndex = 14
        Me.RadioFatture.TabStop = True
        Me.RadioFatture.Text = "Rechnung"
        Me.RadioFatture.UseVisualStyleBackColor = True
        '
        'butSelDataOk
        '
        Me.butSelDataOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelDataOk.Location = New System.Drawing.Point(908, 17)
        Me.butSelDataOk.Name = "butSelDataOk"
        Me.butSelDataOk.Size = New System.Drawing.Size(40, 23)
        Me.butSelDataOk.TabIndex = 2
        Me.butSelDataOk.Text = "OK"
        Me.butSelDataOk.UseVisualStyleBackColor = False
        '
        'DateTimeA
        '
        Me.DateTimeA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(790, 18)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(112, 21)
        Me.DateTimeA.TabIndex = 1
        '
        'labDataDa
        '
        Me.labDataDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labDataDa.Location = New System.Drawing.Point(604, 18)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 21)
        Me.labDataDa.TabIndex = 10
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(642, 18)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(112, 21)
        Me.DateTimeDa.TabIndex = 0
        '
        'labData
        '
        Me.labData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labData.Location = New System.Drawing.Point(760, 17)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(24, 21)
        Me.labData.TabIndex = 6
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabSeleziona)
        Me.TabControl1.Controls.Add(Me.TabPackageList)
        Me.TabControl1.Controls.Add(Me.TabImpostazioni)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 29)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(976, 612)
        Me.TabControl1.TabIndex = 2
        '
        'TabSeleziona
        '
        Me.TabSeleziona.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabSeleziona.Controls.Add(Me.ComboSpedNazione)
        Me.TabSeleziona.Controls.Add(Me.Label3)
        Me.TabSeleziona.Controls.Add(Me.DataGridVBolle)
        Me.TabSeleziona.Controls.Add(Me.ComboVettoreDoc)
        Me.TabSeleziona.Controls.Add(Me.Label1)
        Me.TabSeleziona.Controls.Add(Me.butPackageList)
        Me.TabSeleziona.Controls.Add(Me.labSelezionaCaption)
        Me.TabSeleziona.Controls.Add(Me.DataGridVFatture)
        Me.TabSeleziona.Controls.Add(Me.GroupSelData)
        Me.TabSeleziona.Location = New System.Drawing.Point(4, 22)
        Me.TabSeleziona.Name = "TabSeleziona"
        Me.TabSeleziona.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSeleziona.Size = New System.Drawing.Size(968, 586)
        Me.TabSeleziona.TabIndex = 0
        Me.TabSeleziona.Text = "Neue Paketliste"
        '
        'ComboSpedNazione
        '
        Me.ComboSpedNazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboSpedNazione.FormattingEnabled = True
        Me.ComboSpedNazione.Location = New System.Drawing.Point(476, 553)
        Me.ComboSpedNazione.Name = "ComboSpedNazione"
        Me.ComboSpedNazione.Size = New System.Drawing.Size(58, 21)
        Me.ComboSpedNazione.TabIndex = 57
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(328, 556)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Nur Bestimmungsland"
        '
        'DataGridVBolle
        '
        Me.DataGridVBolle.AllowUserToAddRows = False
        Me.DataGridVBolle.AllowUserToDeleteRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.Ivory
        Me.DataGridVBolle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridVBolle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVBolle.AutoGenerateColumns = False
        Me.DataGridVBolle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVBolle.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CauDeuDataGridViewTextBoxColumn1, Me.IDDataGridViewTextBoxColumn2, Me.NumeroDataGridViewTextBoxColumn1, Me.DataDataGridViewTextBoxColumn1, Me.CliIDDataGridViewTextBoxColumn2, Me.RagioneSocDataGridViewTextBoxColumn1, Me.SpedNazIDDataGridVBolle, Me.FatturaDataGridViewTextBoxColumn, Me.VettoreIDDataGridViewTextBoxColumn2, Me.PackListIDDataGridViewTextBoxColumn1, Me.ColliDataGridViewTextBoxColumn1, Me.PesoDataGridViewTextBoxColumn2, Me.ConsegnaNoteDataGridViewTextBoxColumn, Me.PortoDataGridViewTextBoxColumn2, Me.SpedNomeDataGridViewTextBoxColumn1, Me.SpedIndDataGridViewTextBoxColumn1, Me.SpedCapDataGridViewTextBoxColumn1, Me.SpedLocDataGridViewTextBoxColumn1, Me.SpedProvDataGridViewTextBoxColumn1})
        Me.DataGridVBolle.ContextMenuStrip = Me.ContextMenuFatture
        Me.DataGridVBolle.DataSource = Me.BolleBindingSource
        Me.DataGridVBolle.Location = New System.Drawing.Point(3, 98)
        Me.DataGridVBolle.Name = "DataGridVBolle"
        Me.DataGridVBolle.ReadOnly = True
        Me.DataGridVBolle.RowHeadersWidth = 32
        Me.DataGridVBolle.Size = New System.Drawing.Size(962, 243)
        Me.DataGridVBolle.TabIndex = 55
        '
        'CauDeuDataGridViewTextBoxColumn1
        '
        Me.CauDeuDataGridViewTextBoxColumn1.DataPropertyName = "CauDeu"
        Me.CauDeuDataGridViewTextBoxColumn1.HeaderText = "Dokument"
        Me.CauDeuDataGridViewTextBoxColumn1.Name = "CauDeuDataGridViewTextBoxColumn1"
        Me.CauDeuDataGridViewTextBoxColumn1.ReadOnly = True
        Me.CauDeuDataGridViewTextBoxColumn1.Width = 80
        '
        'IDDataGridViewTextBoxColumn2
        '
        Me.IDDataGridViewTextBoxColumn2.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn2.HeaderText = "Zähler"
        Me.IDDataGridViewTextBoxColumn2.Name = "IDDataGridViewTextBoxColumn2"
        Me.IDDataGridViewTextBoxColumn2.ReadOnly = True
        Me.IDDataGridViewTextBoxColumn2.Width = 52
        '
        'NumeroDataGridViewTextBoxColumn1
        '
        Me.NumeroDataGridViewTextBoxColumn1.DataPropertyName = "Numero"
        Me.NumeroDataGridViewTextBoxColumn1.HeaderText = "Nr."
        Me.NumeroDataGridViewTextBoxColumn1.Name = "NumeroDataGridViewTextBoxColumn1"
        Me.NumeroDataGridViewTextBoxColumn1.ReadOnly = True
        Me.NumeroDataGridViewTextBoxColumn1.Width = 48
        '
        'DataDataGridViewTextBoxColumn1
        '
        Me.DataDataGridViewTextBoxColumn1.DataPropertyName = "Data"
        DataGridViewCellStyle18.Format = "d"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.DataDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataDataGridViewTextBoxColumn1.HeaderText = "Datum"
        Me.DataDataGridViewTextBoxColumn1.Name = "DataDataGridViewTextBoxColumn1"
        Me.DataDataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataDataGridViewTextBoxColumn1.Width = 75
        '
        'CliIDDataGridViewTextBoxColumn2
        '
        Me.CliIDDataGridViewTextBoxColumn2.DataPropertyName = "CliID"
        Me.CliIDDataGridViewTextBoxColumn2.HeaderText = "KNr."
        Me.CliIDDataGridViewTextBoxColumn2.Name = "CliIDDataGridViewTextBoxColumn2"
        Me.CliIDDataGridViewTextBoxColumn2.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn2.Width = 50
        '
        'RagioneSocDataGridViewTextBoxColumn1
        '
        Me.RagioneSocDataGridViewTextBoxColumn1.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDataGridViewTextBoxColumn1.HeaderText = "Kunde"
        Me.RagioneSocDataGridViewTextBoxColumn1.Name = "RagioneSocDataGridViewTextBoxColumn1"
        Me.RagioneSocDataGridViewTextBoxColumn1.ReadOnly = True
        Me.RagioneSocDataGridViewTextBoxColumn1.Width = 220
        '
        'SpedNazIDDataGridVBolle
        '
        Me.SpedNazIDDataGridVBolle.DataPropertyName = "SpedNazID"
        Me.SpedNazIDDataGridVBolle.HeaderText = "Land"
        Me.SpedNazIDDataGridVBolle.Name = "SpedNazIDDataGridVBolle"
        Me.SpedNazIDDataGridVBolle.ReadOnly = True
        Me.SpedNazIDDataGridVBolle.ToolTipText = "Bestimmungsland"
        Me.SpedNazIDDataGridVBolle.Width = 38
        '
        'FatturaDataGridViewTextBoxColumn
        '
        Me.FatturaDataGridViewTextBoxColumn.DataPropertyName = "Fattura"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.FatturaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle19
        Me.FatturaDataGridViewTextBoxColumn.HeaderText = "Rechnung"
        Me.FatturaDataGridViewTextBoxColumn.Name = "FatturaDataGridViewTextBoxColumn"
        Me.FatturaDataGridViewTextBoxColumn.ReadOnly = True
        Me.FatturaDataGridViewTextBoxColumn.Width = 70
        '
        'VettoreIDDataGridViewTextBoxColumn2
        '
        Me.VettoreIDDataGridViewTextBoxColumn2.DataPropertyName = "VettoreID"
        Me.VettoreIDDataGridViewTextBoxColumn2.DataSource = Me.TabVettoriBindingSource
        Me.VettoreIDDataGridViewTextBoxColumn2.DisplayMember = "RagioneSoc"
        Me.VettoreIDDataGridViewTextBoxColumn2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.VettoreIDDataGridViewTextBoxColumn2.HeaderText = "Frächter"
        Me.VettoreIDDataGridViewTextBoxColumn2.Name = "VettoreIDDataGridViewTextBoxColumn2"
        Me.VettoreIDDataGridViewTextBoxColumn2.ReadOnly = True
        Me.VettoreIDDataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VettoreIDDataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.VettoreIDDataGridViewTextBoxColumn2.ValueMember = "ID"
        Me.VettoreIDDataGridViewTextBoxColumn2.Width = 110
        '
        'PackListIDDataGridViewTextBoxColumn1
        '
        Me.PackListIDDataGridViewTextBoxColumn1.DataPropertyName = "PackListID"
        Me.PackListIDDataGridViewTextBoxColumn1.DataSource = Me.PacchiListaBindingSource1
        Me.PackListIDDataGridViewTextBoxColumn1.DisplayMember = "DataLista"
        Me.PackListIDDataGridViewTextBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.PackListIDDataGridViewTextBoxColumn1.HeaderText = "Paketliste-vom"
        Me.PackListIDDataGridViewTextBoxColumn1.Name = "PackListIDDataGridViewTextBoxColumn1"
        Me.PackListIDDataGridViewTextBoxColumn1.ReadOnly = True
        Me.PackListIDDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PackListIDDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PackListIDDataGridViewTextBoxColumn1.ValueMember = "ID"
        Me.PackListIDDataGridViewTextBoxColumn1.Width = 112
        '
        'ColliDataGridViewTextBoxColumn1
        '
        Me.ColliDataGridViewTextBoxColumn1.DataPropertyName = "Colli"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColliDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle20
        Me.ColliDataGridViewTextBoxColumn1.HeaderText = "Kolli"
        Me.ColliDataGridViewTextBoxColumn1.Name = "ColliDataGridViewTextBoxColumn1"
        Me.ColliDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ColliDataGridViewTextBoxColumn1.Width = 44
        '
        'PesoDataGridViewTextBoxColumn2
        '
        Me.PesoDataGridViewTextBoxColumn2.DataPropertyName = "Peso"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PesoDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        Me.PesoDataGridViewTextBoxColumn2.HeaderText = "Gewicht"
        Me.PesoDataGridViewTextBoxColumn2.Name = "PesoDataGridViewTextBoxColumn2"
        Me.PesoDataGridViewTextBoxColumn2.ReadOnly = True
        Me.PesoDataGridViewTextBoxColumn2.Width = 56
        '
        'ConsegnaNoteDataGridViewTextBoxColumn
        '
        Me.ConsegnaNoteDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaNote"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.HeaderText = "Liefernoten"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.Name = "ConsegnaNoteDataGridViewTextBoxColumn"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaNoteDataGridViewTextBoxColumn.Width = 110
        '
        'PortoDataGridViewTextBoxColumn2
        '
        Me.PortoDataGridViewTextBoxColumn2.DataPropertyName = "Porto"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PortoDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle4
        Me.PortoDataGridViewTextBoxColumn2.HeaderText = "Porto"
        Me.PortoDataGridViewTextBoxColumn2.Name = "PortoDataGridViewTextBoxColumn2"
        Me.PortoDataGridViewTextBoxColumn2.ReadOnly = True
        Me.PortoDataGridViewTextBoxColumn2.Width = 68
        '
        'SpedNomeDataGridViewTextBoxColumn1
        '
        Me.SpedNomeDataGridViewTextBoxColumn1.DataPropertyName = "SpedNome"
        Me.SpedNomeDataGridViewTextBoxColumn1.HeaderText = "Vers.Name"
        Me.SpedNomeDataGridViewTextBoxColumn1.Name = "SpedNomeDataGridViewTextBoxColumn1"
        Me.SpedNomeDataGridViewTextBoxColumn1.ReadOnly = True
        Me.SpedNomeDataGridViewTextBoxColumn1.Width = 140
        '
        'SpedIndDataGridViewTextBoxColumn1
        '
        Me.SpedIndDataGridViewTextBoxColumn1.DataPropertyName = "SpedInd"
        Me.SpedIndDataGridViewTextBoxColumn1.HeaderText = "Vers.Adresse"
        Me.SpedIndDataGridViewTextBoxColumn1.Name = "SpedIndDataGridViewTextBoxColumn1"
        Me.SpedIndDataGridViewTextBoxColumn1.ReadOnly = True
        Me.SpedIndDataGridViewTextBoxColumn1.Width = 120
        '
        'SpedCapDataGridViewTextBoxColumn1
        '
        Me.SpedCapDataGridViewTextBoxColumn1.DataPropertyName = "SpedCap"
        Me.SpedCapDataGridViewTextBoxColumn1.HeaderText = "Vers.PLZ"
        Me.SpedCapDataGridViewTextBoxColumn1.Name = "SpedCapDataGridViewTextBoxColumn1"
        Me.SpedCapDataGridViewTextBoxColumn1.ReadOnly = True
        Me.SpedCapDataGridViewTextBoxColumn1.Width = 64
        '
        'SpedLocDataGridViewTextBoxColumn1
        '
        Me.SpedLocDataGridViewTextBoxColumn1.DataPropertyName = "SpedLoc"
        Me.SpedLocDataGridViewTextBoxColumn1.HeaderText = "Vers.Ortschaft"
        Me.SpedLocDataGridViewTextBoxColumn1.Name = "SpedLocDataGridViewTextBoxColumn1"
        Me.SpedLocDataGridViewTextBoxColumn1.ReadOnly = True
        Me.SpedLocDataGridViewTextBoxColumn1.Width = 160
        '
        'SpedProvDataGridViewTextBoxColumn1
        '
        Me.SpedProvDataGridViewTextBoxColumn1.DataPropertyName = "SpedProv"
        Me.SpedProvDataGridViewTextBoxColumn1.HeaderText = "SpedProv"
        Me.SpedProvDataGridViewTextBoxColumn1.Name = "SpedProvDataGridViewTextBoxColumn1"
        Me.SpedProvDataGridViewTextBoxColumn1.ReadOnly = True
        Me.SpedProvDataGridViewTextBoxColumn1.Visible = False
        '
        'BolleBindingSource
        '
        Me.BolleBindingSource.DataMember = "Bolle"
        Me.BolleBindingSource.DataSource = Me.DsPackageList1
        '
        'ComboVettoreDoc
        '
        Me.ComboVettoreDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboVettoreDoc.DataSource = Me.TabVettoriBindingSource
        Me.ComboVettoreDoc.DisplayMember = "RagioneSoc"
        Me.ComboVettoreDoc.FormattingEnabled = True
        Me.ComboVettoreDoc.Location = New System.Drawing.Point(90, 553)
        Me.ComboVettoreDoc.Name = "ComboVettoreDoc"
        Me.ComboVettoreDoc.Size = New System.Drawing.Size(189, 21)
        Me.ComboVettoreDoc.TabIndex = 54
        Me.ComboVettoreDoc.ValueMember = "ID"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 556)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Nur Frächter"
        '
        'butPackageList
        '
        Me.butPackageList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPackageList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPackageList.Image = CType(resources.GetObject("butPackageList.Image"), System.Drawing.Image)
        Me.butPackageList.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butPackageList.Location = New System.Drawing.Point(595, 546)
        Me.butPackageList.Name = "butPackageList"
        Me.butPackageList.Size = New System.Drawing.Size(367, 32)
        Me.butPackageList.TabIndex = 52
        Me.butPackageList.Text = "Erzeuge Paketliste von den aufgelisteten Dokumenten"
        Me.butPackageList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butPackageList.UseVisualStyleBackColor = False
        '
        'labSelezionaCaption
        '
        Me.labSelezionaCaption.BackColor = System.Drawing.Color.PaleTurquoise
        Me.labSelezionaCaption.Dock = System.Windows.Forms.DockStyle.Top
        Me.labSelezionaCaption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSelezionaCaption.Location = New System.Drawing.Point(3, 3)
        Me.labSelezionaCaption.Name = "labSelezionaCaption"
        Me.labSelezionaCaption.Size = New System.Drawing.Size(962, 46)
        Me.labSelezionaCaption.TabIndex = 0
        Me.labSelezionaCaption.Text = resources.GetString("labSelezionaCaption.Text")
        Me.labSelezionaCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPackageList
        '
        Me.TabPackageList.BackColor = System.Drawing.Color.PaleTurquoise
        Me.TabPackageList.Controls.Add(Me.DataGridVPackList)
        Me.TabPackageList.Controls.Add(Me.GroupSelezPackList)
        Me.TabPackageList.Controls.Add(Me.labPackListCaption)
        Me.TabPackageList.Location = New System.Drawing.Point(4, 22)
        Me.TabPackageList.Name = "TabPackageList"
        Me.TabPackageList.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPackageList.Size = New System.Drawing.Size(968, 586)
        Me.TabPackageList.TabIndex = 1
        Me.TabPackageList.Text = "Paketlisten bearbeiten "
        '
        'DataGridVPackList
        '
        Me.DataGridVPackList.AllowUserToAddRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Azure
        Me.DataGridVPackList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridVPackList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVPackList.AutoGenerateColumns = False
        Me.DataGridVPackList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVPackList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CliIDDataGridViewTextBoxColumn1, Me.FatturaIDPackListTextBoxColumn, Me.BollaIDPackListTextBoxColumn, Me.PesoDataGridViewTextBoxColumn1, Me.LunghezzaDataGridViewTextBoxColumn, Me.LarghezzaDataGridViewTextBoxColumn, Me.AltezzaDataGridViewTextBoxColumn, Me.VolumeKgDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.EvasoDataGridViewCheckBoxColumn, Me.DataRitiroGridViewTextBoxColumn, Me.NoteDataGridViewTextBoxColumn, Me.PortoDataGridViewTextBoxColumn1, Me.StampatoDataGridViewCheckBoxColumn, Me.IDDataGridViewTextBoxColumn1, Me.VettoreIDDataGridViewTextBoxColumn1, Me.DataListaDataGridViewTextBoxColumn})
        Me.DataGridVPackList.DataSource = Me.PacchiListaBindingSource
        Me.DataGridVPackList.Location = New System.Drawing.Point(3, 193)
        Me.DataGridVPackList.Name = "DataGridVPackList"
        Me.DataGridVPackList.RowHeadersWidth = 32
        Me.DataGridVPackList.Size = New System.Drawing.Size(962, 390)
        Me.DataGridVPackList.TabIndex = 4
        '
        'CliIDDataGridViewTextBoxColumn1
        '
        Me.CliIDDataGridViewTextBoxColumn1.DataPropertyName = "CliID"
        Me.CliIDDataGridViewTextBoxColumn1.DataSource = Me.ClientiBindingSource
        Me.CliIDDataGridViewTextBoxColumn1.DisplayMember = "RagioneSoc"
        Me.CliIDDataGridViewTextBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.CliIDDataGridViewTextBoxColumn1.HeaderText = "Kunde"
        Me.CliIDDataGridViewTextBoxColumn1.Name = "CliIDDataGridViewTextBoxColumn1"
        Me.CliIDDataGridViewTextBoxColumn1.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CliIDDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CliIDDataGridViewTextBoxColumn1.ValueMember = "ID"
        Me.CliIDDataGridViewTextBoxColumn1.Width = 220
        '
        'ClientiBindingSource
        '
        Me.ClientiBindingSource.DataMember = "Clienti"
        Me.ClientiBindingSource.DataSource = Me.DsPackageList1
        '
        'FatturaIDPackListTextBoxColumn
        '
        Me.FatturaIDPackListTextBoxColumn.DataPropertyName = "FatturaID"
        Me.FatturaIDPackListTextBoxColumn.DataSource = Me.FattureBindingSource1
        Me.FatturaIDPackListTextBoxColumn.DisplayMember = "Numero"
        Me.FatturaIDPackListTextBoxColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.FatturaIDPackListTextBoxColumn.HeaderText = "Rech.Nr."
        Me.FatturaIDPackListTextBoxColumn.Name = "FatturaIDPackListTextBoxColumn"
        Me.FatturaIDPackListTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FatturaIDPackListTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.FatturaIDPackListTextBoxColumn.ValueMember = "ID"
        Me.FatturaIDPackListTextBoxColumn.Width = 72
        '
        'FattureBindingSource1
        '
        Me.FattureBindingSource1.DataMember = "Fatture"
        Me.FattureBindingSource1.DataSource = Me.DsPackageList1
        '
        'BollaIDPackListTextBoxColumn
        '
        Me.BollaIDPackListTextBoxColumn.DataPropertyName = "BollaID"
        Me.BollaIDPackListTextBoxColumn.DataSource = Me.BolleBindingSource1
        Me.BollaIDPackListTextBoxColumn.DisplayMember = "ID"
        Me.BollaIDPackListTextBoxColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.BollaIDPackListTextBoxColumn.HeaderText = "Auf.Zähler"
        Me.BollaIDPackListTextBoxColumn.Name = "BollaIDPackListTextBoxColumn"
        Me.BollaIDPackListTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BollaIDPackListTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.BollaIDPackListTextBoxColumn.ValueMember = "ID"
        Me.BollaIDPackListTextBoxColumn.Width = 72
        '
        'BolleBindingSource1
        '
        Me.BolleBindingSource1.DataMember = "Bolle"
        Me.BolleBindingSource1.DataSource = Me.DsPackageList1
        '
        'PesoDataGridViewTextBoxColumn1
        '
        Me.PesoDataGridViewTextBoxColumn1.DataPropertyName = "Peso"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PesoDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle11
        Me.PesoDataGridViewTextBoxColumn1.HeaderText = "Gewicht"
        Me.PesoDataGridViewTextBoxColumn1.Name = "PesoDataGridViewTextBoxColumn1"
        Me.PesoDataGridViewTextBoxColumn1.Width = 65
        '
        'LunghezzaDataGridViewTextBoxColumn
        '
        Me.LunghezzaDataGridViewTextBoxColumn.DataPropertyName = "Lunghezza"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LunghezzaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle12
        Me.LunghezzaDataGridViewTextBoxColumn.HeaderText = "Länge"
        Me.LunghezzaDataGridViewTextBoxColumn.Name = "LunghezzaDataGridViewTextBoxColumn"
        Me.LunghezzaDataGridViewTextBoxColumn.Width = 65
        '
        'LarghezzaDataGridViewTextBoxColumn
        '
        Me.LarghezzaDataGridViewTextBoxColumn.DataPropertyName = "Larghezza"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LarghezzaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle13
        Me.LarghezzaDataGridViewTextBoxColumn.HeaderText = "Breite"
        Me.LarghezzaDataGridViewTextBoxColumn.Name = "LarghezzaDataGridViewTextBoxColumn"
        Me.LarghezzaDataGridViewTextBoxColumn.Width = 65
        '
        'AltezzaDataGridViewTextBoxColumn
        '
        Me.AltezzaDataGridViewTextBoxColumn.DataPropertyName = "Altezza"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.AltezzaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.AltezzaDataGridViewTextBoxColumn.HeaderText = "Höhe"
        Me.AltezzaDataGridViewTextBoxColumn.Name = "AltezzaDataGridViewTextBoxColumn"
        Me.AltezzaDataGridViewTextBoxColumn.Width = 65
        '
        'VolumeKgDataGridViewTextBoxColumn
        '
        Me.VolumeKgDataGridViewTextBoxColumn.DataPropertyName = "VolumeKg"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Format = "N2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.VolumeKgDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle15
        Me.VolumeKgDataGridViewTextBoxColumn.HeaderText = "VolumeKg"
        Me.VolumeKgDataGridViewTextBoxColumn.Name = "VolumeKgDataGridViewTextBoxColumn"
        Me.VolumeKgDataGridViewTextBoxColumn.Width = 72
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "C2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle16
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.Width = 70
        '
        'EvasoDataGridViewCheckBoxColumn
        '
        Me.EvasoDataGridViewCheckBoxColumn.DataPropertyName = "Evaso"
        Me.EvasoDataGridViewCheckBoxColumn.HeaderText = "abgeholt"
        Me.EvasoDataGridViewCheckBoxColumn.Name = "EvasoDataGridViewCheckBoxColumn"
        Me.EvasoDataGridViewCheckBoxColumn.Width = 58
        '
        'DataRitiroGridViewTextBoxColumn
        '
        Me.DataRitiroGridViewTextBoxColumn.DataPropertyName = "DataRitiro"
        DataGridViewCellStyle21.Format = "g"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.DataRitiroGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataRitiroGridViewTextBoxColumn.HeaderText = "Datum.abgeholt"
        Me.DataRitiroGridViewTextBoxColumn.Name = "DataRitiroGridViewTextBoxColumn"
        Me.DataRitiroGridViewTextBoxColumn.Width = 110
        '
        'NoteDataGridViewTextBoxColumn
        '
        Me.NoteDataGridViewTextBoxColumn.DataPropertyName = "Note"
        Me.NoteDataGridViewTextBoxColumn.HeaderText = "Note"
        Me.NoteDataGridViewTextBoxColumn.Name = "NoteDataGridViewTextBoxColumn"
        '
        'PortoDataGridViewTextBoxColumn1
        '
        Me.PortoDataGridViewTextBoxColumn1.DataPropertyName = "Porto"
        Me.PortoDataGridViewTextBoxColumn1.HeaderText = "Porto"
        Me.PortoDataGridViewTextBoxColumn1.Name = "PortoDataGridViewTextBoxColumn1"
        '
        'StampatoDataGridViewCheckBoxColumn
        '
        Me.StampatoDataGridViewCheckBoxColumn.DataPropertyName = "Stampato"
        Me.StampatoDataGridViewCheckBoxColumn.HeaderText = "gedruckt"
        Me.StampatoDataGridViewCheckBoxColumn.Name = "StampatoDataGridViewCheckBoxColumn"
        Me.StampatoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.StampatoDataGridViewCheckBoxColumn.Width = 62
        '
        'IDDataGridViewTextBoxColumn1
        '
        Me.IDDataGridViewTextBoxColumn1.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.IDDataGridViewTextBoxColumn1.Name = "IDDataGridViewTextBoxColumn1"
        Me.IDDataGridViewTextBoxColumn1.ReadOnly = True
        Me.IDDataGridViewTextBoxColumn1.Visible = False
        '
        'VettoreIDDataGridViewTextBoxColumn1
        '
        Me.VettoreIDDataGridViewTextBoxColumn1.DataPropertyName = "VettoreID"
        Me.VettoreIDDataGridViewTextBoxColumn1.HeaderText = "VettoreID"
        Me.VettoreIDDataGridViewTextBoxColumn1.Name = "VettoreIDDataGridViewTextBoxColumn1"
        Me.VettoreIDDataGridViewTextBoxColumn1.Visible = False
        '
        'DataListaDataGridViewTextBoxColumn
        '
        Me.DataListaDataGridViewTextBoxColumn.DataPropertyName = "DataLista"
        Me.DataListaDataGridViewTextBoxColumn.HeaderText = "DataLista"
        Me.DataListaDataGridViewTextBoxColumn.Name = "DataListaDataGridViewTextBoxColumn"
        Me.DataListaDataGridViewTextBoxColumn.Visible = False
        '
        'PacchiListaBindingSource
        '
        Me.PacchiListaBindingSource.DataMember = "PacchiLista"
        Me.PacchiListaBindingSource.DataSource = Me.DsPackageList1
        '
        'GroupSelezPackList
        '
        Me.GroupSelezPackList.Controls.Add(Me.butCancellaDataRitiro)
        Me.GroupSelezPackList.Controls.Add(Me.DateTimeDataRitiro)
        Me.GroupSelezPackList.Controls.Add(Me.butSetDataRitiro)
        Me.GroupSelezPackList.Controls.Add(Me.Label2)
        Me.GroupSelezPackList.Controls.Add(Me.butPackListEnableAdding)
        Me.GroupSelezPackList.Controls.Add(Me.ListBoxPackList)
        Me.GroupSelezPackList.Controls.Add(Me.ComboDataPackList)
        Me.GroupSelezPackList.Controls.Add(Me.labDataPackList)
        Me.GroupSelezPackList.Controls.Add(Me.ComboVettorePackList)
        Me.GroupSelezPackList.Controls.Add(Me.labVettorePackList)
        Me.GroupSelezPackList.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupSelezPackList.Location = New System.Drawing.Point(3, 49)
        Me.GroupSelezPackList.Name = "GroupSelezPackList"
        Me.GroupSelezPackList.Size = New System.Drawing.Size(962, 148)
        Me.GroupSelezPackList.TabIndex = 3
        Me.GroupSelezPackList.TabStop = False
        Me.GroupSelezPackList.Text = "Paketliste Auswahl"
        '
        'butCancellaDataRitiro
        '
        Me.butCancellaDataRitiro.Location = New System.Drawing.Point(680, 87)
        Me.butCancellaDataRitiro.Name = "butCancellaDataRitiro"
        Me.butCancellaDataRitiro.Size = New System.Drawing.Size(272, 23)
        Me.butCancellaDataRitiro.TabIndex = 11
        Me.butCancellaDataRitiro.Text = "Abholdatum löschen"
        Me.butCancellaDataRitiro.UseVisualStyleBackColor = True
        '
        'DateTimeDataRitiro
        '
        Me.DateTimeDataRitiro.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimeDataRitiro.Location = New System.Drawing.Point(812, 117)
        Me.DateTimeDataRitiro.Name = "DateTimeDataRitiro"
        Me.DateTimeDataRitiro.Size = New System.Drawing.Size(140, 21)
        Me.DateTimeDataRitiro.TabIndex = 10
        '
        'butSetDataRitiro
        '
        Me.butSetDataRitiro.Location = New System.Drawing.Point(680, 116)
        Me.butSetDataRitiro.Name = "butSetDataRitiro"
        Me.butSetDataRitiro.Size = New System.Drawing.Size(126, 23)
        Me.butSetDataRitiro.TabIndex = 9
        Me.butSetDataRitiro.Text = "setze abgeholt am"
        Me.butSetDataRitiro.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 26)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Vorhandene" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Paketlisten"
        '
        'butPackListEnableAdding
        '
        Me.butPackListEnableAdding.Location = New System.Drawing.Point(480, 107)
        Me.butPackListEnableAdding.Name = "butPackListEnableAdding"
        Me.butPackListEnableAdding.Size = New System.Drawing.Size(128, 32)
        Me.butPackListEnableAdding.TabIndex = 5
        Me.butPackListEnableAdding.Text = "Zeilen hinzufügen"
        Me.butPackListEnableAdding.UseVisualStyleBackColor = True
        '
        'ListBoxPackList
        '
        Me.ListBoxPackList.FormattingEnabled = True
        Me.ListBoxPackList.Location = New System.Drawing.Point(98, 18)
        Me.ListBoxPackList.Name = "ListBoxPackList"
        Me.ListBoxPackList.Size = New System.Drawing.Size(355, 121)
        Me.ListBoxPackList.TabIndex = 7
        '
        'ComboDataPackList
        '
        Me.ComboDataPackList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDataPackList.FormattingEnabled = True
        Me.ComboDataPackList.Location = New System.Drawing.Point(824, 18)
        Me.ComboDataPackList.Name = "ComboDataPackList"
        Me.ComboDataPackList.Size = New System.Drawing.Size(128, 21)
        Me.ComboDataPackList.TabIndex = 3
        '
        'labDataPackList
        '
        Me.labDataPackList.AutoSize = True
        Me.labDataPackList.Location = New System.Drawing.Point(727, 21)
        Me.labDataPackList.Name = "labDataPackList"
        Me.labDataPackList.Size = New System.Drawing.Size(91, 13)
        Me.labDataPackList.TabIndex = 2
        Me.labDataPackList.Text = "Paketliste vom"
        '
        'ComboVettorePackList
        '
        Me.ComboVettorePackList.DataSource = Me.TabVettoriBindingSource1
        Me.ComboVettorePackList.DisplayMember = "RagioneSoc"
        Me.ComboVettorePackList.FormattingEnabled = True
        Me.ComboVettorePackList.Location = New System.Drawing.Point(537, 18)
        Me.ComboVettorePackList.Name = "ComboVettorePackList"
        Me.ComboVettorePackList.Size = New System.Drawing.Size(184, 21)
        Me.ComboVettorePackList.TabIndex = 1
        Me.ComboVettorePackList.ValueMember = "ID"
        '
        'TabVettoriBindingSource1
        '
        Me.TabVettoriBindingSource1.DataMember = "TabVettori"
        Me.TabVettoriBindingSource1.DataSource = Me.DsPackageList1
        Me.TabVettoriBindingSource1.Filter = "IxsatraID = 1"
        '
        'labVettorePackList
        '
        Me.labVettorePackList.AutoSize = True
        Me.labVettorePackList.Location = New System.Drawing.Point(477, 21)
        Me.labVettorePackList.Name = "labVettorePackList"
        Me.labVettorePackList.Size = New System.Drawing.Size(54, 13)
        Me.labVettorePackList.TabIndex = 0
        Me.labVettorePackList.Text = "Frächter"
        '
        'labPackListCaption
        '
        Me.labPackListCaption.BackColor = System.Drawing.Color.LemonChiffon
        Me.labPackListCaption.Dock = System.Windows.Forms.DockStyle.Top
        Me.labPackListCaption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPackListCaption.Location = New System.Drawing.Point(3, 3)
        Me.labPackListCaption.Name = "labPackListCaption"
        Me.labPackListCaption.Size = New System.Drawing.Size(962, 46)
        Me.labPackListCaption.TabIndex = 1
        Me.labPackListCaption.Text = resources.GetString("labPackListCaption.Text")
        Me.labPackListCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabImpostazioni
        '
        Me.TabImpostazioni.BackColor = System.Drawing.Color.Gray
        Me.TabImpostazioni.Controls.Add(Me.butSalvaImpost)
        Me.TabImpostazioni.Controls.Add(Me.GroupImpostDefDoc)
        Me.TabImpostazioni.Controls.Add(Me.GroupImpostGenerale)
        Me.TabImpostazioni.Location = New System.Drawing.Point(4, 22)
        Me.TabImpostazioni.Name = "TabImpostazioni"
        Me.TabImpostazioni.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImpostazioni.Size = New System.Drawing.Size(968, 586)
        Me.TabImpostazioni.TabIndex = 2
        Me.TabImpostazioni.Text = "Einstellungen"
        '
        'butSalvaImpost
        '
        Me.butSalvaImpost.Location = New System.Drawing.Point(694, 104)
        Me.butSalvaImpost.Name = "butSalvaImpost"
        Me.butSalvaImpost.Size = New System.Drawing.Size(268, 33)
        Me.butSalvaImpost.TabIndex = 2
        Me.butSalvaImpost.Text = "Einstellungen als Standard übernehmen"
        Me.butSalvaImpost.UseVisualStyleBackColor = True
        '
        'GroupImpostDefDoc
        '
        Me.GroupImpostDefDoc.BackColor = System.Drawing.Color.PaleTurquoise
        Me.GroupImpostDefDoc.Controls.Add(Me.RadioDefDocFatture)
        Me.GroupImpostDefDoc.Controls.Add(Me.RadioDefDocBolle)
        Me.GroupImpostDefDoc.Location = New System.Drawing.Point(486, 6)
        Me.GroupImpostDefDoc.Name = "GroupImpostDefDoc"
        Me.GroupImpostDefDoc.Size = New System.Drawing.Size(474, 92)
        Me.GroupImpostDefDoc.TabIndex = 1
        Me.GroupImpostDefDoc.TabStop = False
        Me.GroupImpostDefDoc.Text = "Erstelle Paketlisten standardmäßig von folgenden Dokumenten"
        '
        'RadioDefDocFatture
        '
        Me.RadioDefDocFatture.AutoSize = True
        Me.RadioDefDocFatture.Checked = True
        Me.RadioDefDocFatture.Location = New System.Drawing.Point(277, 20)
        Me.RadioDefDocFatture.Name = "RadioDefDocFatture"
        Me.RadioDefDocFatture.Size = New System.Drawing.Size(95, 17)
        Me.RadioDefDocFatture.TabIndex = 3
        Me.RadioDefDocFatture.TabStop = True
        Me.RadioDefDocFatture.Text = "Rechnungen"
        Me.RadioDefDocFatture.UseVisualStyleBackColor = True
        '
        'RadioDefDocBolle
        '
        Me.RadioDefDocBolle.AutoSize = True
        Me.RadioDefDocBolle.Location = New System.Drawing.Point(10, 20)
        Me.RadioDefDocBolle.Name = "RadioDefDocBolle"
        Me.RadioDefDocBolle.Size = New System.Drawing.Size(182, 17)
        Me.RadioDefDocBolle.TabIndex = 2
        Me.RadioDefDocBolle.Text = "Auftrag-Transportdokument"
        Me.RadioDefDocBolle.UseVisualStyleBackColor = True
        '
        'GroupImpostGenerale
        '
        Me.GroupImpostGenerale.BackColor = System.Drawing.Color.PaleTurquoise
        Me.GroupImpostGenerale.Controls.Add(Me.txbPeriodoElab)
        Me.GroupImpostGenerale.Controls.Add(Me.labPeriodoElab)
        Me.GroupImpostGenerale.Location = New System.Drawing.Point(8, 6)
        Me.GroupImpostGenerale.Name = "GroupImpostGenerale"
        Me.GroupImpostGenerale.Size = New System.Drawing.Size(472, 92)
        Me.GroupImpostGenerale.TabIndex = 0
        Me.GroupImpostGenerale.TabStop = False
        Me.GroupImpostGenerale.Text = "Allgemein"
        '
        'txbPeriodoElab
        '
        Me.txbPeriodoElab.Location = New System.Drawing.Point(401, 20)
        Me.txbPeriodoElab.Name = "txbPeriodoElab"
        Me.txbPeriodoElab.Size = New System.Drawing.Size(54, 21)
        Me.txbPeriodoElab.TabIndex = 1
        Me.txbPeriodoElab.Text = "90"
        '
        'labPeriodoElab
        '
        Me.labPeriodoElab.AutoSize = True
        Me.labPeriodoElab.Location = New System.Drawing.Point(7, 23)
        Me.labPeriodoElab.Name = "labPeriodoElab"
        Me.labPeriodoElab.Size = New System.Drawing.Size(388, 13)
        Me.labPeriodoElab.TabIndex = 0
        Me.labPeriodoElab.Text = "Zeitraum für das Bearbeiten und Abrufen von Paketlisten - in Tage"
        '
        'FattureTableAdapter1
        '
        Me.FattureTableAdapter1.ClearBeforeFill = False
        '
        'TabVettoriTableAdapter1
        '
        Me.TabVettoriTableAdapter1.ClearBeforeFill = True
        '
        'ClientiTableAdapter1
        '
        Me.ClientiTableAdapter1.ClearBeforeFill = True
        '
        'PacchiListaTableAdapter1
        '
        Me.PacchiListaTableAdapter1.ClearBeforeFill = True
        '
        'BolleTableAdapter1
        '
        Me.BolleTableAdapter1.ClearBeforeFill = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PackageListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 641)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PackageListForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Paketlisten"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridVFatture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabVettoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPackageList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PacchiListaBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuFatture.ResumeLayout(False)
        CType(Me.FattureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        ' The sorts are set once the binding sources are bound: Mono's BindingSource rejects a sort before.
        Me.FattureBindingSource.Sort = "Data"
        Me.GroupSelData.ResumeLayout(False)
        Me.GroupSelData.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabSeleziona.ResumeLayout(False)
        Me.TabSeleziona.PerformLayout()
        CType(Me.DataGridVBolle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BolleBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BolleBindingSource.Sort = "Data"
        Me.TabPackageList.ResumeLayout(False)
        CType(Me.DataGridVPackList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FattureBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FattureBindingSource1.Sort = "Numero"
        CType(Me.BolleBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BolleBindingSource1.Sort = "ID"
        CType(Me.PacchiListaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSelezPackList.ResumeLayout(False)
        Me.GroupSelezPackList.PerformLayout()
        CType(Me.TabVettoriBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabImpostazioni.ResumeLayout(False)
        Me.GroupImpostDefDoc.ResumeLayout(False)
        Me.GroupImpostDefDoc.PerformLayout()
        Me.GroupImpostGenerale.ResumeLayout(False)
        Me.GroupImpostGenerale.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
