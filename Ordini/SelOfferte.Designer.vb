<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelOfferte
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelOfferte))
        Me.labCliente = New System.Windows.Forms.Label()
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.CheckSelezAll = New System.Windows.Forms.CheckBox()
        Me.RadioDaEvadere = New System.Windows.Forms.RadioButton()
        Me.DataGridVOfferte = New System.Windows.Forms.DataGridView()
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
        Me.SelezDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OrdineIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AgenteIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TestataDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PoolCliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PreparatoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OfferteBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsOrdini1 = New Ordini.dsOrdini()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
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
        Me.OfferteTableAdapter1 = New Ordini.dsOrdiniTableAdapters.OfferteTableAdapter()
        Me.OfferteDetailTableAdapter1 = New Ordini.dsOrdiniTableAdapters.OfferteDetailTableAdapter()
        Me.GroupOptions.SuspendLayout()
        CType(Me.DataGridVOfferte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FKOfferteDetailOfferteBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labCliente
        '
        Me.labCliente.BackColor = System.Drawing.Color.LemonChiffon
        Me.labCliente.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCliente.ForeColor = System.Drawing.Color.Maroon
        Me.labCliente.Location = New System.Drawing.Point(8, 8)
        Me.labCliente.Name = "labCliente"
        Me.labCliente.Size = New System.Drawing.Size(568, 48)
        Me.labCliente.TabIndex = 20
        Me.labCliente.Text = "Label1"
        Me.labCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.LemonChiffon
        Me.GroupOptions.Controls.Add(Me.RadioAll)
        Me.GroupOptions.Controls.Add(Me.CheckSelezAll)
        Me.GroupOptions.Controls.Add(Me.RadioDaEvadere)
        Me.GroupOptions.Location = New System.Drawing.Point(577, 8)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(391, 48)
        Me.GroupOptions.TabIndex = 21
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Auswahl Optionen:"
        '
        'RadioAll
        '
        Me.RadioAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioAll.AutoSize = True
        Me.RadioAll.Location = New System.Drawing.Point(131, 20)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(46, 17)
        Me.RadioAll.TabIndex = 19
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "Alle"
        Me.RadioAll.UseVisualStyleBackColor = True
        '
        'CheckSelezAll
        '
        Me.CheckSelezAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckSelezAll.AutoSize = True
        Me.CheckSelezAll.Location = New System.Drawing.Point(225, 20)
        Me.CheckSelezAll.Name = "CheckSelezAll"
        Me.CheckSelezAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckSelezAll.Size = New System.Drawing.Size(160, 17)
        Me.CheckSelezAll.TabIndex = 11
        Me.CheckSelezAll.Text = "alle Dokumente wählen"
        '
        'RadioDaEvadere
        '
        Me.RadioDaEvadere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioDaEvadere.AutoSize = True
        Me.RadioDaEvadere.Location = New System.Drawing.Point(5, 20)
        Me.RadioDaEvadere.Name = "RadioDaEvadere"
        Me.RadioDaEvadere.Size = New System.Drawing.Size(63, 17)
        Me.RadioDaEvadere.TabIndex = 2
        Me.RadioDaEvadere.Text = "Offene"
        '
        'DataGridVOfferte
        '
        Me.DataGridVOfferte.AllowUserToAddRows = False
        Me.DataGridVOfferte.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.DataGridVOfferte.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridVOfferte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVOfferte.AutoGenerateColumns = False
        Me.DataGridVOfferte.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVOfferte.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.DataDataGridViewTextBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.ConsegnaDataDataGridViewTextBoxColumn, Me.ConsegnaNoteDataGridViewTextBoxColumn, Me.OperatoreIDDataGridViewTextBoxColumn, Me.PagamentoIDDataGridViewTextBoxColumn, Me.VettoreIDDataGridViewTextBoxColumn, Me.TotOffertaDataGridViewTextBoxColumn, Me.EvasoDataGridViewCheckBoxColumn, Me.SelezDataGridViewCheckBoxColumn, Me.OrdineIDDataGridViewTextBoxColumn, Me.AgenteIDDataGridViewTextBoxColumn, Me.TestataDataGridViewCheckBoxColumn, Me.PoolCliIDDataGridViewTextBoxColumn, Me.PreparatoDataGridViewCheckBoxColumn})
        Me.DataGridVOfferte.DataSource = Me.OfferteBindingSource
        Me.DataGridVOfferte.Location = New System.Drawing.Point(8, 57)
        Me.DataGridVOfferte.Name = "DataGridVOfferte"
        Me.DataGridVOfferte.RowHeadersVisible = False
        Me.DataGridVOfferte.RowHeadersWidth = 32
        Me.DataGridVOfferte.Size = New System.Drawing.Size(960, 270)
        Me.DataGridVOfferte.TabIndex = 22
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
        DataGridViewCellStyle2.Format = "d"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataDataGridViewTextBoxColumn.HeaderText = "Datum"
        Me.DataDataGridViewTextBoxColumn.Name = "DataDataGridViewTextBoxColumn"
        Me.DataDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataDataGridViewTextBoxColumn.Width = 76
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CliIDDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "K.Nr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 45
        '
        'ConsegnaDataDataGridViewTextBoxColumn
        '
        Me.ConsegnaDataDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaData"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.ConsegnaDataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.ConsegnaDataDataGridViewTextBoxColumn.HeaderText = "Lief.Datum"
        Me.ConsegnaDataDataGridViewTextBoxColumn.Name = "ConsegnaDataDataGridViewTextBoxColumn"
        Me.ConsegnaDataDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaDataDataGridViewTextBoxColumn.Width = 80
        '
        'ConsegnaNoteDataGridViewTextBoxColumn
        '
        Me.ConsegnaNoteDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaNote"
        Me.ConsegnaNoteDataGridViewTextBoxColumn.HeaderText = "Lefernoten"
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
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.TotOffertaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.TotOffertaDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.TotOffertaDataGridViewTextBoxColumn.Name = "TotOffertaDataGridViewTextBoxColumn"
        Me.TotOffertaDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EvasoDataGridViewCheckBoxColumn
        '
        Me.EvasoDataGridViewCheckBoxColumn.DataPropertyName = "Evaso"
        Me.EvasoDataGridViewCheckBoxColumn.HeaderText = "Erledigt"
        Me.EvasoDataGridViewCheckBoxColumn.Name = "EvasoDataGridViewCheckBoxColumn"
        Me.EvasoDataGridViewCheckBoxColumn.ReadOnly = True
        Me.EvasoDataGridViewCheckBoxColumn.Width = 52
        '
        'SelezDataGridViewCheckBoxColumn
        '
        Me.SelezDataGridViewCheckBoxColumn.DataPropertyName = "Selez"
        Me.SelezDataGridViewCheckBoxColumn.HeaderText = "gewählt"
        Me.SelezDataGridViewCheckBoxColumn.Name = "SelezDataGridViewCheckBoxColumn"
        Me.SelezDataGridViewCheckBoxColumn.Width = 52
        '
        'OrdineIDDataGridViewTextBoxColumn
        '
        Me.OrdineIDDataGridViewTextBoxColumn.DataPropertyName = "OrdineID"
        Me.OrdineIDDataGridViewTextBoxColumn.HeaderText = "Best.Zähler"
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
        'TestataDataGridViewCheckBoxColumn
        '
        Me.TestataDataGridViewCheckBoxColumn.DataPropertyName = "Testata"
        Me.TestataDataGridViewCheckBoxColumn.HeaderText = "Testata"
        Me.TestataDataGridViewCheckBoxColumn.Name = "TestataDataGridViewCheckBoxColumn"
        Me.TestataDataGridViewCheckBoxColumn.Visible = False
        '
        'PoolCliIDDataGridViewTextBoxColumn
        '
        Me.PoolCliIDDataGridViewTextBoxColumn.DataPropertyName = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.HeaderText = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.Name = "PoolCliIDDataGridViewTextBoxColumn"
        Me.PoolCliIDDataGridViewTextBoxColumn.Visible = False
        '
        'PreparatoDataGridViewCheckBoxColumn
        '
        Me.PreparatoDataGridViewCheckBoxColumn.DataPropertyName = "Preparato"
        Me.PreparatoDataGridViewCheckBoxColumn.HeaderText = "Preparato"
        Me.PreparatoDataGridViewCheckBoxColumn.Name = "PreparatoDataGridViewCheckBoxColumn"
        Me.PreparatoDataGridViewCheckBoxColumn.Visible = False
        '
        'OfferteBindingSource
        '
        Me.OfferteBindingSource.DataMember = "Offerte"
        Me.OfferteBindingSource.DataSource = Me.DsOrdini1
        '
        'DsOrdini1
        '
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsOrdini1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ModIDDataGridViewTextBoxColumn, Me.MisIDDataGridViewTextBoxColumn, Me.ColIDDataGridViewTextBoxColumn, Me.DescModDataGridViewTextBoxColumn, Me.DescMisDataGridViewTextBoxColumn, Me.DescColDataGridViewTextBoxColumn, Me.QuantitaDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.ImportoDataGridViewTextBoxColumn, Me.ScontoDataGridViewTextBoxColumn, Me.NoteDataGridViewTextBoxColumn, Me.ProvvigioneDataGridViewTextBoxColumn, Me.QEvasoDataGridViewTextBoxColumn, Me.QPreparatoDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.FKOfferteDetailOfferteBindingSource
        Me.DataGridView1.Location = New System.Drawing.Point(8, 330)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 32
        Me.DataGridView1.Size = New System.Drawing.Size(960, 264)
        Me.DataGridView1.TabIndex = 23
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
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.QuantitaDataGridViewTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDataGridViewTextBoxColumn.Name = "QuantitaDataGridViewTextBoxColumn"
        Me.QuantitaDataGridViewTextBoxColumn.ReadOnly = True
        Me.QuantitaDataGridViewTextBoxColumn.Width = 50
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PrezzoDataGridViewTextBoxColumn.Width = 65
        '
        'ImportoDataGridViewTextBoxColumn
        '
        Me.ImportoDataGridViewTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.ImportoDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn.Name = "ImportoDataGridViewTextBoxColumn"
        Me.ImportoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ImportoDataGridViewTextBoxColumn.Width = 80
        '
        'ScontoDataGridViewTextBoxColumn
        '
        Me.ScontoDataGridViewTextBoxColumn.DataPropertyName = "Sconto"
        DataGridViewCellStyle10.Format = "p1"
        Me.ScontoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.ScontoDataGridViewTextBoxColumn.HeaderText = "Sconto"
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
        Me.butRiporta.TabIndex = 24
        Me.butRiporta.Text = "übernehmen"
        Me.butRiporta.UseVisualStyleBackColor = False
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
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
        'SelOfferte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 631)
        Me.Controls.Add(Me.butRiporta)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.DataGridVOfferte)
        Me.Controls.Add(Me.GroupOptions)
        Me.Controls.Add(Me.labCliente)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelOfferte"
        Me.Text = "Übernahme von Angebote"
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        CType(Me.DataGridVOfferte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FKOfferteDetailOfferteBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labCliente As System.Windows.Forms.Label
    Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
    Friend WithEvents CheckSelezAll As System.Windows.Forms.CheckBox
    Friend WithEvents RadioDaEvadere As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridVOfferte As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents butRiporta As System.Windows.Forms.Button
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents DsOrdini1 As Ordini.dsOrdini
    Friend WithEvents OfferteTableAdapter1 As Ordini.dsOrdiniTableAdapters.OfferteTableAdapter
    Friend WithEvents OfferteDetailTableAdapter1 As Ordini.dsOrdiniTableAdapters.OfferteDetailTableAdapter
    Friend WithEvents OfferteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FKOfferteDetailOfferteBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ModIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MisIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescModDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescMisDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescColDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantitaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrezzoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScontoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProvvigioneDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QEvasoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QPreparatoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaDataDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaNoteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OperatoreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagamentoIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VettoreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotOffertaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EvasoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SelezDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents OrdineIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AgenteIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TestataDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PoolCliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreparatoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
