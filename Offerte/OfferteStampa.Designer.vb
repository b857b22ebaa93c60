Partial Class OfferteStampa
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Si può modificare in Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OfferteStampa))
        Me.SqlConn = New System.Data.SqlClient.SqlConnection
        Me.DsOfferte1 = New Offerte.dsOfferte
        Me.ClientiTableAdapter1 = New Offerte.dsOfferteTableAdapters.ClientiTableAdapter
        Me.OfferteTableAdapter1 = New Offerte.dsOfferteTableAdapters.OfferteTableAdapter
        Me.OfferteDetailTableAdapter1 = New Offerte.dsOfferteTableAdapters.OfferteDetailTableAdapter
        Me.GroupSelData = New System.Windows.Forms.GroupBox
        Me.butSelDataOk = New System.Windows.Forms.Button
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker
        Me.labDataDa = New System.Windows.Forms.Label
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker
        Me.labData = New System.Windows.Forms.Label
        Me.GroupOptions = New System.Windows.Forms.GroupBox
        Me.butSelData = New System.Windows.Forms.Button
        Me.CheckCliente = New System.Windows.Forms.CheckBox
        Me.RadioEvaso = New System.Windows.Forms.RadioButton
        Me.RadioDaEvadere = New System.Windows.Forms.RadioButton
        Me.RadioAll = New System.Windows.Forms.RadioButton
        Me.LabCaptionOfferteDetail = New System.Windows.Forms.Label
        Me.DataGridOfferte = New System.Windows.Forms.DataGridView
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RagioneSocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PoolCliDescDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotOffertaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EvasoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ConsegnaDataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ConsegnaNoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PagamentoIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VettoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrdineIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OperatoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AgenteIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PoolCliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OfferteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridOfferteDetail = New System.Windows.Forms.DataGridView
        Me.OffertaIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ModIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MisIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DescModDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DescMisDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DescColDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QuantitaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PrezzoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ImportoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ScontoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QEvasoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProvvigioneDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FKOfferteDetailOfferteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OfferteDetailBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupPrtOptions = New System.Windows.Forms.GroupBox
        Me.CheckFotoModello = New System.Windows.Forms.CheckBox
        Me.GroupSortRighe = New System.Windows.Forms.GroupBox
        Me.RadioSortColModMis = New System.Windows.Forms.RadioButton
        Me.RadioSortGruppoMod = New System.Windows.Forms.RadioButton
        Me.RadioSortGruppoCol = New System.Windows.Forms.RadioButton
        Me.RadioNoSortRighe = New System.Windows.Forms.RadioButton
        Me.GroupSetupPage = New System.Windows.Forms.GroupBox
        Me.butFontSetup = New System.Windows.Forms.Button
        Me.butPageSetup = New System.Windows.Forms.Button
        Me.labNbrOfCopies = New System.Windows.Forms.Label
        Me.NumericNbrOfCopies = New System.Windows.Forms.NumericUpDown
        Me.CheckSavePaper = New System.Windows.Forms.CheckBox
        Me.CheckCliPosBusta = New System.Windows.Forms.CheckBox
        Me.CheckCliOnlyName = New System.Windows.Forms.CheckBox
        Me.CheckLogoDitta = New System.Windows.Forms.CheckBox
        Me.butPDF = New System.Windows.Forms.Button
        Me.butPreview = New System.Windows.Forms.Button
        Me.butStampa = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.TabCauPartiTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabCauPartiTableAdapter
        Me.TabPagamentiTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabPagamentiTableAdapter
        Me.TabPortoTableAdapter1 = New Offerte.dsOfferteTableAdapters.TabPortoTableAdapter
        CType(Me.DsOfferte1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSelData.SuspendLayout()
        Me.GroupOptions.SuspendLayout()
        CType(Me.DataGridOfferte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOfferteDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FKOfferteDetailOfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfferteDetailBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPrtOptions.SuspendLayout()
        Me.GroupSortRighe.SuspendLayout()
        Me.GroupSetupPage.SuspendLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'DsOfferte1
        '
        Me.DsOfferte1.DataSetName = "dsOfferte"
        Me.DsOfferte1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ClientiTableAdapter1
        '
        Me.ClientiTableAdapter1.ClearBeforeFill = True
        '
        'OfferteTableAdapter1
        '
        Me.OfferteTableAdapter1.ClearBeforeFill = True
        '
        'OfferteDetailTableAdapter1
        '
        Me.OfferteDetailTableAdapter1.ClearBeforeFill = True
        '
        'GroupSelData
        '
        Me.GroupSelData.BackColor = System.Drawing.Color.YellowGreen
        Me.GroupSelData.Controls.Add(Me.butSelDataOk)
        Me.GroupSelData.Controls.Add(Me.DateTimeA)
        Me.GroupSelData.Controls.Add(Me.labDataDa)
        Me.GroupSelData.Controls.Add(Me.DateTimeDa)
        Me.GroupSelData.Controls.Add(Me.labData)
        Me.GroupSelData.Location = New System.Drawing.Point(8, 8)
        Me.GroupSelData.Name = "GroupSelData"
        Me.GroupSelData.Size = New System.Drawing.Size(312, 48)
        Me.GroupSelData.TabIndex = 49
        Me.GroupSelData.TabStop = False
        Me.GroupSelData.Text = "Zeitraum"
        '
        'butSelDataOk
        '
        Me.butSelDataOk.BackColor = System.Drawing.Color.GreenYellow
        Me.butSelDataOk.Location = New System.Drawing.Point(258, 19)
        Me.butSelDataOk.Name = "butSelDataOk"
        Me.butSelDataOk.Size = New System.Drawing.Size(40, 23)
        Me.butSelDataOk.TabIndex = 11
        Me.butSelDataOk.Text = "OK"
        Me.butSelDataOk.UseVisualStyleBackColor = False
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(154, 19)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 5
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(2, 19)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 21)
        Me.labDataDa.TabIndex = 10
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(34, 19)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 9
        '
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(130, 19)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(24, 21)
        Me.labData.TabIndex = 6
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.YellowGreen
        Me.GroupOptions.Controls.Add(Me.butSelData)
        Me.GroupOptions.Controls.Add(Me.CheckCliente)
        Me.GroupOptions.Controls.Add(Me.RadioEvaso)
        Me.GroupOptions.Controls.Add(Me.RadioDaEvadere)
        Me.GroupOptions.Controls.Add(Me.RadioAll)
        Me.GroupOptions.Location = New System.Drawing.Point(320, 8)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(650, 48)
        Me.GroupOptions.TabIndex = 50
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Angebote Auswahl:"
        '
        'butSelData
        '
        Me.butSelData.BackColor = System.Drawing.Color.GreenYellow
        Me.butSelData.Location = New System.Drawing.Point(6, 19)
        Me.butSelData.Name = "butSelData"
        Me.butSelData.Size = New System.Drawing.Size(80, 23)
        Me.butSelData.TabIndex = 13
        Me.butSelData.Text = "Zeitraum"
        Me.butSelData.UseVisualStyleBackColor = False
        '
        'CheckCliente
        '
        Me.CheckCliente.Location = New System.Drawing.Point(119, 20)
        Me.CheckCliente.Name = "CheckCliente"
        Me.CheckCliente.Size = New System.Drawing.Size(120, 20)
        Me.CheckCliente.TabIndex = 4
        Me.CheckCliente.Text = "einzelner Kunde"
        '
        'RadioEvaso
        '
        Me.RadioEvaso.Location = New System.Drawing.Point(478, 20)
        Me.RadioEvaso.Name = "RadioEvaso"
        Me.RadioEvaso.Size = New System.Drawing.Size(88, 20)
        Me.RadioEvaso.TabIndex = 3
        Me.RadioEvaso.Text = "Erledigte"
        '
        'RadioDaEvadere
        '
        Me.RadioDaEvadere.Location = New System.Drawing.Point(368, 20)
        Me.RadioDaEvadere.Name = "RadioDaEvadere"
        Me.RadioDaEvadere.Size = New System.Drawing.Size(72, 20)
        Me.RadioDaEvadere.TabIndex = 1
        Me.RadioDaEvadere.Text = "Offene"
        '
        'RadioAll
        '
        Me.RadioAll.Checked = True
        Me.RadioAll.Location = New System.Drawing.Point(272, 19)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(80, 20)
        Me.RadioAll.TabIndex = 0
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "Alle"
        '
        'LabCaptionOfferteDetail
        '
        Me.LabCaptionOfferteDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCaptionOfferteDetail.BackColor = System.Drawing.Color.SteelBlue
        Me.LabCaptionOfferteDetail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCaptionOfferteDetail.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.LabCaptionOfferteDetail.Location = New System.Drawing.Point(8, 296)
        Me.LabCaptionOfferteDetail.Name = "LabCaptionOfferteDetail"
        Me.LabCaptionOfferteDetail.Size = New System.Drawing.Size(962, 21)
        Me.LabCaptionOfferteDetail.TabIndex = 51
        Me.LabCaptionOfferteDetail.Text = "Label1"
        Me.LabCaptionOfferteDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridOfferte
        '
        Me.DataGridOfferte.AllowUserToAddRows = False
        Me.DataGridOfferte.AllowUserToDeleteRows = False
        Me.DataGridOfferte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOfferte.AutoGenerateColumns = False
        Me.DataGridOfferte.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridOfferte.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.DataDataGridViewTextBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.RagioneSocDataGridViewTextBoxColumn, Me.PoolCliDescDataGridViewTextBoxColumn, Me.TotOffertaDataGridViewTextBoxColumn, Me.EvasoDataGridViewCheckBoxColumn, Me.ConsegnaDataDataGridViewTextBoxColumn, Me.ConsegnaNoteDataGridViewTextBoxColumn, Me.PagamentoIDDataGridViewTextBoxColumn, Me.VettoreIDDataGridViewTextBoxColumn, Me.OrdineIDDataGridViewTextBoxColumn, Me.OperatoreIDDataGridViewTextBoxColumn, Me.AgenteIDDataGridViewTextBoxColumn, Me.PoolCliIDDataGridViewTextBoxColumn})
        Me.DataGridOfferte.DataSource = Me.OfferteBindingSource
        Me.DataGridOfferte.Location = New System.Drawing.Point(8, 56)
        Me.DataGridOfferte.Name = "DataGridOfferte"
        Me.DataGridOfferte.ReadOnly = True
        Me.DataGridOfferte.RowHeadersWidth = 34
        Me.DataGridOfferte.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridOfferte.Size = New System.Drawing.Size(962, 238)
        Me.DataGridOfferte.TabIndex = 52
        '
        'IDDataGridViewTextBoxColumn
        '
        Me.IDDataGridViewTextBoxColumn.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn.HeaderText = "Zähler"
        Me.IDDataGridViewTextBoxColumn.Name = "IDDataGridViewTextBoxColumn"
        Me.IDDataGridViewTextBoxColumn.ReadOnly = True
        Me.IDDataGridViewTextBoxColumn.Width = 56
        '
        'DataDataGridViewTextBoxColumn
        '
        Me.DataDataGridViewTextBoxColumn.DataPropertyName = "Data"
        DataGridViewCellStyle1.Format = "d"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataDataGridViewTextBoxColumn.HeaderText = "Datum"
        Me.DataDataGridViewTextBoxColumn.Name = "DataDataGridViewTextBoxColumn"
        Me.DataDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataDataGridViewTextBoxColumn.Width = 76
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CliIDDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "K.Nr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 45
        '
        'RagioneSocDataGridViewTextBoxColumn
        '
        Me.RagioneSocDataGridViewTextBoxColumn.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDataGridViewTextBoxColumn.HeaderText = "Firma"
        Me.RagioneSocDataGridViewTextBoxColumn.Name = "RagioneSocDataGridViewTextBoxColumn"
        Me.RagioneSocDataGridViewTextBoxColumn.ReadOnly = True
        Me.RagioneSocDataGridViewTextBoxColumn.Width = 240
        '
        'PoolCliDescDataGridViewTextBoxColumn
        '
        Me.PoolCliDescDataGridViewTextBoxColumn.DataPropertyName = "PoolCliDesc"
        Me.PoolCliDescDataGridViewTextBoxColumn.HeaderText = "Poolkunde"
        Me.PoolCliDescDataGridViewTextBoxColumn.Name = "PoolCliDescDataGridViewTextBoxColumn"
        Me.PoolCliDescDataGridViewTextBoxColumn.ReadOnly = True
        Me.PoolCliDescDataGridViewTextBoxColumn.Width = 90
        '
        'TotOffertaDataGridViewTextBoxColumn
        '
        Me.TotOffertaDataGridViewTextBoxColumn.DataPropertyName = "TotOfferta"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.TotOffertaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.TotOffertaDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.TotOffertaDataGridViewTextBoxColumn.Name = "TotOffertaDataGridViewTextBoxColumn"
        Me.TotOffertaDataGridViewTextBoxColumn.ReadOnly = True
        Me.TotOffertaDataGridViewTextBoxColumn.Width = 80
        '
        'EvasoDataGridViewCheckBoxColumn
        '
        Me.EvasoDataGridViewCheckBoxColumn.DataPropertyName = "Evaso"
        Me.EvasoDataGridViewCheckBoxColumn.HeaderText = "erledigt"
        Me.EvasoDataGridViewCheckBoxColumn.Name = "EvasoDataGridViewCheckBoxColumn"
        Me.EvasoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.EvasoDataGridViewCheckBoxColumn.Width = 52
        '
        'ConsegnaDataDataGridViewTextBoxColumn
        '
        Me.ConsegnaDataDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaData"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.ConsegnaDataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.ConsegnaDataDataGridViewTextBoxColumn.HeaderText = "Lieferdatum"
        Me.ConsegnaDataDataGridViewTextBoxColumn.Name = "ConsegnaDataDataGridViewTextBoxColumn"
        Me.ConsegnaDataDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaDataDataGridViewTextBoxColumn.Width = 80
        '
        'ConsegnaNoteDataGridViewTextBoxColumn
        '
        Me.ConsegnaNoteDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaNote"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.HeaderText = "Lifernoten"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.Name = "ConsegnaNoteDataGridViewTextBoxColumn"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaNoteDataGridViewTextBoxColumn.Width = 120
        '
        'PagamentoIDDataGridViewTextBoxColumn
        '
        Me.PagamentoIDDataGridViewTextBoxColumn.DataPropertyName = "PagamentoID"
        Me.PagamentoIDDataGridViewTextBoxColumn.HeaderText = "Zahlung"
        Me.PagamentoIDDataGridViewTextBoxColumn.Name = "PagamentoIDDataGridViewTextBoxColumn"
        Me.PagamentoIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'VettoreIDDataGridViewTextBoxColumn
        '
        Me.VettoreIDDataGridViewTextBoxColumn.DataPropertyName = "VettoreID"
        Me.VettoreIDDataGridViewTextBoxColumn.HeaderText = "Spedition"
        Me.VettoreIDDataGridViewTextBoxColumn.Name = "VettoreIDDataGridViewTextBoxColumn"
        Me.VettoreIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'OrdineIDDataGridViewTextBoxColumn
        '
        Me.OrdineIDDataGridViewTextBoxColumn.DataPropertyName = "OrdineID"
        Me.OrdineIDDataGridViewTextBoxColumn.HeaderText = "Bez.Zähler"
        Me.OrdineIDDataGridViewTextBoxColumn.Name = "OrdineIDDataGridViewTextBoxColumn"
        Me.OrdineIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OrdineIDDataGridViewTextBoxColumn.Width = 90
        '
        'OperatoreIDDataGridViewTextBoxColumn
        '
        Me.OperatoreIDDataGridViewTextBoxColumn.DataPropertyName = "OperatoreID"
        Me.OperatoreIDDataGridViewTextBoxColumn.HeaderText = "Operator"
        Me.OperatoreIDDataGridViewTextBoxColumn.Name = "OperatoreIDDataGridViewTextBoxColumn"
        Me.OperatoreIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OperatoreIDDataGridViewTextBoxColumn.Width = 80
        '
        'AgenteIDDataGridViewTextBoxColumn
        '
        Me.AgenteIDDataGridViewTextBoxColumn.DataPropertyName = "AgenteID"
        Me.AgenteIDDataGridViewTextBoxColumn.HeaderText = "Vertreter"
        Me.AgenteIDDataGridViewTextBoxColumn.Name = "AgenteIDDataGridViewTextBoxColumn"
        Me.AgenteIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PoolCliIDDataGridViewTextBoxColumn
        '
        Me.PoolCliIDDataGridViewTextBoxColumn.DataPropertyName = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.HeaderText = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.Name = "PoolCliIDDataGridViewTextBoxColumn"
        Me.PoolCliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.PoolCliIDDataGridViewTextBoxColumn.Visible = False
        '
        'OfferteBindingSource
        '
        Me.OfferteBindingSource.DataMember = "Offerte"
        Me.OfferteBindingSource.DataSource = Me.DsOfferte1
        '
        'DataGridOfferteDetail
        '
        Me.DataGridOfferteDetail.AllowUserToAddRows = False
        Me.DataGridOfferteDetail.AllowUserToDeleteRows = False
        Me.DataGridOfferteDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOfferteDetail.AutoGenerateColumns = False
        Me.DataGridOfferteDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridOfferteDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OffertaIDDataGridViewTextBoxColumn, Me.ModIDDataGridViewTextBoxColumn, Me.MisIDDataGridViewTextBoxColumn, Me.ColIDDataGridViewTextBoxColumn, Me.DescModDataGridViewTextBoxColumn, Me.DescMisDataGridViewTextBoxColumn, Me.DescColDataGridViewTextBoxColumn, Me.QuantitaDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.ImportoDataGridViewTextBoxColumn, Me.ScontoDataGridViewTextBoxColumn, Me.NoteDataGridViewTextBoxColumn, Me.QEvasoDataGridViewTextBoxColumn, Me.ProvvigioneDataGridViewTextBoxColumn})
        Me.DataGridOfferteDetail.DataSource = Me.FKOfferteDetailOfferteBindingSource
        Me.DataGridOfferteDetail.Location = New System.Drawing.Point(8, 317)
        Me.DataGridOfferteDetail.Name = "DataGridOfferteDetail"
        Me.DataGridOfferteDetail.ReadOnly = True
        Me.DataGridOfferteDetail.RowHeadersWidth = 34
        Me.DataGridOfferteDetail.Size = New System.Drawing.Size(962, 238)
        Me.DataGridOfferteDetail.TabIndex = 53
        '
        'OffertaIDDataGridViewTextBoxColumn
        '
        Me.OffertaIDDataGridViewTextBoxColumn.DataPropertyName = "OffertaID"
        Me.OffertaIDDataGridViewTextBoxColumn.HeaderText = "OffertaID"
        Me.OffertaIDDataGridViewTextBoxColumn.Name = "OffertaIDDataGridViewTextBoxColumn"
        Me.OffertaIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OffertaIDDataGridViewTextBoxColumn.Visible = False
        '
        'ModIDDataGridViewTextBoxColumn
        '
        Me.ModIDDataGridViewTextBoxColumn.DataPropertyName = "ModID"
        Me.ModIDDataGridViewTextBoxColumn.HeaderText = "Kodex"
        Me.ModIDDataGridViewTextBoxColumn.Name = "ModIDDataGridViewTextBoxColumn"
        Me.ModIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.ModIDDataGridViewTextBoxColumn.Width = 78
        '
        'MisIDDataGridViewTextBoxColumn
        '
        Me.MisIDDataGridViewTextBoxColumn.DataPropertyName = "MisID"
        Me.MisIDDataGridViewTextBoxColumn.HeaderText = "Maß"
        Me.MisIDDataGridViewTextBoxColumn.Name = "MisIDDataGridViewTextBoxColumn"
        Me.MisIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.MisIDDataGridViewTextBoxColumn.Width = 40
        '
        'ColIDDataGridViewTextBoxColumn
        '
        Me.ColIDDataGridViewTextBoxColumn.DataPropertyName = "ColID"
        Me.ColIDDataGridViewTextBoxColumn.HeaderText = "Ausf"
        Me.ColIDDataGridViewTextBoxColumn.Name = "ColIDDataGridViewTextBoxColumn"
        Me.ColIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.ColIDDataGridViewTextBoxColumn.Width = 40
        '
        'DescModDataGridViewTextBoxColumn
        '
        Me.DescModDataGridViewTextBoxColumn.DataPropertyName = "DescMod"
        Me.DescModDataGridViewTextBoxColumn.HeaderText = "Beschreibung"
        Me.DescModDataGridViewTextBoxColumn.Name = "DescModDataGridViewTextBoxColumn"
        Me.DescModDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescModDataGridViewTextBoxColumn.Width = 230
        '
        'DescMisDataGridViewTextBoxColumn
        '
        Me.DescMisDataGridViewTextBoxColumn.DataPropertyName = "DescMis"
        Me.DescMisDataGridViewTextBoxColumn.HeaderText = ""
        Me.DescMisDataGridViewTextBoxColumn.Name = "DescMisDataGridViewTextBoxColumn"
        Me.DescMisDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescMisDataGridViewTextBoxColumn.Width = 55
        '
        'DescColDataGridViewTextBoxColumn
        '
        Me.DescColDataGridViewTextBoxColumn.DataPropertyName = "DescCol"
        Me.DescColDataGridViewTextBoxColumn.HeaderText = ""
        Me.DescColDataGridViewTextBoxColumn.Name = "DescColDataGridViewTextBoxColumn"
        Me.DescColDataGridViewTextBoxColumn.ReadOnly = True
        '
        'QuantitaDataGridViewTextBoxColumn
        '
        Me.QuantitaDataGridViewTextBoxColumn.DataPropertyName = "Quantita"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.QuantitaDataGridViewTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDataGridViewTextBoxColumn.Name = "QuantitaDataGridViewTextBoxColumn"
        Me.QuantitaDataGridViewTextBoxColumn.ReadOnly = True
        Me.QuantitaDataGridViewTextBoxColumn.Width = 50
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PrezzoDataGridViewTextBoxColumn.Width = 65
        '
        'ImportoDataGridViewTextBoxColumn
        '
        Me.ImportoDataGridViewTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ImportoDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn.Name = "ImportoDataGridViewTextBoxColumn"
        Me.ImportoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ImportoDataGridViewTextBoxColumn.Width = 80
        '
        'ScontoDataGridViewTextBoxColumn
        '
        Me.ScontoDataGridViewTextBoxColumn.DataPropertyName = "Sconto"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "p1"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.ScontoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.ScontoDataGridViewTextBoxColumn.HeaderText = "Skonto"
        Me.ScontoDataGridViewTextBoxColumn.Name = "ScontoDataGridViewTextBoxColumn"
        Me.ScontoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ScontoDataGridViewTextBoxColumn.Width = 60
        '
        'NoteDataGridViewTextBoxColumn
        '
        Me.NoteDataGridViewTextBoxColumn.DataPropertyName = "Note"
        Me.NoteDataGridViewTextBoxColumn.HeaderText = "Noten"
        Me.NoteDataGridViewTextBoxColumn.Name = "NoteDataGridViewTextBoxColumn"
        Me.NoteDataGridViewTextBoxColumn.ReadOnly = True
        Me.NoteDataGridViewTextBoxColumn.Width = 110
        '
        'QEvasoDataGridViewTextBoxColumn
        '
        Me.QEvasoDataGridViewTextBoxColumn.DataPropertyName = "RifID"
        Me.QEvasoDataGridViewTextBoxColumn.HeaderText = "Übern.Zähler"
        Me.QEvasoDataGridViewTextBoxColumn.Name = "QEvasoDataGridViewTextBoxColumn"
        Me.QEvasoDataGridViewTextBoxColumn.ReadOnly = True
        Me.QEvasoDataGridViewTextBoxColumn.Width = 90
        '
        'ProvvigioneDataGridViewTextBoxColumn
        '
        Me.ProvvigioneDataGridViewTextBoxColumn.DataPropertyName = "Provvigione"
        Me.ProvvigioneDataGridViewTextBoxColumn.HeaderText = "Provvigione"
        Me.ProvvigioneDataGridViewTextBoxColumn.Name = "ProvvigioneDataGridViewTextBoxColumn"
        Me.ProvvigioneDataGridViewTextBoxColumn.ReadOnly = True
        Me.ProvvigioneDataGridViewTextBoxColumn.Visible = False
        '
        'FKOfferteDetailOfferteBindingSource
        '
        '
        'OfferteDetailBindingSource
        '
        Me.OfferteDetailBindingSource.DataMember = "OfferteDetail"
        Me.OfferteDetailBindingSource.DataSource = Me.DsOfferte1
        '
        'GroupPrtOptions
        '
        Me.GroupPrtOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupPrtOptions.BackColor = System.Drawing.Color.YellowGreen
        Me.GroupPrtOptions.Controls.Add(Me.CheckFotoModello)
        Me.GroupPrtOptions.Controls.Add(Me.GroupSortRighe)
        Me.GroupPrtOptions.Controls.Add(Me.GroupSetupPage)
        Me.GroupPrtOptions.Controls.Add(Me.labNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.NumericNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.CheckSavePaper)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliPosBusta)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliOnlyName)
        Me.GroupPrtOptions.Controls.Add(Me.CheckLogoDitta)
        Me.GroupPrtOptions.Location = New System.Drawing.Point(8, 556)
        Me.GroupPrtOptions.Name = "GroupPrtOptions"
        Me.GroupPrtOptions.Size = New System.Drawing.Size(848, 104)
        Me.GroupPrtOptions.TabIndex = 54
        Me.GroupPrtOptions.TabStop = False
        Me.GroupPrtOptions.Text = "Layout Optionen"
        '
        'CheckFotoModello
        '
        Me.CheckFotoModello.AutoSize = True
        Me.CheckFotoModello.Location = New System.Drawing.Point(158, 24)
        Me.CheckFotoModello.Name = "CheckFotoModello"
        Me.CheckFotoModello.Size = New System.Drawing.Size(144, 17)
        Me.CheckFotoModello.TabIndex = 36
        Me.CheckFotoModello.Text = "Modellbilder drucken"
        Me.CheckFotoModello.UseVisualStyleBackColor = True
        '
        'GroupSortRighe
        '
        Me.GroupSortRighe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortColModMis)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortGruppoMod)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortGruppoCol)
        Me.GroupSortRighe.Controls.Add(Me.RadioNoSortRighe)
        Me.GroupSortRighe.Location = New System.Drawing.Point(431, 11)
        Me.GroupSortRighe.Name = "GroupSortRighe"
        Me.GroupSortRighe.Size = New System.Drawing.Size(262, 88)
        Me.GroupSortRighe.TabIndex = 35
        Me.GroupSortRighe.TabStop = False
        Me.GroupSortRighe.Text = "Zeilenreihenfolge"
        '
        'RadioSortColModMis
        '
        Me.RadioSortColModMis.AutoSize = True
        Me.RadioSortColModMis.Location = New System.Drawing.Point(8, 64)
        Me.RadioSortColModMis.Name = "RadioSortColModMis"
        Me.RadioSortColModMis.Size = New System.Drawing.Size(190, 17)
        Me.RadioSortColModMis.TabIndex = 3
        Me.RadioSortColModMis.TabStop = True
        Me.RadioSortColModMis.Text = "nach Ausführung/Modell/Maß"
        Me.RadioSortColModMis.UseVisualStyleBackColor = True
        '
        'RadioSortGruppoMod
        '
        Me.RadioSortGruppoMod.AutoSize = True
        Me.RadioSortGruppoMod.Location = New System.Drawing.Point(8, 48)
        Me.RadioSortGruppoMod.Name = "RadioSortGruppoMod"
        Me.RadioSortGruppoMod.Size = New System.Drawing.Size(237, 17)
        Me.RadioSortGruppoMod.TabIndex = 2
        Me.RadioSortGruppoMod.Text = "nach Gruppe/Modell/Ausführung/Maß"
        '
        'RadioSortGruppoCol
        '
        Me.RadioSortGruppoCol.AutoSize = True
        Me.RadioSortGruppoCol.Location = New System.Drawing.Point(8, 32)
        Me.RadioSortGruppoCol.Name = "RadioSortGruppoCol"
        Me.RadioSortGruppoCol.Size = New System.Drawing.Size(237, 17)
        Me.RadioSortGruppoCol.TabIndex = 1
        Me.RadioSortGruppoCol.Text = "nach Gruppe/Ausführung/Maß/Modell"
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
        'GroupSetupPage
        '
        Me.GroupSetupPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSetupPage.BackColor = System.Drawing.Color.YellowGreen
        Me.GroupSetupPage.Controls.Add(Me.butFontSetup)
        Me.GroupSetupPage.Controls.Add(Me.butPageSetup)
        Me.GroupSetupPage.Location = New System.Drawing.Point(699, 11)
        Me.GroupSetupPage.Name = "GroupSetupPage"
        Me.GroupSetupPage.Size = New System.Drawing.Size(136, 88)
        Me.GroupSetupPage.TabIndex = 34
        Me.GroupSetupPage.TabStop = False
        Me.GroupSetupPage.Text = "Seite einrichten"
        '
        'butFontSetup
        '
        Me.butFontSetup.BackColor = System.Drawing.Color.GreenYellow
        Me.butFontSetup.Location = New System.Drawing.Point(8, 50)
        Me.butFontSetup.Name = "butFontSetup"
        Me.butFontSetup.Size = New System.Drawing.Size(112, 32)
        Me.butFontSetup.TabIndex = 33
        Me.butFontSetup.Text = "Schrift, Font"
        Me.butFontSetup.UseVisualStyleBackColor = False
        '
        'butPageSetup
        '
        Me.butPageSetup.BackColor = System.Drawing.Color.GreenYellow
        Me.butPageSetup.Location = New System.Drawing.Point(8, 16)
        Me.butPageSetup.Name = "butPageSetup"
        Me.butPageSetup.Size = New System.Drawing.Size(112, 32)
        Me.butPageSetup.TabIndex = 32
        Me.butPageSetup.Text = "Papier, Ränder"
        Me.butPageSetup.UseVisualStyleBackColor = False
        '
        'labNbrOfCopies
        '
        Me.labNbrOfCopies.AutoSize = True
        Me.labNbrOfCopies.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNbrOfCopies.Location = New System.Drawing.Point(308, 25)
        Me.labNbrOfCopies.Name = "labNbrOfCopies"
        Me.labNbrOfCopies.Size = New System.Drawing.Size(51, 13)
        Me.labNbrOfCopies.TabIndex = 23
        Me.labNbrOfCopies.Text = "Kopien"
        Me.labNbrOfCopies.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericNbrOfCopies
        '
        Me.NumericNbrOfCopies.Location = New System.Drawing.Point(365, 23)
        Me.NumericNbrOfCopies.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNbrOfCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNbrOfCopies.Name = "NumericNbrOfCopies"
        Me.NumericNbrOfCopies.Size = New System.Drawing.Size(48, 21)
        Me.NumericNbrOfCopies.TabIndex = 24
        Me.NumericNbrOfCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckSavePaper
        '
        Me.CheckSavePaper.Location = New System.Drawing.Point(11, 77)
        Me.CheckSavePaper.Name = "CheckSavePaper"
        Me.CheckSavePaper.Size = New System.Drawing.Size(128, 18)
        Me.CheckSavePaper.TabIndex = 4
        Me.CheckSavePaper.Text = "Papiersparmodus"
        '
        'CheckCliPosBusta
        '
        Me.CheckCliPosBusta.Location = New System.Drawing.Point(11, 59)
        Me.CheckCliPosBusta.Name = "CheckCliPosBusta"
        Me.CheckCliPosBusta.Size = New System.Drawing.Size(136, 18)
        Me.CheckCliPosBusta.TabIndex = 3
        Me.CheckCliPosBusta.Text = "Pos.Kuvertfenster"
        '
        'CheckCliOnlyName
        '
        Me.CheckCliOnlyName.Location = New System.Drawing.Point(11, 41)
        Me.CheckCliOnlyName.Name = "CheckCliOnlyName"
        Me.CheckCliOnlyName.Size = New System.Drawing.Size(136, 18)
        Me.CheckCliOnlyName.TabIndex = 2
        Me.CheckCliOnlyName.Text = "nur Kunden Name"
        '
        'CheckLogoDitta
        '
        Me.CheckLogoDitta.Location = New System.Drawing.Point(11, 23)
        Me.CheckLogoDitta.Name = "CheckLogoDitta"
        Me.CheckLogoDitta.Size = New System.Drawing.Size(136, 18)
        Me.CheckLogoDitta.TabIndex = 0
        Me.CheckLogoDitta.Text = "Firmenlogo"
        '
        'butPDF
        '
        Me.butPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPDF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPDF.BackgroundImage = CType(ComponentResourceManager.GetObject("butPDF.BackgroundImage"), System.Drawing.Image)
        Me.butPDF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPDF.Location = New System.Drawing.Point(906, 590)
        Me.butPDF.Name = "butPDF"
        Me.butPDF.Size = New System.Drawing.Size(64, 32)
        Me.butPDF.TabIndex = 57
        Me.butPDF.UseVisualStyleBackColor = False
        '
        'butPreview
        '
        Me.butPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPreview.Image = CType(ComponentResourceManager.GetObject("butPreview.Image"), System.Drawing.Image)
        Me.butPreview.Location = New System.Drawing.Point(900, 628)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(32, 32)
        Me.butPreview.TabIndex = 56
        Me.butPreview.UseVisualStyleBackColor = False
        '
        'butStampa
        '
        Me.butStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butStampa.Image = CType(ComponentResourceManager.GetObject("butStampa.Image"), System.Drawing.Image)
        Me.butStampa.Location = New System.Drawing.Point(938, 628)
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(32, 32)
        Me.butStampa.TabIndex = 55
        Me.butStampa.UseVisualStyleBackColor = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'TabCauPartiTableAdapter1
        '
        Me.TabCauPartiTableAdapter1.ClearBeforeFill = True
        '
        'TabPagamentiTableAdapter1
        '
        Me.TabPagamentiTableAdapter1.ClearBeforeFill = True
        '
        'TabPortoTableAdapter1
        '
        Me.TabPortoTableAdapter1.ClearBeforeFill = True
        '
        'OfferteStampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 667)
        Me.Controls.Add(Me.butPDF)
        Me.Controls.Add(Me.butPreview)
        Me.Controls.Add(Me.butStampa)
        Me.Controls.Add(Me.GroupPrtOptions)
        Me.Controls.Add(Me.DataGridOfferteDetail)
        Me.Controls.Add(Me.DataGridOfferte)
        Me.Controls.Add(Me.LabCaptionOfferteDetail)
        Me.Controls.Add(Me.GroupOptions)
        Me.Controls.Add(Me.GroupSelData)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(ComponentResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OfferteStampa"
        Me.Text = "Angebote Abrufen & Drucken"
        CType(Me.DsOfferte1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSelData.ResumeLayout(False)
        Me.GroupOptions.ResumeLayout(False)
        CType(Me.DataGridOfferte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOfferteDetail, System.ComponentModel.ISupportInitialize).EndInit()
        ' The lines' source is joined to the offers' source once that one is initialized (under Mono a
        ' relation named while its parent source is still initializing is dropped).
        Me.FKOfferteDetailOfferteBindingSource.DataSource = Me.OfferteBindingSource
        Me.FKOfferteDetailOfferteBindingSource.DataMember = "FK_OfferteDetail_Offerte"
        CType(Me.FKOfferteDetailOfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfferteDetailBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPrtOptions.ResumeLayout(False)
        Me.GroupPrtOptions.PerformLayout()
        Me.GroupSortRighe.ResumeLayout(False)
        Me.GroupSortRighe.PerformLayout()
        Me.GroupSetupPage.ResumeLayout(False)
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
