<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelOrdiniOfferte
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelOrdiniOfferte))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupSelectDoc = New System.Windows.Forms.GroupBox()
        Me.butSelectOK = New System.Windows.Forms.Button()
        Me.RadioDaOfferta = New System.Windows.Forms.RadioButton()
        Me.RadioDaOrdine = New System.Windows.Forms.RadioButton()
        Me.labCliente = New System.Windows.Forms.Label()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.butEndSelect = New System.Windows.Forms.Button()
        Me.CheckSelezAll = New System.Windows.Forms.CheckBox()
        Me.RadioPreparato = New System.Windows.Forms.RadioButton()
        Me.RadioDaEvadere = New System.Windows.Forms.RadioButton()
        Me.DataGridVMain = New System.Windows.Forms.DataGridView()
        Me.OfferteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsFatture1 = New Fatture.dsFatture()
        Me.DataGridVDetail = New System.Windows.Forms.DataGridView()
        Me.ModIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescModDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescMisDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescColDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScontoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProvvigioneDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QEvasoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QPreparatoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FKOfferteDetailOfferteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.butRiporta = New System.Windows.Forms.Button()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.OfferteTableAdapter1 = New Fatture.dsFattureTableAdapters.OfferteTableAdapter()
        Me.OfferteDetailTableAdapter1 = New Fatture.dsFattureTableAdapters.OfferteDetailTableAdapter()
        Me.OrdiniTableAdapter1 = New Fatture.dsFattureTableAdapters.OrdiniTableAdapter()
        Me.OrdiniDetailTableAdapter1 = New Fatture.dsFattureTableAdapters.OrdiniDetailTableAdapter()
        Me.OrdiniBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FKOrdiniDetailOrdiniBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsegnaDataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsegnaNoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OperatoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagamentoIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VettoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotOffertaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EvasoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SelezDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OrdineIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AgenteIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TestataDataDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PreparatoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PoolCliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupSelectDoc.SuspendLayout()
        Me.GroupOptions.SuspendLayout()
        CType(Me.DataGridVMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FKOfferteDetailOfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrdiniBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FKOrdiniDetailOrdiniBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupSelectDoc
        '
        Me.GroupSelectDoc.BackColor = System.Drawing.Color.LemonChiffon
        Me.GroupSelectDoc.Controls.Add(Me.butSelectOK)
        Me.GroupSelectDoc.Controls.Add(Me.RadioDaOfferta)
        Me.GroupSelectDoc.Controls.Add(Me.RadioDaOrdine)
        Me.GroupSelectDoc.Location = New System.Drawing.Point(362, 8)
        Me.GroupSelectDoc.Name = "GroupSelectDoc"
        Me.GroupSelectDoc.Size = New System.Drawing.Size(214, 48)
        Me.GroupSelectDoc.TabIndex = 20
        Me.GroupSelectDoc.TabStop = False
        Me.GroupSelectDoc.Text = "Übernahme von"
        '
        'butSelectOK
        '
        Me.butSelectOK.BackgroundImage = CType(resources.GetObject("butSelectOK.BackgroundImage"), System.Drawing.Image)
        Me.butSelectOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butSelectOK.Location = New System.Drawing.Point(174, 13)
        Me.butSelectOK.Name = "butSelectOK"
        Me.butSelectOK.Size = New System.Drawing.Size(32, 32)
        Me.butSelectOK.TabIndex = 2
        Me.butSelectOK.UseVisualStyleBackColor = True
        '
        'RadioDaOfferta
        '
        Me.RadioDaOfferta.AutoSize = True
        Me.RadioDaOfferta.Location = New System.Drawing.Point(6, 21)
        Me.RadioDaOfferta.Name = "RadioDaOfferta"
        Me.RadioDaOfferta.Size = New System.Drawing.Size(72, 17)
        Me.RadioDaOfferta.TabIndex = 1
        Me.RadioDaOfferta.Text = "Angebot"
        Me.RadioDaOfferta.UseVisualStyleBackColor = True
        '
        'RadioDaOrdine
        '
        Me.RadioDaOrdine.AutoSize = True
        Me.RadioDaOrdine.Location = New System.Drawing.Point(84, 21)
        Me.RadioDaOrdine.Name = "RadioDaOrdine"
        Me.RadioDaOrdine.Size = New System.Drawing.Size(84, 17)
        Me.RadioDaOrdine.TabIndex = 0
        Me.RadioDaOrdine.Text = "Bestellung"
        Me.RadioDaOrdine.UseVisualStyleBackColor = True
        '
        'labCliente
        '
        Me.labCliente.BackColor = System.Drawing.Color.LemonChiffon
        Me.labCliente.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCliente.ForeColor = System.Drawing.Color.Maroon
        Me.labCliente.Location = New System.Drawing.Point(8, 8)
        Me.labCliente.Name = "labCliente"
        Me.labCliente.Size = New System.Drawing.Size(353, 48)
        Me.labCliente.TabIndex = 19
        Me.labCliente.Text = "Label1"
        Me.labCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.LemonChiffon
        Me.GroupOptions.Controls.Add(Me.RadioAll)
        Me.GroupOptions.Controls.Add(Me.butEndSelect)
        Me.GroupOptions.Controls.Add(Me.CheckSelezAll)
        Me.GroupOptions.Controls.Add(Me.RadioPreparato)
        Me.GroupOptions.Controls.Add(Me.RadioDaEvadere)
        Me.GroupOptions.Location = New System.Drawing.Point(576, 8)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(392, 48)
        Me.GroupOptions.TabIndex = 18
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Auswahl Optionen:"
        '
        'RadioAll
        '
        Me.RadioAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioAll.AutoSize = True
        Me.RadioAll.Location = New System.Drawing.Point(132, 21)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(46, 17)
        Me.RadioAll.TabIndex = 19
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "Alle"
        Me.RadioAll.UseVisualStyleBackColor = True
        '
        'butEndSelect
        '
        Me.butEndSelect.BackgroundImage = CType(resources.GetObject("butEndSelect.BackgroundImage"), System.Drawing.Image)
        Me.butEndSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butEndSelect.Location = New System.Drawing.Point(6, 13)
        Me.butEndSelect.Name = "butEndSelect"
        Me.butEndSelect.Size = New System.Drawing.Size(32, 32)
        Me.butEndSelect.TabIndex = 18
        Me.butEndSelect.UseVisualStyleBackColor = True
        '
        'CheckSelezAll
        '
        Me.CheckSelezAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckSelezAll.AutoSize = True
        Me.CheckSelezAll.Location = New System.Drawing.Point(226, 21)
        Me.CheckSelezAll.Name = "CheckSelezAll"
        Me.CheckSelezAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckSelezAll.Size = New System.Drawing.Size(160, 17)
        Me.CheckSelezAll.TabIndex = 11
        Me.CheckSelezAll.Text = "alle Dokumente wählen"
        '
        'RadioPreparato
        '
        Me.RadioPreparato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioPreparato.AutoSize = True
        Me.RadioPreparato.Location = New System.Drawing.Point(113, 21)
        Me.RadioPreparato.Name = "RadioPreparato"
        Me.RadioPreparato.Size = New System.Drawing.Size(107, 17)
        Me.RadioPreparato.TabIndex = 3
        Me.RadioPreparato.Text = "Bereitgestellte"
        Me.RadioPreparato.Visible = False
        '
        'RadioDaEvadere
        '
        Me.RadioDaEvadere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioDaEvadere.AutoSize = True
        Me.RadioDaEvadere.Location = New System.Drawing.Point(44, 21)
        Me.RadioDaEvadere.Name = "RadioDaEvadere"
        Me.RadioDaEvadere.Size = New System.Drawing.Size(63, 17)
        Me.RadioDaEvadere.TabIndex = 2
        Me.RadioDaEvadere.Text = "Offene"
        '
        'DataGridVMain
        '
        Me.DataGridVMain.AllowUserToAddRows = False
        Me.DataGridVMain.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.DataGridVMain.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridVMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVMain.AutoGenerateColumns = False
        Me.DataGridVMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVMain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.DataDataGridViewTextBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.ConsegnaDataDataGridViewTextBoxColumn, Me.ConsegnaNoteDataGridViewTextBoxColumn, Me.OperatoreIDDataGridViewTextBoxColumn, Me.PagamentoIDDataGridViewTextBoxColumn, Me.VettoreIDDataGridViewTextBoxColumn, Me.TotOffertaDataGridViewTextBoxColumn, Me.EvasoDataGridViewCheckBoxColumn, Me.SelezDataGridViewTextBoxColumn, Me.OrdineIDDataGridViewTextBoxColumn, Me.AgenteIDDataGridViewTextBoxColumn, Me.TestataDataDataGridViewCheckBoxColumn, Me.PreparatoDataGridViewCheckBoxColumn, Me.PoolCliIDDataGridViewTextBoxColumn})
        Me.DataGridVMain.DataSource = Me.OfferteBindingSource
        Me.DataGridVMain.Location = New System.Drawing.Point(8, 57)
        Me.DataGridVMain.Name = "DataGridVMain"
        Me.DataGridVMain.RowHeadersVisible = False
        Me.DataGridVMain.RowHeadersWidth = 32
        Me.DataGridVMain.Size = New System.Drawing.Size(960, 270)
        Me.DataGridVMain.TabIndex = 21
        '
        'OfferteBindingSource
        '
        Me.OfferteBindingSource.DataMember = "Offerte"
        Me.OfferteBindingSource.DataSource = Me.DsFatture1
        '
        'DsFatture1
        '
        Me.DsFatture1.DataSetName = "dsFatture"
        Me.DsFatture1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsFatture1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridVDetail
        '
        Me.DataGridVDetail.AllowUserToAddRows = False
        Me.DataGridVDetail.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.DataGridVDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridVDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVDetail.AutoGenerateColumns = False
        Me.DataGridVDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ModIDDataGridViewTextBoxColumn, Me.MisIDDataGridViewTextBoxColumn, Me.ColIDDataGridViewTextBoxColumn, Me.DescModDataGridViewTextBoxColumn, Me.DescMisDataGridViewTextBoxColumn, Me.DescColDataGridViewTextBoxColumn, Me.QuantitaDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.ImportoDataGridViewTextBoxColumn, Me.ScontoDataGridViewTextBoxColumn, Me.NoteDataGridViewTextBoxColumn, Me.ProvvigioneDataGridViewTextBoxColumn, Me.QEvasoDataGridViewTextBoxColumn, Me.QPreparatoDataGridViewTextBoxColumn})
        Me.DataGridVDetail.DataSource = Me.FKOfferteDetailOfferteBindingSource
        Me.DataGridVDetail.Location = New System.Drawing.Point(8, 330)
        Me.DataGridVDetail.Name = "DataGridVDetail"
        Me.DataGridVDetail.ReadOnly = True
        Me.DataGridVDetail.RowHeadersVisible = False
        Me.DataGridVDetail.RowHeadersWidth = 32
        Me.DataGridVDetail.Size = New System.Drawing.Size(960, 264)
        Me.DataGridVDetail.TabIndex = 22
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
        Me.DescModDataGridViewTextBoxColumn.Width = 320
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.QuantitaDataGridViewTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDataGridViewTextBoxColumn.Name = "QuantitaDataGridViewTextBoxColumn"
        Me.QuantitaDataGridViewTextBoxColumn.ReadOnly = True
        Me.QuantitaDataGridViewTextBoxColumn.Width = 50
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PrezzoDataGridViewTextBoxColumn.Width = 65
        '
        'ImportoDataGridViewTextBoxColumn
        '
        Me.ImportoDataGridViewTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.ImportoDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn.Name = "ImportoDataGridViewTextBoxColumn"
        Me.ImportoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ImportoDataGridViewTextBoxColumn.Width = 80
        '
        'ScontoDataGridViewTextBoxColumn
        '
        Me.ScontoDataGridViewTextBoxColumn.DataPropertyName = "Sconto"
        DataGridViewCellStyle6.Format = "p1"
        Me.ScontoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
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
        Me.NoteDataGridViewTextBoxColumn.Width = 120
        '
        'ProvvigioneDataGridViewTextBoxColumn
        '
        Me.ProvvigioneDataGridViewTextBoxColumn.DataPropertyName = "Provvigione"
        Me.ProvvigioneDataGridViewTextBoxColumn.HeaderText = "Provvigione"
        Me.ProvvigioneDataGridViewTextBoxColumn.Name = "ProvvigioneDataGridViewTextBoxColumn"
        Me.ProvvigioneDataGridViewTextBoxColumn.ReadOnly = True
        Me.ProvvigioneDataGridViewTextBoxColumn.Visible = False
        '
        'QEvasoDataGridViewTextBoxColumn
        '
        Me.QEvasoDataGridViewTextBoxColumn.DataPropertyName = "QEvaso"
        Me.QEvasoDataGridViewTextBoxColumn.HeaderText = "QEvaso"
        Me.QEvasoDataGridViewTextBoxColumn.Name = "QEvasoDataGridViewTextBoxColumn"
        Me.QEvasoDataGridViewTextBoxColumn.ReadOnly = True
        Me.QEvasoDataGridViewTextBoxColumn.Visible = False
        Me.QEvasoDataGridViewTextBoxColumn.Width = 90
        '
        'QPreparatoDataGridViewTextBoxColumn
        '
        Me.QPreparatoDataGridViewTextBoxColumn.DataPropertyName = "QPreparato"
        Me.QPreparatoDataGridViewTextBoxColumn.HeaderText = "QPreparato"
        Me.QPreparatoDataGridViewTextBoxColumn.Name = "QPreparatoDataGridViewTextBoxColumn"
        Me.QPreparatoDataGridViewTextBoxColumn.ReadOnly = True
        Me.QPreparatoDataGridViewTextBoxColumn.Visible = False
        '
        'FKOfferteDetailOfferteBindingSource
        '
        Me.FKOfferteDetailOfferteBindingSource.DataMember = "FK_OfferteDetail_Offerte"
        Me.FKOfferteDetailOfferteBindingSource.DataSource = Me.OfferteBindingSource
        '
        'butRiporta
        '
        Me.butRiporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butRiporta.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butRiporta.Location = New System.Drawing.Point(864, 600)
        Me.butRiporta.Name = "butRiporta"
        Me.butRiporta.Size = New System.Drawing.Size(104, 23)
        Me.butRiporta.TabIndex = 23
        Me.butRiporta.Text = "übernehmen"
        Me.butRiporta.UseVisualStyleBackColor = False
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=devserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'OfferteTableAdapter1
        '
        Me.OfferteTableAdapter1.ClearBeforeFill = True
        '
        'OfferteDetailTableAdapter1
        '
        Me.OfferteDetailTableAdapter1.ClearBeforeFill = True
        '
        'OrdiniTableAdapter1
        '
        Me.OrdiniTableAdapter1.ClearBeforeFill = True
        '
        'OrdiniDetailTableAdapter1
        '
        Me.OrdiniDetailTableAdapter1.ClearBeforeFill = True
        '
        'OrdiniBindingSource
        '
        Me.OrdiniBindingSource.DataMember = "Ordini"
        Me.OrdiniBindingSource.DataSource = Me.DsFatture1
        '
        'FKOrdiniDetailOrdiniBindingSource
        '
        Me.FKOrdiniDetailOrdiniBindingSource.DataMember = "FK_OrdiniDetail_Ordini"
        Me.FKOrdiniDetailOrdiniBindingSource.DataSource = Me.OrdiniBindingSource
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
        DataGridViewCellStyle7.Format = "d"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataDataGridViewTextBoxColumn.HeaderText = "Datum"
        Me.DataDataGridViewTextBoxColumn.Name = "DataDataGridViewTextBoxColumn"
        Me.DataDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataDataGridViewTextBoxColumn.Width = 76
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CliIDDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "K.Nr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 45
        '
        'ConsegnaDataDataGridViewTextBoxColumn
        '
        Me.ConsegnaDataDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaData"
        DataGridViewCellStyle9.Format = "d"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.ConsegnaDataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.ConsegnaDataDataGridViewTextBoxColumn.HeaderText = "Lief.Datum"
        Me.ConsegnaDataDataGridViewTextBoxColumn.Name = "ConsegnaDataDataGridViewTextBoxColumn"
        Me.ConsegnaDataDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaDataDataGridViewTextBoxColumn.Width = 80
        '
        'ConsegnaNoteDataGridViewTextBoxColumn
        '
        Me.ConsegnaNoteDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaNote"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.HeaderText = "Liefernoten"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.Name = "ConsegnaNoteDataGridViewTextBoxColumn"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaNoteDataGridViewTextBoxColumn.Width = 120
        '
        'OperatoreIDDataGridViewTextBoxColumn
        '
        Me.OperatoreIDDataGridViewTextBoxColumn.DataPropertyName = "OperatoreID"
        Me.OperatoreIDDataGridViewTextBoxColumn.HeaderText = "Operator"
        Me.OperatoreIDDataGridViewTextBoxColumn.Name = "OperatoreIDDataGridViewTextBoxColumn"
        Me.OperatoreIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OperatoreIDDataGridViewTextBoxColumn.Width = 72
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
        Me.VettoreIDDataGridViewTextBoxColumn.HeaderText = "Frächter"
        Me.VettoreIDDataGridViewTextBoxColumn.Name = "VettoreIDDataGridViewTextBoxColumn"
        Me.VettoreIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TotOffertaDataGridViewTextBoxColumn
        '
        Me.TotOffertaDataGridViewTextBoxColumn.DataPropertyName = "TotOfferta"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "C2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.TotOffertaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.TotOffertaDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.TotOffertaDataGridViewTextBoxColumn.Name = "TotOffertaDataGridViewTextBoxColumn"
        Me.TotOffertaDataGridViewTextBoxColumn.ReadOnly = True
        Me.TotOffertaDataGridViewTextBoxColumn.Width = 86
        '
        'EvasoDataGridViewCheckBoxColumn
        '
        Me.EvasoDataGridViewCheckBoxColumn.DataPropertyName = "Evaso"
        Me.EvasoDataGridViewCheckBoxColumn.HeaderText = "erledigt"
        Me.EvasoDataGridViewCheckBoxColumn.Name = "EvasoDataGridViewCheckBoxColumn"
        Me.EvasoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.EvasoDataGridViewCheckBoxColumn.Width = 52
        '
        'SelezDataGridViewTextBoxColumn
        '
        Me.SelezDataGridViewTextBoxColumn.DataPropertyName = "Selez"
        Me.SelezDataGridViewTextBoxColumn.HeaderText = "gewählt"
        Me.SelezDataGridViewTextBoxColumn.Name = "SelezDataGridViewTextBoxColumn"
        Me.SelezDataGridViewTextBoxColumn.Width = 52
        '
        'OrdineIDDataGridViewTextBoxColumn
        '
        Me.OrdineIDDataGridViewTextBoxColumn.DataPropertyName = "OrdineID"
        Me.OrdineIDDataGridViewTextBoxColumn.HeaderText = "Bez.Zähler"
        Me.OrdineIDDataGridViewTextBoxColumn.Name = "OrdineIDDataGridViewTextBoxColumn"
        Me.OrdineIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OrdineIDDataGridViewTextBoxColumn.Width = 90
        '
        'AgenteIDDataGridViewTextBoxColumn
        '
        Me.AgenteIDDataGridViewTextBoxColumn.DataPropertyName = "AgenteID"
        Me.AgenteIDDataGridViewTextBoxColumn.HeaderText = "Vertreter"
        Me.AgenteIDDataGridViewTextBoxColumn.Name = "AgenteIDDataGridViewTextBoxColumn"
        Me.AgenteIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TestataDataDataGridViewCheckBoxColumn
        '
        Me.TestataDataDataGridViewCheckBoxColumn.DataPropertyName = "Testata"
        Me.TestataDataDataGridViewCheckBoxColumn.HeaderText = "Testata"
        Me.TestataDataDataGridViewCheckBoxColumn.Name = "TestataDataDataGridViewCheckBoxColumn"
        Me.TestataDataDataGridViewCheckBoxColumn.Visible = False
        '
        'PreparatoDataGridViewCheckBoxColumn
        '
        Me.PreparatoDataGridViewCheckBoxColumn.DataPropertyName = "Preparato"
        Me.PreparatoDataGridViewCheckBoxColumn.HeaderText = "bereit"
        Me.PreparatoDataGridViewCheckBoxColumn.Name = "PreparatoDataGridViewCheckBoxColumn"
        Me.PreparatoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.PreparatoDataGridViewCheckBoxColumn.Visible = False
        '
        'PoolCliIDDataGridViewTextBoxColumn
        '
        Me.PoolCliIDDataGridViewTextBoxColumn.DataPropertyName = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.HeaderText = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.Name = "PoolCliIDDataGridViewTextBoxColumn"
        Me.PoolCliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.PoolCliIDDataGridViewTextBoxColumn.Visible = False
        '
        'SelOrdiniOfferte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 631)
        Me.Controls.Add(Me.butRiporta)
        Me.Controls.Add(Me.DataGridVDetail)
        Me.Controls.Add(Me.DataGridVMain)
        Me.Controls.Add(Me.GroupSelectDoc)
        Me.Controls.Add(Me.labCliente)
        Me.Controls.Add(Me.GroupOptions)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelOrdiniOfferte"
        Me.Text = "Übernahme von Angebote und Bestellungen"
        Me.GroupSelectDoc.ResumeLayout(False)
        Me.GroupSelectDoc.PerformLayout()
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        CType(Me.DataGridVMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FKOfferteDetailOfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrdiniBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FKOrdiniDetailOrdiniBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupSelectDoc As System.Windows.Forms.GroupBox
    Friend WithEvents butSelectOK As System.Windows.Forms.Button
    Friend WithEvents RadioDaOfferta As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDaOrdine As System.Windows.Forms.RadioButton
    Friend WithEvents labCliente As System.Windows.Forms.Label
    Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
    Friend WithEvents butEndSelect As System.Windows.Forms.Button
    Friend WithEvents CheckSelezAll As System.Windows.Forms.CheckBox
    Friend WithEvents RadioPreparato As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDaEvadere As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridVMain As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridVDetail As System.Windows.Forms.DataGridView
    Friend WithEvents butRiporta As System.Windows.Forms.Button
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents OfferteTableAdapter1 As Fatture.dsFattureTableAdapters.OfferteTableAdapter
    Friend WithEvents OfferteDetailTableAdapter1 As Fatture.dsFattureTableAdapters.OfferteDetailTableAdapter
    Friend WithEvents OrdiniTableAdapter1 As Fatture.dsFattureTableAdapters.OrdiniTableAdapter
    Friend WithEvents OrdiniDetailTableAdapter1 As Fatture.dsFattureTableAdapters.OrdiniDetailTableAdapter
    Friend WithEvents DsFatture1 As Fatture.dsFatture
    Friend WithEvents OrdiniBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FKOrdiniDetailOrdiniBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents OfferteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FKOfferteDetailOfferteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
    Friend WithEvents ModIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents MisIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ColIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescModDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescMisDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescColDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents QuantitaDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PrezzoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ImportoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ScontoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents NoteDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProvvigioneDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents QEvasoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents QPreparatoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents IDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DataDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents CliIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaDataDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaNoteDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents OperatoreIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PagamentoIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents VettoreIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents TotOffertaDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents EvasoDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents SelezDataGridViewTextBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents OrdineIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AgenteIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents TestataDataDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents PreparatoDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents PoolCliIDDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
End Class
