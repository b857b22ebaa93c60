<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnteprimaImport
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnteprimaImport))
        Me.DataGridVMisure = New System.Windows.Forms.DataGridView()
        Me.ImportMisuraDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpCmDGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpInchDGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDataGVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabMisureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsImport1 = New IxriLin.dsImport()
        Me.MisDescDataGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ZuordnungLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMisureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.butAddNuoveMisure = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridVGruppi = New System.Windows.Forms.DataGridView()
        Me.ImportGruppoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoIDDataGridVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabArtGruppiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SelezGruppoDGVCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ImportGruppiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckImportGruppiSort = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboDefaultAttribGruppo = New System.Windows.Forms.ComboBox()
        Me.butAttribGruppiMancanti = New System.Windows.Forms.Button()
        Me.butAttribuzioniSalva = New System.Windows.Forms.Button()
        Me.butAddNuoviGruppi = New System.Windows.Forms.Button()
        Me.butAttribuzioniOk = New System.Windows.Forms.Button()
        Me.DataGridVColori = New System.Windows.Forms.DataGridView()
        Me.ImportColoreDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDataGridVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SelezColoreDGVCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ImportColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.butAddNuoviColori = New System.Windows.Forms.Button()
        Me.butAtrribuzioniCancel = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daImportColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daImportGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daTabMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.labInfo1 = New System.Windows.Forms.Label()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.labFornitore = New System.Windows.Forms.Label()
        Me.CheckSelectAllColoriAttrib = New System.Windows.Forms.CheckBox()
        Me.CheckSelectAllGruppiAttrib = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridVMisure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabMisureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsImport1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenu1.SuspendLayout()
        CType(Me.ImportMisureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportGruppiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVColori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridVMisure
        '
        Me.DataGridVMisure.AllowUserToAddRows = False
        Me.DataGridVMisure.AllowUserToDeleteRows = False
        Me.DataGridVMisure.AutoGenerateColumns = False
        Me.DataGridVMisure.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVMisure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportMisuraDataGridViewTextBoxColumn, Me.ImpCmDGVTextBoxColumn, Me.ImpInchDGVTextBoxColumn, Me.MisIDDataGVComboBoxColumn, Me.MisDescDataGVTextBoxColumn})
        Me.DataGridVMisure.ContextMenuStrip = Me.ContextMenu1
        Me.DataGridVMisure.DataSource = Me.ImportMisureBindingSource
        Me.DataGridVMisure.Location = New System.Drawing.Point(4, 47)
        Me.DataGridVMisure.Name = "DataGridVMisure"
        Me.DataGridVMisure.RowHeadersWidth = 28
        Me.DataGridVMisure.Size = New System.Drawing.Size(452, 154)
        Me.DataGridVMisure.TabIndex = 2
        '
        'ImportMisuraDataGridViewTextBoxColumn
        '
        Me.ImportMisuraDataGridViewTextBoxColumn.DataPropertyName = "ImportMisura"
        Me.ImportMisuraDataGridViewTextBoxColumn.HeaderText = "imp.Maße"
        Me.ImportMisuraDataGridViewTextBoxColumn.Name = "ImportMisuraDataGridViewTextBoxColumn"
        Me.ImportMisuraDataGridViewTextBoxColumn.Width = 75
        '
        'ImpCmDGVTextBoxColumn
        '
        Me.ImpCmDGVTextBoxColumn.DataPropertyName = "ImpCm"
        Me.ImpCmDGVTextBoxColumn.HeaderText = "Cm"
        Me.ImpCmDGVTextBoxColumn.Name = "ImpCmDGVTextBoxColumn"
        Me.ImpCmDGVTextBoxColumn.Width = 80
        '
        'ImpInchDGVTextBoxColumn
        '
        Me.ImpInchDGVTextBoxColumn.DataPropertyName = "ImpInch"
        Me.ImpInchDGVTextBoxColumn.HeaderText = "Inch"
        Me.ImpInchDGVTextBoxColumn.Name = "ImpInchDGVTextBoxColumn"
        Me.ImpInchDGVTextBoxColumn.Width = 80
        '
        'MisIDDataGVComboBoxColumn
        '
        Me.MisIDDataGVComboBoxColumn.DataPropertyName = "MisID"
        Me.MisIDDataGVComboBoxColumn.DataSource = Me.TabMisureBindingSource
        Me.MisIDDataGVComboBoxColumn.DisplayMember = "ID"
        Me.MisIDDataGVComboBoxColumn.HeaderText = "vorhand.Maße"
        Me.MisIDDataGVComboBoxColumn.Name = "MisIDDataGVComboBoxColumn"
        Me.MisIDDataGVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MisIDDataGVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.MisIDDataGVComboBoxColumn.ValueMember = "ID"
        Me.MisIDDataGVComboBoxColumn.Width = 90
        '
        'TabMisureBindingSource
        '
        Me.TabMisureBindingSource.DataMember = "TabMisure"
        Me.TabMisureBindingSource.DataSource = Me.DsImport1
        '
        'DsImport1
        '
        Me.DsImport1.DataSetName = "dsImport"
        Me.DsImport1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsImport1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MisDescDataGVTextBoxColumn
        '
        Me.MisDescDataGVTextBoxColumn.DataPropertyName = "MisDesc"
        Me.MisDescDataGVTextBoxColumn.HeaderText = "vorh.Beschr."
        Me.MisDescDataGVTextBoxColumn.Name = "MisDescDataGVTextBoxColumn"
        Me.MisDescDataGVTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MisDescDataGVTextBoxColumn.Width = 80
        '
        'ContextMenu1
        '
        Me.ContextMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZuordnungLöschenToolStripMenuItem, Me.NeuErstellenToolStripMenuItem})
        Me.ContextMenu1.Name = "ContextMenuMisure"
        Me.ContextMenu1.Size = New System.Drawing.Size(182, 48)
        '
        'ZuordnungLöschenToolStripMenuItem
        '
        Me.ZuordnungLöschenToolStripMenuItem.Image = CType(resources.GetObject("ZuordnungLöschenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZuordnungLöschenToolStripMenuItem.Name = "ZuordnungLöschenToolStripMenuItem"
        Me.ZuordnungLöschenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ZuordnungLöschenToolStripMenuItem.Text = "Zuordnung löschen"
        '
        'NeuErstellenToolStripMenuItem
        '
        Me.NeuErstellenToolStripMenuItem.Image = CType(resources.GetObject("NeuErstellenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NeuErstellenToolStripMenuItem.Name = "NeuErstellenToolStripMenuItem"
        Me.NeuErstellenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.NeuErstellenToolStripMenuItem.Text = "Eintrag neu erstellen"
        '
        'ImportMisureBindingSource
        '
        Me.ImportMisureBindingSource.DataMember = "ImportMisure"
        Me.ImportMisureBindingSource.DataSource = Me.DsImport1
        '
        'butAddNuoveMisure
        '
        Me.butAddNuoveMisure.Location = New System.Drawing.Point(260, 204)
        Me.butAddNuoveMisure.Name = "butAddNuoveMisure"
        Me.butAddNuoveMisure.Size = New System.Drawing.Size(196, 23)
        Me.butAddNuoveMisure.TabIndex = 39
        Me.butAddNuoveMisure.Text = "fehlende Maße erstellen"
        Me.butAddNuoveMisure.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightSlateGray
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Window
        Me.Label1.Location = New System.Drawing.Point(4, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(452, 20)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Fehlende Maße: manuelle Zuordnung"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridVGruppi
        '
        Me.DataGridVGruppi.AllowUserToAddRows = False
        Me.DataGridVGruppi.AllowUserToDeleteRows = False
        Me.DataGridVGruppi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVGruppi.AutoGenerateColumns = False
        Me.DataGridVGruppi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVGruppi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportGruppoDataGridViewTextBoxColumn, Me.GruppoIDDataGridVComboBoxColumn, Me.SelezGruppoDGVCheckBoxColumn})
        Me.DataGridVGruppi.ContextMenuStrip = Me.ContextMenu1
        Me.DataGridVGruppi.DataSource = Me.ImportGruppiBindingSource
        Me.DataGridVGruppi.Location = New System.Drawing.Point(460, 47)
        Me.DataGridVGruppi.Name = "DataGridVGruppi"
        Me.DataGridVGruppi.RowHeadersWidth = 28
        Me.DataGridVGruppi.Size = New System.Drawing.Size(536, 460)
        Me.DataGridVGruppi.TabIndex = 43
        '
        'ImportGruppoDataGridViewTextBoxColumn
        '
        Me.ImportGruppoDataGridViewTextBoxColumn.DataPropertyName = "ImportGruppo"
        Me.ImportGruppoDataGridViewTextBoxColumn.HeaderText = "importierte Gruppen"
        Me.ImportGruppoDataGridViewTextBoxColumn.Name = "ImportGruppoDataGridViewTextBoxColumn"
        Me.ImportGruppoDataGridViewTextBoxColumn.Width = 237
        '
        'GruppoIDDataGridVComboBoxColumn
        '
        Me.GruppoIDDataGridVComboBoxColumn.DataPropertyName = "GruppoID"
        Me.GruppoIDDataGridVComboBoxColumn.DataSource = Me.TabArtGruppiBindingSource
        Me.GruppoIDDataGridVComboBoxColumn.DisplayMember = "GrupIta"
        Me.GruppoIDDataGridVComboBoxColumn.DropDownWidth = 280
        Me.GruppoIDDataGridVComboBoxColumn.HeaderText = "vorhandene Gruppen"
        Me.GruppoIDDataGridVComboBoxColumn.Name = "GruppoIDDataGridVComboBoxColumn"
        Me.GruppoIDDataGridVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GruppoIDDataGridVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.GruppoIDDataGridVComboBoxColumn.ValueMember = "ID"
        Me.GruppoIDDataGridVComboBoxColumn.Width = 200
        '
        'TabArtGruppiBindingSource
        '
        Me.TabArtGruppiBindingSource.DataMember = "TabArtGruppi"
        Me.TabArtGruppiBindingSource.DataSource = Me.DsImport1
        '
        'SelezGruppoDGVCheckBoxColumn
        '
        Me.SelezGruppoDGVCheckBoxColumn.DataPropertyName = "Selez"
        Me.SelezGruppoDGVCheckBoxColumn.HeaderText = "gewählt"
        Me.SelezGruppoDGVCheckBoxColumn.Name = "SelezGruppoDGVCheckBoxColumn"
        Me.SelezGruppoDGVCheckBoxColumn.Width = 52
        '
        'ImportGruppiBindingSource
        '
        Me.ImportGruppiBindingSource.DataMember = "ImportGruppi"
        Me.ImportGruppiBindingSource.DataSource = Me.DsImport1
        Me.ImportGruppiBindingSource.Sort = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightSlateGray
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Window
        Me.Label2.Location = New System.Drawing.Point(460, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(536, 20)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Atikelgruppen: manuelle Zuordnung"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckImportGruppiSort
        '
        Me.CheckImportGruppiSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckImportGruppiSort.AutoSize = True
        Me.CheckImportGruppiSort.Location = New System.Drawing.Point(462, 542)
        Me.CheckImportGruppiSort.Name = "CheckImportGruppiSort"
        Me.CheckImportGruppiSort.Size = New System.Drawing.Size(258, 17)
        Me.CheckImportGruppiSort.TabIndex = 45
        Me.CheckImportGruppiSort.Text = "fehlende Zuordnungen im Kopf anzeigen"
        Me.CheckImportGruppiSort.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(459, 510)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 29)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Fehlende Artikelgruppen dieser Gruppe zuordnen"
        '
        'ComboDefaultAttribGruppo
        '
        Me.ComboDefaultAttribGruppo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboDefaultAttribGruppo.DataSource = Me.TabArtGruppiBindingSource
        Me.ComboDefaultAttribGruppo.DisplayMember = "GrupIta"
        Me.ComboDefaultAttribGruppo.FormattingEnabled = True
        Me.ComboDefaultAttribGruppo.Location = New System.Drawing.Point(625, 513)
        Me.ComboDefaultAttribGruppo.Name = "ComboDefaultAttribGruppo"
        Me.ComboDefaultAttribGruppo.Size = New System.Drawing.Size(321, 21)
        Me.ComboDefaultAttribGruppo.TabIndex = 47
        Me.ComboDefaultAttribGruppo.ValueMember = "ID"
        '
        'butAttribGruppiMancanti
        '
        Me.butAttribGruppiMancanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAttribGruppiMancanti.Location = New System.Drawing.Point(952, 513)
        Me.butAttribGruppiMancanti.Name = "butAttribGruppiMancanti"
        Me.butAttribGruppiMancanti.Size = New System.Drawing.Size(43, 23)
        Me.butAttribGruppiMancanti.TabIndex = 48
        Me.butAttribGruppiMancanti.Text = "OK"
        Me.butAttribGruppiMancanti.UseVisualStyleBackColor = True
        '
        'butAttribuzioniSalva
        '
        Me.butAttribuzioniSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butAttribuzioniSalva.Location = New System.Drawing.Point(463, 639)
        Me.butAttribuzioniSalva.Name = "butAttribuzioniSalva"
        Me.butAttribuzioniSalva.Size = New System.Drawing.Size(333, 39)
        Me.butAttribuzioniSalva.TabIndex = 49
        Me.butAttribuzioniSalva.Text = "übernehmen und Zuordnungen sofort speichern (Maßzuordnungen werden nie gespeichert" & _
            ")" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ToolTip1.SetToolTip(Me.butAttribuzioniSalva, "Sonst gehen die Zuordnungen verloren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wenn Sie keine Importdaten speichern")
        Me.butAttribuzioniSalva.UseVisualStyleBackColor = True
        '
        'butAddNuoviGruppi
        '
        Me.butAddNuoviGruppi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAddNuoviGruppi.Location = New System.Drawing.Point(750, 538)
        Me.butAddNuoviGruppi.Name = "butAddNuoviGruppi"
        Me.butAddNuoviGruppi.Size = New System.Drawing.Size(196, 23)
        Me.butAddNuoviGruppi.TabIndex = 50
        Me.butAddNuoviGruppi.Text = "fehlende Gruppen erstellen"
        Me.butAddNuoviGruppi.UseVisualStyleBackColor = True
        '
        'butAttribuzioniOk
        '
        Me.butAttribuzioniOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAttribuzioniOk.Location = New System.Drawing.Point(898, 639)
        Me.butAttribuzioniOk.Name = "butAttribuzioniOk"
        Me.butAttribuzioniOk.Size = New System.Drawing.Size(90, 39)
        Me.butAttribuzioniOk.TabIndex = 51
        Me.butAttribuzioniOk.Text = "übernehmen"
        Me.butAttribuzioniOk.UseVisualStyleBackColor = True
        '
        'DataGridVColori
        '
        Me.DataGridVColori.AllowUserToAddRows = False
        Me.DataGridVColori.AllowUserToDeleteRows = False
        Me.DataGridVColori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridVColori.AutoGenerateColumns = False
        Me.DataGridVColori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVColori.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportColoreDataGridViewTextBoxColumn, Me.ColIDDataGridVComboBoxColumn, Me.SelezColoreDGVCheckBoxColumn})
        Me.DataGridVColori.ContextMenuStrip = Me.ContextMenu1
        Me.DataGridVColori.DataSource = Me.ImportColoriBindingSource
        Me.DataGridVColori.Location = New System.Drawing.Point(4, 260)
        Me.DataGridVColori.Name = "DataGridVColori"
        Me.DataGridVColori.RowHeadersWidth = 28
        Me.DataGridVColori.Size = New System.Drawing.Size(452, 418)
        Me.DataGridVColori.TabIndex = 52
        '
        'ImportColoreDataGridViewTextBoxColumn
        '
        Me.ImportColoreDataGridViewTextBoxColumn.DataPropertyName = "ImportColore"
        Me.ImportColoreDataGridViewTextBoxColumn.HeaderText = "importierte Ausführung"
        Me.ImportColoreDataGridViewTextBoxColumn.Name = "ImportColoreDataGridViewTextBoxColumn"
        Me.ImportColoreDataGridViewTextBoxColumn.Width = 176
        '
        'ColIDDataGridVComboBoxColumn
        '
        Me.ColIDDataGridVComboBoxColumn.DataPropertyName = "ColID"
        Me.ColIDDataGridVComboBoxColumn.DataSource = Me.TabColoriBindingSource
        Me.ColIDDataGridVComboBoxColumn.DisplayMember = "DescIta"
        Me.ColIDDataGridVComboBoxColumn.HeaderText = "vorhandene Ausführung"
        Me.ColIDDataGridVComboBoxColumn.Name = "ColIDDataGridVComboBoxColumn"
        Me.ColIDDataGridVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIDDataGridVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColIDDataGridVComboBoxColumn.ValueMember = "ID"
        Me.ColIDDataGridVComboBoxColumn.Width = 176
        '
        'TabColoriBindingSource
        '
        Me.TabColoriBindingSource.DataMember = "TabColori"
        Me.TabColoriBindingSource.DataSource = Me.DsImport1
        '
        'SelezColoreDGVCheckBoxColumn
        '
        Me.SelezColoreDGVCheckBoxColumn.DataPropertyName = "Selez"
        Me.SelezColoreDGVCheckBoxColumn.HeaderText = "gewählt"
        Me.SelezColoreDGVCheckBoxColumn.Name = "SelezColoreDGVCheckBoxColumn"
        Me.SelezColoreDGVCheckBoxColumn.Width = 52
        '
        'ImportColoriBindingSource
        '
        Me.ImportColoriBindingSource.DataMember = "ImportColori"
        Me.ImportColoriBindingSource.DataSource = Me.DsImport1
        '
        'butAddNuoviColori
        '
        Me.butAddNuoviColori.Location = New System.Drawing.Point(4, 214)
        Me.butAddNuoviColori.Name = "butAddNuoviColori"
        Me.butAddNuoviColori.Size = New System.Drawing.Size(237, 23)
        Me.butAddNuoviColori.TabIndex = 53
        Me.butAddNuoviColori.Text = "fehlende Ausführungen erstellen"
        Me.butAddNuoviColori.UseVisualStyleBackColor = True
        '
        'butAtrribuzioniCancel
        '
        Me.butAtrribuzioniCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAtrribuzioniCancel.Location = New System.Drawing.Point(802, 639)
        Me.butAtrribuzioniCancel.Name = "butAtrribuzioniCancel"
        Me.butAtrribuzioniCancel.Size = New System.Drawing.Size(90, 39)
        Me.butAtrribuzioniCancel.TabIndex = 54
        Me.butAtrribuzioniCancel.Text = "abbrechen"
        Me.butAtrribuzioniCancel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightSlateGray
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.Window
        Me.Label4.Location = New System.Drawing.Point(4, 239)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(452, 20)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Ausführungen: manuelle Zuordnung"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=devserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT        ImportColori.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM   " & _
            "         ImportColori"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO [ImportColori] ([ForID], [ImportColore], [IxsatraID], [ColID], [ColID" & _
            "Desc], [Selez]) VALUES (@ForID, @ImportColore, @IxsatraID, @ColID, @ColIDDesc, @S" & _
            "elez)"
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 0, "ImportColore"), New System.Data.SqlClient.SqlParameter("@IxsatraID", System.Data.SqlDbType.Int, 0, "IxsatraID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@ColIDDesc", System.Data.SqlDbType.NVarChar, 0, "ColIDDesc"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 0, "Selez")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 0, "ImportColore"), New System.Data.SqlClient.SqlParameter("@IxsatraID", System.Data.SqlDbType.Int, 0, "IxsatraID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@ColIDDesc", System.Data.SqlDbType.NVarChar, 0, "ColIDDesc"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 0, "Selez"), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportColore", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportColore", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [ImportColori] WHERE (([ForID] = @Original_ForID) AND ([ImportColore" & _
            "] = @Original_ImportColore))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportColore", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportColore", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daImportColori
        '
        Me.daImportColori.DeleteCommand = Me.SqlDeleteCommand1
        Me.daImportColori.InsertCommand = Me.SqlInsertCommand1
        Me.daImportColori.SelectCommand = Me.SqlSelectCommand1
        Me.daImportColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ImportColore", "ImportColore"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("ColIDDesc", "ColIDDesc"), New System.Data.Common.DataColumnMapping("Selez", "Selez")})})
        Me.daImportColori.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT        ImportGruppi.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            Im" & _
            "portGruppi"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = "INSERT INTO [ImportGruppi] ([ForID], [ImportGruppo], [GruppoID], [Selez], [Ricar" & _
            "ico]) VALUES (@ForID, @ImportGruppo, @GruppoID, @Selez, @Ricarico)"
        Me.SqlInsertCommand2.Connection = Me.SqlConn
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportGruppo", System.Data.SqlDbType.NVarChar, 0, "ImportGruppo"), New System.Data.SqlClient.SqlParameter("@GruppoID", System.Data.SqlDbType.NVarChar, 0, "GruppoID"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 0, "Selez"), New System.Data.SqlClient.SqlParameter("@Ricarico", System.Data.SqlDbType.Real, 0, "Ricarico")})
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConn
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportGruppo", System.Data.SqlDbType.NVarChar, 0, "ImportGruppo"), New System.Data.SqlClient.SqlParameter("@GruppoID", System.Data.SqlDbType.NVarChar, 0, "GruppoID"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 0, "Selez"), New System.Data.SqlClient.SqlParameter("@Ricarico", System.Data.SqlDbType.Real, 0, "Ricarico"), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportGruppo", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportGruppo", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [ImportGruppi] WHERE (([ForID] = @Original_ForID) AND ([ImportGruppo" & _
            "] = @Original_ImportGruppo))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConn
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ImportGruppo", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportGruppo", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daImportGruppi
        '
        Me.daImportGruppi.DeleteCommand = Me.SqlDeleteCommand2
        Me.daImportGruppi.InsertCommand = Me.SqlInsertCommand2
        Me.daImportGruppi.SelectCommand = Me.SqlSelectCommand2
        Me.daImportGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ImportGruppo", "ImportGruppo"), New System.Data.Common.DataColumnMapping("GruppoID", "GruppoID"), New System.Data.Common.DataColumnMapping("Selez", "Selez"), New System.Data.Common.DataColumnMapping("Ricarico", "Ricarico")})})
        Me.daImportGruppi.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT        ID, DescIta, DescDeu, DescEng, DescEsp, DescFra" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM     " & _
            "       TabMisure"
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = "INSERT INTO [TabMisure] ([ID], [DescIta], [DescDeu], [DescEng], [DescEsp], [Desc" & _
            "Fra]) VALUES (@ID, @DescIta, @DescDeu, @DescEng, @DescEsp, @DescFra)"
        Me.SqlInsertCommand3.Connection = Me.SqlConn
        Me.SqlInsertCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra")})
        '
        'SqlUpdateCommand3
        '
        Me.SqlUpdateCommand3.CommandText = "UPDATE [TabMisure] SET [ID] = @ID, [DescIta] = @DescIta, [DescDeu] = @DescDeu, [" & _
            "DescEng] = @DescEng, [DescEsp] = @DescEsp, [DescFra] = @DescFra WHERE (([ID] = @O" & _
            "riginal_ID))"
        Me.SqlUpdateCommand3.Connection = Me.SqlConn
        Me.SqlUpdateCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand3
        '
        Me.SqlDeleteCommand3.CommandText = "DELETE FROM [TabMisure] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand3.Connection = Me.SqlConn
        Me.SqlDeleteCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabMisure
        '
        Me.daTabMisure.DeleteCommand = Me.SqlDeleteCommand3
        Me.daTabMisure.InsertCommand = Me.SqlInsertCommand3
        Me.daTabMisure.SelectCommand = Me.SqlSelectCommand3
        Me.daTabMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        Me.daTabMisure.UpdateCommand = Me.SqlUpdateCommand3
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT        TabColori.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabColori"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'SqlInsertCommand4
        '
        Me.SqlInsertCommand4.CommandText = resources.GetString("SqlInsertCommand4.CommandText")
        Me.SqlInsertCommand4.Connection = Me.SqlConn
        Me.SqlInsertCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@LongDescIta", System.Data.SqlDbType.NVarChar, 0, "LongDescIta"), New System.Data.SqlClient.SqlParameter("@LongDescDeu", System.Data.SqlDbType.NVarChar, 0, "LongDescDeu"), New System.Data.SqlClient.SqlParameter("@LongDescEng", System.Data.SqlDbType.NVarChar, 0, "LongDescEng"), New System.Data.SqlClient.SqlParameter("@LongDescEsp", System.Data.SqlDbType.NVarChar, 0, "LongDescEsp"), New System.Data.SqlClient.SqlParameter("@LongDescFra", System.Data.SqlDbType.NVarChar, 0, "LongDescFra")})
        '
        'SqlUpdateCommand4
        '
        Me.SqlUpdateCommand4.CommandText = resources.GetString("SqlUpdateCommand4.CommandText")
        Me.SqlUpdateCommand4.Connection = Me.SqlConn
        Me.SqlUpdateCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@DescIta", System.Data.SqlDbType.NVarChar, 0, "DescIta"), New System.Data.SqlClient.SqlParameter("@DescDeu", System.Data.SqlDbType.NVarChar, 0, "DescDeu"), New System.Data.SqlClient.SqlParameter("@DescEng", System.Data.SqlDbType.NVarChar, 0, "DescEng"), New System.Data.SqlClient.SqlParameter("@DescEsp", System.Data.SqlDbType.NVarChar, 0, "DescEsp"), New System.Data.SqlClient.SqlParameter("@DescFra", System.Data.SqlDbType.NVarChar, 0, "DescFra"), New System.Data.SqlClient.SqlParameter("@LongDescIta", System.Data.SqlDbType.NVarChar, 0, "LongDescIta"), New System.Data.SqlClient.SqlParameter("@LongDescDeu", System.Data.SqlDbType.NVarChar, 0, "LongDescDeu"), New System.Data.SqlClient.SqlParameter("@LongDescEng", System.Data.SqlDbType.NVarChar, 0, "LongDescEng"), New System.Data.SqlClient.SqlParameter("@LongDescEsp", System.Data.SqlDbType.NVarChar, 0, "LongDescEsp"), New System.Data.SqlClient.SqlParameter("@LongDescFra", System.Data.SqlDbType.NVarChar, 0, "LongDescFra"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand4
        '
        Me.SqlDeleteCommand4.CommandText = "DELETE FROM [TabColori] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand4.Connection = Me.SqlConn
        Me.SqlDeleteCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabColori
        '
        Me.daTabColori.DeleteCommand = Me.SqlDeleteCommand4
        Me.daTabColori.InsertCommand = Me.SqlInsertCommand4
        Me.daTabColori.SelectCommand = Me.SqlSelectCommand4
        Me.daTabColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("LongDescIta", "LongDescIta"), New System.Data.Common.DataColumnMapping("LongDescDeu", "LongDescDeu"), New System.Data.Common.DataColumnMapping("LongDescEng", "LongDescEng"), New System.Data.Common.DataColumnMapping("LongDescEsp", "LongDescEsp"), New System.Data.Common.DataColumnMapping("LongDescFra", "LongDescFra")})})
        Me.daTabColori.UpdateCommand = Me.SqlUpdateCommand4
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = resources.GetString("SqlSelectCommand5.CommandText")
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'SqlInsertCommand5
        '
        Me.SqlInsertCommand5.CommandText = resources.GetString("SqlInsertCommand5.CommandText")
        Me.SqlInsertCommand5.Connection = Me.SqlConn
        Me.SqlInsertCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@GrupIta", System.Data.SqlDbType.NVarChar, 0, "GrupIta"), New System.Data.SqlClient.SqlParameter("@GrupDeu", System.Data.SqlDbType.NVarChar, 0, "GrupDeu"), New System.Data.SqlClient.SqlParameter("@GrupEng", System.Data.SqlDbType.NVarChar, 0, "GrupEng"), New System.Data.SqlClient.SqlParameter("@GrupEsp", System.Data.SqlDbType.NVarChar, 0, "GrupEsp"), New System.Data.SqlClient.SqlParameter("@GrupFra", System.Data.SqlDbType.NVarChar, 0, "GrupFra"), New System.Data.SqlClient.SqlParameter("@ProdIta", System.Data.SqlDbType.NVarChar, 0, "ProdIta"), New System.Data.SqlClient.SqlParameter("@ProdDeu", System.Data.SqlDbType.NVarChar, 0, "ProdDeu"), New System.Data.SqlClient.SqlParameter("@ProdEng", System.Data.SqlDbType.NVarChar, 0, "ProdEng"), New System.Data.SqlClient.SqlParameter("@ProdEsp", System.Data.SqlDbType.NVarChar, 0, "ProdEsp"), New System.Data.SqlClient.SqlParameter("@ProdFra", System.Data.SqlDbType.NVarChar, 0, "ProdFra"), New System.Data.SqlClient.SqlParameter("@VisInternet", System.Data.SqlDbType.Bit, 0, "VisInternet"), New System.Data.SqlClient.SqlParameter("@VisPerMisure", System.Data.SqlDbType.Bit, 0, "VisPerMisure"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@FotoMid", System.Data.SqlDbType.NVarChar, 0, "FotoMid"), New System.Data.SqlClient.SqlParameter("@FotoHig", System.Data.SqlDbType.NVarChar, 0, "FotoHig"), New System.Data.SqlClient.SqlParameter("@InfoGruppo", System.Data.SqlDbType.NVarChar, 0, "InfoGruppo"), New System.Data.SqlClient.SqlParameter("@VisVendita", System.Data.SqlDbType.Bit, 0, "VisVendita"), New System.Data.SqlClient.SqlParameter("@VisListini", System.Data.SqlDbType.Bit, 0, "VisListini"), New System.Data.SqlClient.SqlParameter("@GrupInfoIta", System.Data.SqlDbType.NVarChar, 0, "GrupInfoIta"), New System.Data.SqlClient.SqlParameter("@GrupInfoDeu", System.Data.SqlDbType.NVarChar, 0, "GrupInfoDeu"), New System.Data.SqlClient.SqlParameter("@GrupInfoEng", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEng"), New System.Data.SqlClient.SqlParameter("@GrupInfoEsp", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEsp"), New System.Data.SqlClient.SqlParameter("@GrupInfoFra", System.Data.SqlDbType.NVarChar, 0, "GrupInfoFra")})
        '
        'SqlUpdateCommand5
        '
        Me.SqlUpdateCommand5.CommandText = resources.GetString("SqlUpdateCommand5.CommandText")
        Me.SqlUpdateCommand5.Connection = Me.SqlConn
        Me.SqlUpdateCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 0, "ID"), New System.Data.SqlClient.SqlParameter("@GrupIta", System.Data.SqlDbType.NVarChar, 0, "GrupIta"), New System.Data.SqlClient.SqlParameter("@GrupDeu", System.Data.SqlDbType.NVarChar, 0, "GrupDeu"), New System.Data.SqlClient.SqlParameter("@GrupEng", System.Data.SqlDbType.NVarChar, 0, "GrupEng"), New System.Data.SqlClient.SqlParameter("@GrupEsp", System.Data.SqlDbType.NVarChar, 0, "GrupEsp"), New System.Data.SqlClient.SqlParameter("@GrupFra", System.Data.SqlDbType.NVarChar, 0, "GrupFra"), New System.Data.SqlClient.SqlParameter("@ProdIta", System.Data.SqlDbType.NVarChar, 0, "ProdIta"), New System.Data.SqlClient.SqlParameter("@ProdDeu", System.Data.SqlDbType.NVarChar, 0, "ProdDeu"), New System.Data.SqlClient.SqlParameter("@ProdEng", System.Data.SqlDbType.NVarChar, 0, "ProdEng"), New System.Data.SqlClient.SqlParameter("@ProdEsp", System.Data.SqlDbType.NVarChar, 0, "ProdEsp"), New System.Data.SqlClient.SqlParameter("@ProdFra", System.Data.SqlDbType.NVarChar, 0, "ProdFra"), New System.Data.SqlClient.SqlParameter("@VisInternet", System.Data.SqlDbType.Bit, 0, "VisInternet"), New System.Data.SqlClient.SqlParameter("@VisPerMisure", System.Data.SqlDbType.Bit, 0, "VisPerMisure"), New System.Data.SqlClient.SqlParameter("@FotoIco", System.Data.SqlDbType.Image, 0, "FotoIco"), New System.Data.SqlClient.SqlParameter("@FotoLow", System.Data.SqlDbType.Image, 0, "FotoLow"), New System.Data.SqlClient.SqlParameter("@FotoMid", System.Data.SqlDbType.NVarChar, 0, "FotoMid"), New System.Data.SqlClient.SqlParameter("@FotoHig", System.Data.SqlDbType.NVarChar, 0, "FotoHig"), New System.Data.SqlClient.SqlParameter("@InfoGruppo", System.Data.SqlDbType.NVarChar, 0, "InfoGruppo"), New System.Data.SqlClient.SqlParameter("@VisVendita", System.Data.SqlDbType.Bit, 0, "VisVendita"), New System.Data.SqlClient.SqlParameter("@VisListini", System.Data.SqlDbType.Bit, 0, "VisListini"), New System.Data.SqlClient.SqlParameter("@GrupInfoIta", System.Data.SqlDbType.NVarChar, 0, "GrupInfoIta"), New System.Data.SqlClient.SqlParameter("@GrupInfoDeu", System.Data.SqlDbType.NVarChar, 0, "GrupInfoDeu"), New System.Data.SqlClient.SqlParameter("@GrupInfoEng", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEng"), New System.Data.SqlClient.SqlParameter("@GrupInfoEsp", System.Data.SqlDbType.NVarChar, 0, "GrupInfoEsp"), New System.Data.SqlClient.SqlParameter("@GrupInfoFra", System.Data.SqlDbType.NVarChar, 0, "GrupInfoFra"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand5
        '
        Me.SqlDeleteCommand5.CommandText = "DELETE FROM [TabArtGruppi] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand5.Connection = Me.SqlConn
        Me.SqlDeleteCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.DeleteCommand = Me.SqlDeleteCommand5
        Me.daTabArtGruppi.InsertCommand = Me.SqlInsertCommand5
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand5
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra"), New System.Data.Common.DataColumnMapping("VisInternet", "VisInternet"), New System.Data.Common.DataColumnMapping("VisPerMisure", "VisPerMisure"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid"), New System.Data.Common.DataColumnMapping("FotoHig", "FotoHig"), New System.Data.Common.DataColumnMapping("InfoGruppo", "InfoGruppo"), New System.Data.Common.DataColumnMapping("VisVendita", "VisVendita"), New System.Data.Common.DataColumnMapping("VisListini", "VisListini"), New System.Data.Common.DataColumnMapping("GrupInfoIta", "GrupInfoIta"), New System.Data.Common.DataColumnMapping("GrupInfoDeu", "GrupInfoDeu"), New System.Data.Common.DataColumnMapping("GrupInfoEng", "GrupInfoEng"), New System.Data.Common.DataColumnMapping("GrupInfoEsp", "GrupInfoEsp"), New System.Data.Common.DataColumnMapping("GrupInfoFra", "GrupInfoFra")})})
        Me.daTabArtGruppi.UpdateCommand = Me.SqlUpdateCommand5
        '
        'labInfo1
        '
        Me.labInfo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfo1.AutoSize = True
        Me.labInfo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo1.Location = New System.Drawing.Point(463, 590)
        Me.labInfo1.Name = "labInfo1"
        Me.labInfo1.Size = New System.Drawing.Size(504, 39)
        Me.labInfo1.TabIndex = 56
        Me.labInfo1.Text = resources.GetString("labInfo1.Text")
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(460, 357)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(508, 150)
        Me.DataGrid1.TabIndex = 57
        Me.DataGrid1.Visible = False
        '
        'labFornitore
        '
        Me.labFornitore.BackColor = System.Drawing.Color.LightSlateGray
        Me.labFornitore.Dock = System.Windows.Forms.DockStyle.Top
        Me.labFornitore.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFornitore.ForeColor = System.Drawing.SystemColors.Window
        Me.labFornitore.Location = New System.Drawing.Point(0, 0)
        Me.labFornitore.Name = "labFornitore"
        Me.labFornitore.Size = New System.Drawing.Size(1000, 24)
        Me.labFornitore.TabIndex = 58
        Me.labFornitore.Text = "Label5"
        Me.labFornitore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckSelectAllColoriAttrib
        '
        Me.CheckSelectAllColoriAttrib.AutoSize = True
        Me.CheckSelectAllColoriAttrib.Location = New System.Drawing.Point(462, 566)
        Me.CheckSelectAllColoriAttrib.Name = "CheckSelectAllColoriAttrib"
        Me.CheckSelectAllColoriAttrib.Size = New System.Drawing.Size(248, 17)
        Me.CheckSelectAllColoriAttrib.TabIndex = 59
        Me.CheckSelectAllColoriAttrib.Text = "alle zugeordnete Ausführungen wählen"
        Me.CheckSelectAllColoriAttrib.UseVisualStyleBackColor = True
        '
        'CheckSelectAllGruppiAttrib
        '
        Me.CheckSelectAllGruppiAttrib.AutoSize = True
        Me.CheckSelectAllGruppiAttrib.Location = New System.Drawing.Point(750, 566)
        Me.CheckSelectAllGruppiAttrib.Name = "CheckSelectAllGruppiAttrib"
        Me.CheckSelectAllGruppiAttrib.Size = New System.Drawing.Size(218, 17)
        Me.CheckSelectAllGruppiAttrib.TabIndex = 60
        Me.CheckSelectAllGruppiAttrib.Text = "alle zugeordnete Gruppen wählen"
        Me.CheckSelectAllGruppiAttrib.UseVisualStyleBackColor = True
        '
        'AnteprimaImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.BurlyWood
        Me.ClientSize = New System.Drawing.Size(1000, 682)
        Me.Controls.Add(Me.CheckSelectAllGruppiAttrib)
        Me.Controls.Add(Me.labFornitore)
        Me.Controls.Add(Me.labInfo1)
        Me.Controls.Add(Me.CheckSelectAllColoriAttrib)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.butAddNuoviColori)
        Me.Controls.Add(Me.DataGridVColori)
        Me.Controls.Add(Me.butAtrribuzioniCancel)
        Me.Controls.Add(Me.butAttribuzioniOk)
        Me.Controls.Add(Me.butAddNuoviGruppi)
        Me.Controls.Add(Me.butAttribuzioniSalva)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboDefaultAttribGruppo)
        Me.Controls.Add(Me.butAttribGruppiMancanti)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckImportGruppiSort)
        Me.Controls.Add(Me.DataGridVMisure)
        Me.Controls.Add(Me.DataGridVGruppi)
        Me.Controls.Add(Me.butAddNuoveMisure)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AnteprimaImport"
        Me.Text = "Import Zuordnen"
        CType(Me.DataGridVMisure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabMisureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsImport1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenu1.ResumeLayout(False)
        CType(Me.ImportMisureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportGruppiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVColori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        ' The sorts are set once the data set and the binding sources are initialised: Mono's BindingSource rejects a sort before.
        Me.ImportColoriBindingSource.Sort = "ImportColore"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridVMisure As System.Windows.Forms.DataGridView
    Friend WithEvents DsImport1 As IxriLin.dsImport
    Friend WithEvents ImportMisureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabMisureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ImportMisuraDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpCmDGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpInchDGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MisIDDataGVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MisDescDataGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butAddNuoveMisure As System.Windows.Forms.Button
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridVGruppi As System.Windows.Forms.DataGridView
    Friend WithEvents ImportGruppiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabArtGruppiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CheckImportGruppiSort As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboDefaultAttribGruppo As System.Windows.Forms.ComboBox
    Friend WithEvents butAttribGruppiMancanti As System.Windows.Forms.Button
    Friend WithEvents butAttribuzioniSalva As System.Windows.Forms.Button
    Friend WithEvents butAddNuoviGruppi As System.Windows.Forms.Button
    Friend WithEvents butAttribuzioniOk As System.Windows.Forms.Button
    Friend WithEvents DataGridVColori As System.Windows.Forms.DataGridView
    Friend WithEvents butAddNuoviColori As System.Windows.Forms.Button
    Friend WithEvents butAtrribuzioniCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ImportColoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabColoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZuordnungLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportColoreDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIDDataGridVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SelezColoreDGVCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daImportColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daImportGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents labInfo1 As System.Windows.Forms.Label
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents labFornitore As System.Windows.Forms.Label
    Friend WithEvents NeuErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckSelectAllColoriAttrib As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSelectAllGruppiAttrib As System.Windows.Forms.CheckBox
    Friend WithEvents ImportGruppoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GruppoIDDataGridVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SelezGruppoDGVCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
