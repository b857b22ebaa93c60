<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CancellaAttrib
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancellaAttrib))
        Me.labInfo = New System.Windows.Forms.Label()
        Me.ListBoxFornitori = New System.Windows.Forms.ListBox()
        Me.FornitoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsImport = New IxriLin.dsImport()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.DataGridVColori = New System.Windows.Forms.DataGridView()
        Me.ImportColoreDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SelezDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ImportColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridVGruppi = New System.Windows.Forms.DataGridView()
        Me.ImportGruppoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoIDComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabArtGruppiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SelezDataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ImportGruppiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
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
        Me.butSalva = New System.Windows.Forms.Button()
        Me.butDeleteInvalidItems = New System.Windows.Forms.Button()
        Me.butDeleteAllItems = New System.Windows.Forms.Button()
        Me.labInfoEdit = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.FornitoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVColori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportGruppiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labInfo
        '
        Me.labInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.labInfo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo.Location = New System.Drawing.Point(0, 0)
        Me.labInfo.Name = "labInfo"
        Me.labInfo.Size = New System.Drawing.Size(992, 32)
        Me.labInfo.TabIndex = 0
        Me.labInfo.Text = "Lieferanten Ausführungen und Gruppenzuordnungen bearbeiten"
        Me.labInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListBoxFornitori
        '
        Me.ListBoxFornitori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBoxFornitori.DataSource = Me.FornitoriBindingSource
        Me.ListBoxFornitori.DisplayMember = "SiglaRagioneSoc"
        Me.ListBoxFornitori.FormattingEnabled = True
        Me.ListBoxFornitori.Location = New System.Drawing.Point(12, 35)
        Me.ListBoxFornitori.Name = "ListBoxFornitori"
        Me.ListBoxFornitori.Size = New System.Drawing.Size(250, 420)
        Me.ListBoxFornitori.TabIndex = 1
        Me.ListBoxFornitori.ValueMember = "ID"
        '
        'FornitoriBindingSource
        '
        Me.FornitoriBindingSource.DataMember = "Fornitori"
        Me.FornitoriBindingSource.DataSource = Me.DsImport
        '
        'DsImport
        '
        Me.DsImport.DataSetName = "dsImport"
        Me.DsImport.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsImport.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'DataGridVColori
        '
        Me.DataGridVColori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridVColori.AllowUserToAddRows = False
        Me.DataGridVColori.AutoGenerateColumns = False
        Me.DataGridVColori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVColori.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportColoreDataGridViewTextBoxColumn, Me.ColIDComboBoxColumn, Me.SelezDataGridViewCheckBoxColumn})
        Me.DataGridVColori.DataSource = Me.ImportColoriBindingSource
        Me.DataGridVColori.Location = New System.Drawing.Point(268, 35)
        Me.DataGridVColori.Name = "DataGridVColori"
        Me.DataGridVColori.RowHeadersWidth = 28
        Me.DataGridVColori.Size = New System.Drawing.Size(341, 420)
        Me.DataGridVColori.TabIndex = 2
        '
        'ImportColoreDataGridViewTextBoxColumn
        '
        Me.ImportColoreDataGridViewTextBoxColumn.DataPropertyName = "ImportColore"
        Me.ImportColoreDataGridViewTextBoxColumn.HeaderText = "import.Ausf."
        Me.ImportColoreDataGridViewTextBoxColumn.Name = "ImportColoreDataGridViewTextBoxColumn"
        Me.ImportColoreDataGridViewTextBoxColumn.Width = 110
        '
        'ColIDComboBoxColumn
        '
        Me.ColIDComboBoxColumn.DataPropertyName = "ColID"
        Me.ColIDComboBoxColumn.DataSource = Me.TabColoriBindingSource
        Me.ColIDComboBoxColumn.DisplayMember = "DescIta"
        Me.ColIDComboBoxColumn.HeaderText = "vorhandene Ausf."
        Me.ColIDComboBoxColumn.Name = "ColIDComboBoxColumn"
        Me.ColIDComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIDComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColIDComboBoxColumn.ValueMember = "ID"
        Me.ColIDComboBoxColumn.Width = 148
        '
        'TabColoriBindingSource
        '
        Me.TabColoriBindingSource.DataMember = "TabColori"
        Me.TabColoriBindingSource.DataSource = Me.DsImport
        '
        'SelezDataGridViewCheckBoxColumn
        '
        Me.SelezDataGridViewCheckBoxColumn.DataPropertyName = "Selez"
        Me.SelezDataGridViewCheckBoxColumn.HeaderText = "sel"
        Me.SelezDataGridViewCheckBoxColumn.Name = "SelezDataGridViewCheckBoxColumn"
        Me.SelezDataGridViewCheckBoxColumn.Width = 34
        '
        'ImportColoriBindingSource
        '
        Me.ImportColoriBindingSource.DataMember = "ImportColori"
        Me.ImportColoriBindingSource.DataSource = Me.DsImport
        '
        'DataGridVGruppi
        '
        Me.DataGridVGruppi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVGruppi.AllowUserToAddRows = False
        Me.DataGridVGruppi.AutoGenerateColumns = False
        Me.DataGridVGruppi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVGruppi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportGruppoDataGridViewTextBoxColumn, Me.GruppoIDComboBoxColumn, Me.SelezDataGridViewCheckBoxColumn1})
        Me.DataGridVGruppi.DataSource = Me.ImportGruppiBindingSource
        Me.DataGridVGruppi.Location = New System.Drawing.Point(615, 35)
        Me.DataGridVGruppi.Name = "DataGridVGruppi"
        Me.DataGridVGruppi.RowHeadersWidth = 28
        Me.DataGridVGruppi.Size = New System.Drawing.Size(365, 420)
        Me.DataGridVGruppi.TabIndex = 3
        '
        'ImportGruppoDataGridViewTextBoxColumn
        '
        Me.ImportGruppoDataGridViewTextBoxColumn.DataPropertyName = "ImportGruppo"
        Me.ImportGruppoDataGridViewTextBoxColumn.HeaderText = "import.Gruppe"
        Me.ImportGruppoDataGridViewTextBoxColumn.Name = "ImportGruppoDataGridViewTextBoxColumn"
        Me.ImportGruppoDataGridViewTextBoxColumn.Width = 122
        '
        'GruppoIDComboBoxColumn
        '
        Me.GruppoIDComboBoxColumn.DataPropertyName = "GruppoID"
        Me.GruppoIDComboBoxColumn.DataSource = Me.TabArtGruppiBindingSource
        Me.GruppoIDComboBoxColumn.DisplayMember = "GrupIta"
        Me.GruppoIDComboBoxColumn.HeaderText = "vorhandene Gruppe"
        Me.GruppoIDComboBoxColumn.Name = "GruppoIDComboBoxColumn"
        Me.GruppoIDComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GruppoIDComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.GruppoIDComboBoxColumn.ValueMember = "ID"
        Me.GruppoIDComboBoxColumn.Width = 160
        '
        'TabArtGruppiBindingSource
        '
        Me.TabArtGruppiBindingSource.DataMember = "TabArtGruppi"
        Me.TabArtGruppiBindingSource.DataSource = Me.DsImport
        '
        'SelezDataGridViewCheckBoxColumn1
        '
        Me.SelezDataGridViewCheckBoxColumn1.DataPropertyName = "Selez"
        Me.SelezDataGridViewCheckBoxColumn1.HeaderText = "sel"
        Me.SelezDataGridViewCheckBoxColumn1.Name = "SelezDataGridViewCheckBoxColumn1"
        Me.SelezDataGridViewCheckBoxColumn1.Width = 34
        '
        'ImportGruppiBindingSource
        '
        Me.ImportGruppiBindingSource.DataMember = "ImportGruppi"
        Me.ImportGruppiBindingSource.DataSource = Me.DsImport
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT        ForID, ImportColore, IxsatraID, ColID, ColIDDesc, Selez" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            ImportColori" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE        (ForID " &
    "= @ForID)"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID")})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO [ImportColori] ([ForID], [ImportColore], [IxsatraID], [ColID], [ColID" &
    "Desc], [Selez]) VALUES (@ForID, @ImportColore, @IxsatraID, @ColID, @ColIDDesc, @S" &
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
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [ImportColori] WHERE (([ForID] = @Original_ForID) AND ([ImportColore" &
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
        Me.SqlSelectCommand2.CommandText = "SELECT        ForID, ImportGruppo, GruppoID, Selez, Ricarico" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            ImportGruppi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE     " &
    "   (ForID = @ForID)"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID")})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = "INSERT INTO [ImportGruppi] ([ForID], [ImportGruppo], [GruppoID], [Selez], [Ricari" &
    "co]) VALUES (@ForID, @ImportGruppo, @GruppoID, @Selez, @Ricarico)"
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
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [ImportGruppi] WHERE (([ForID] = @Original_ForID) AND ([ImportGruppo" &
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
        'butSalva
        '
        Me.butSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalva.Location = New System.Drawing.Point(905, 461)
        Me.butSalva.Name = "butSalva"
        Me.butSalva.Size = New System.Drawing.Size(75, 52)
        Me.butSalva.TabIndex = 4
        Me.butSalva.Text = "speichern"
        Me.butSalva.UseVisualStyleBackColor = True
        '
        'butDeleteInvalidItems
        '
        Me.butDeleteInvalidItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDeleteInvalidItems.Location = New System.Drawing.Point(698, 461)
        Me.butDeleteInvalidItems.Name = "butDeleteInvalidItems"
        Me.butDeleteInvalidItems.Size = New System.Drawing.Size(192, 23)
        Me.butDeleteInvalidItems.TabIndex = 5
        Me.butDeleteInvalidItems.Text = "lösche ungültige Einträge"
        Me.ToolTip1.SetToolTip(Me.butDeleteInvalidItems, "ungültige Einträge entstehen durch das Löschen von vorhandenen Ausführungen, Arti" &
        "kelgruppen")
        Me.butDeleteInvalidItems.UseVisualStyleBackColor = True
        '
        'butDeleteAllItems
        '
        Me.butDeleteAllItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDeleteAllItems.Location = New System.Drawing.Point(698, 490)
        Me.butDeleteAllItems.Name = "butDeleteAllItems"
        Me.butDeleteAllItems.Size = New System.Drawing.Size(192, 23)
        Me.butDeleteAllItems.TabIndex = 6
        Me.butDeleteAllItems.Text = "lösche alle Einträge"
        Me.ToolTip1.SetToolTip(Me.butDeleteAllItems, "Löschen Sie die Zuordnungen wenn der Lieferant Ausführungen, Artikelgruppen geänd" &
        "ert hat")
        Me.butDeleteAllItems.UseVisualStyleBackColor = True
        '
        'labInfoEdit
        '
        Me.labInfoEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labInfoEdit.Location = New System.Drawing.Point(12, 461)
        Me.labInfoEdit.Name = "labInfoEdit"
        Me.labInfoEdit.Size = New System.Drawing.Size(670, 52)
        Me.labInfoEdit.TabIndex = 7
        Me.labInfoEdit.Text = resources.GetString("labInfoEdit.Text")
        Me.labInfoEdit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CancellaAttrib
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.BurlyWood
        Me.ClientSize = New System.Drawing.Size(992, 522)
        Me.Controls.Add(Me.labInfoEdit)
        Me.Controls.Add(Me.butDeleteAllItems)
        Me.Controls.Add(Me.butDeleteInvalidItems)
        Me.Controls.Add(Me.butSalva)
        Me.Controls.Add(Me.DataGridVGruppi)
        Me.Controls.Add(Me.DataGridVColori)
        Me.Controls.Add(Me.ListBoxFornitori)
        Me.Controls.Add(Me.labInfo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CancellaAttrib"
        Me.Text = "Lieferanten Import Zuordnungen"
        CType(Me.FornitoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVColori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportGruppiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        ' The sorts are set once the data set and the binding sources are initialised: Mono's BindingSource rejects a sort before.
        Me.FornitoriBindingSource.Sort = "SiglaRagioneSoc"
        Me.ImportColoriBindingSource.Sort = "ImportColore"
        Me.ImportGruppiBindingSource.Sort = "ImportGruppo"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labInfo As Label
    Friend WithEvents ListBoxFornitori As ListBox
    Friend WithEvents SqlConn As SqlClient.SqlConnection
    Friend WithEvents DsImport As IxriLin.dsImport
    Friend WithEvents FornitoriBindingSource As BindingSource
    Friend WithEvents DataGridVColori As DataGridView
    Friend WithEvents ImportColoriBindingSource As BindingSource
    Friend WithEvents DataGridVGruppi As DataGridView
    Friend WithEvents ImportGruppiBindingSource As BindingSource
    Friend WithEvents SqlSelectCommand1 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As SqlClient.SqlCommand
    Friend WithEvents daImportColori As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As SqlClient.SqlCommand
    Friend WithEvents daImportGruppi As SqlClient.SqlDataAdapter
    Friend WithEvents TabColoriBindingSource As BindingSource
    Friend WithEvents ImportColoreDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ColIDComboBoxColumn As DataGridViewComboBoxColumn
    Friend WithEvents SelezDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ImportGruppoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents GruppoIDComboBoxColumn As DataGridViewComboBoxColumn
    Friend WithEvents TabArtGruppiBindingSource As BindingSource
    Friend WithEvents SelezDataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents butSalva As Button
    Friend WithEvents butDeleteInvalidItems As Button
    Friend WithEvents butDeleteAllItems As Button
    Friend WithEvents labInfoEdit As Label
    Friend WithEvents ToolTip1 As ToolTip
End Class
