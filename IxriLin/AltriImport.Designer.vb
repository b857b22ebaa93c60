<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AltriImport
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AltriImport))
        Me.OpenFileSource = New System.Windows.Forms.OpenFileDialog()
        Me.GroupAttribCampi = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboFornitore = New System.Windows.Forms.ComboBox()
        Me.FornitoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsImport = New IxriLin.dsImport()
        Me.labForSiglaInfo = New System.Windows.Forms.Label()
        Me.labCliForSiglaID = New System.Windows.Forms.Label()
        Me.DataGridVAImport = New System.Windows.Forms.DataGridView()
        Me.ImportNameTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FieldNameComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AImportCampiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.butStep2 = New System.Windows.Forms.Button()
        Me.butCodePage = New System.Windows.Forms.Button()
        Me.labRecCount = New System.Windows.Forms.Label()
        Me.CheckColorInHeader = New System.Windows.Forms.CheckBox()
        Me.DataGridVMisure = New System.Windows.Forms.DataGridView()
        Me.ImportMisuraDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabMisureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContextMenuMisure = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripCancellaAttrib = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMisureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridVColori = New System.Windows.Forms.DataGridView()
        Me.ImportColoreDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDescComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ImportColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GroupAttribColMis = New System.Windows.Forms.GroupBox()
        Me.labInfoAttribMisure = New System.Windows.Forms.Label()
        Me.CheckInsertCm = New System.Windows.Forms.CheckBox()
        Me.butSalvaImportColori = New System.Windows.Forms.Button()
        Me.butStep3 = New System.Windows.Forms.Button()
        Me.butAddNuoveMisure = New System.Windows.Forms.Button()
        Me.butAddNuoviColori = New System.Windows.Forms.Button()
        Me.butBack = New System.Windows.Forms.Button()
        Me.labInfoAttribuzioni = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daImportColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.txbImportFileHead = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckSubcode = New System.Windows.Forms.CheckBox()
        Me.GroupAttribCampi.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.FornitoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVAImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AImportCampiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVMisure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabMisureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuMisure.SuspendLayout()
        CType(Me.ImportMisureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVColori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAttribColMis.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileSource
        '
        Me.OpenFileSource.FileName = "OpenFileDialog1"
        '
        'GroupAttribCampi
        '
        Me.GroupAttribCampi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupAttribCampi.Controls.Add(Me.CheckSubcode)
        Me.GroupAttribCampi.Controls.Add(Me.Label1)
        Me.GroupAttribCampi.Controls.Add(Me.GroupBox2)
        Me.GroupAttribCampi.Controls.Add(Me.DataGridVAImport)
        Me.GroupAttribCampi.Controls.Add(Me.butStep2)
        Me.GroupAttribCampi.Controls.Add(Me.butCodePage)
        Me.GroupAttribCampi.Controls.Add(Me.labRecCount)
        Me.GroupAttribCampi.Controls.Add(Me.CheckColorInHeader)
        Me.GroupAttribCampi.Location = New System.Drawing.Point(4, 139)
        Me.GroupAttribCampi.Name = "GroupAttribCampi"
        Me.GroupAttribCampi.Size = New System.Drawing.Size(352, 520)
        Me.GroupAttribCampi.TabIndex = 0
        Me.GroupAttribCampi.TabStop = False
        Me.GroupAttribCampi.Text = "Feldzuordnung"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(3, 360)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(346, 17)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Feldzuordnungen werden nicht gespeichert"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ComboFornitore)
        Me.GroupBox2.Controls.Add(Me.labForSiglaInfo)
        Me.GroupBox2.Controls.Add(Me.labCliForSiglaID)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 432)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 79)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lieferant"
        '
        'ComboFornitore
        '
        Me.ComboFornitore.DataSource = Me.FornitoriBindingSource
        Me.ComboFornitore.DisplayMember = "RagioneSoc"
        Me.ComboFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFornitore.DropDownWidth = 220
        Me.ComboFornitore.Location = New System.Drawing.Point(6, 20)
        Me.ComboFornitore.MaxDropDownItems = 24
        Me.ComboFornitore.Name = "ComboFornitore"
        Me.ComboFornitore.Size = New System.Drawing.Size(231, 21)
        Me.ComboFornitore.TabIndex = 29
        Me.ComboFornitore.ValueMember = "ID"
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
        'labForSiglaInfo
        '
        Me.labForSiglaInfo.AutoSize = True
        Me.labForSiglaInfo.Location = New System.Drawing.Point(8, 52)
        Me.labForSiglaInfo.Name = "labForSiglaInfo"
        Me.labForSiglaInfo.Size = New System.Drawing.Size(111, 13)
        Me.labForSiglaInfo.TabIndex = 30
        Me.labForSiglaInfo.Text = "Lieferantenkürzel:"
        '
        'labCliForSiglaID
        '
        Me.labCliForSiglaID.BackColor = System.Drawing.SystemColors.Window
        Me.labCliForSiglaID.Location = New System.Drawing.Point(125, 48)
        Me.labCliForSiglaID.Name = "labCliForSiglaID"
        Me.labCliForSiglaID.Size = New System.Drawing.Size(112, 20)
        Me.labCliForSiglaID.TabIndex = 31
        Me.labCliForSiglaID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridVAImport
        '
        Me.DataGridVAImport.AllowUserToAddRows = False
        Me.DataGridVAImport.AllowUserToDeleteRows = False
        Me.DataGridVAImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridVAImport.AutoGenerateColumns = False
        Me.DataGridVAImport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVAImport.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportNameTextBoxColumn, Me.FieldNameComboBoxColumn})
        Me.DataGridVAImport.DataSource = Me.AImportCampiBindingSource
        Me.DataGridVAImport.Location = New System.Drawing.Point(3, 17)
        Me.DataGridVAImport.Name = "DataGridVAImport"
        Me.DataGridVAImport.RowHeadersWidth = 28
        Me.DataGridVAImport.Size = New System.Drawing.Size(346, 340)
        Me.DataGridVAImport.TabIndex = 0
        '
        'ImportNameTextBoxColumn
        '
        Me.ImportNameTextBoxColumn.DataPropertyName = "ImportName"
        Me.ImportNameTextBoxColumn.HeaderText = "Import.Feldname"
        Me.ImportNameTextBoxColumn.Name = "ImportNameTextBoxColumn"
        Me.ImportNameTextBoxColumn.Width = 130
        '
        'FieldNameComboBoxColumn
        '
        Me.FieldNameComboBoxColumn.DataPropertyName = "FieldName"
        Me.FieldNameComboBoxColumn.HeaderText = "Spalten Feldtyp"
        Me.FieldNameComboBoxColumn.Name = "FieldNameComboBoxColumn"
        Me.FieldNameComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FieldNameComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.FieldNameComboBoxColumn.Width = 169
        '
        'AImportCampiBindingSource
        '
        Me.AImportCampiBindingSource.DataMember = "AImportCampi"
        Me.AImportCampiBindingSource.DataSource = Me.DsImport
        '
        'butStep2
        '
        Me.butStep2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butStep2.Location = New System.Drawing.Point(257, 479)
        Me.butStep2.Name = "butStep2"
        Me.butStep2.Size = New System.Drawing.Size(88, 32)
        Me.butStep2.TabIndex = 2
        Me.butStep2.Text = "weiter ->"
        Me.butStep2.UseVisualStyleBackColor = True
        '
        'butCodePage
        '
        Me.butCodePage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCodePage.Location = New System.Drawing.Point(6, 380)
        Me.butCodePage.Name = "butCodePage"
        Me.butCodePage.Size = New System.Drawing.Size(136, 23)
        Me.butCodePage.TabIndex = 1
        Me.butCodePage.Text = "Zeichensatz ändern"
        Me.ToolTip1.SetToolTip(Me.butCodePage, "arbeitet nut mit CSV und Textdateien")
        Me.butCodePage.UseVisualStyleBackColor = True
        '
        'labRecCount
        '
        Me.labRecCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labRecCount.Location = New System.Drawing.Point(186, 382)
        Me.labRecCount.Name = "labRecCount"
        Me.labRecCount.Size = New System.Drawing.Size(159, 18)
        Me.labRecCount.TabIndex = 56
        Me.labRecCount.Text = "count"
        Me.labRecCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckColorInHeader
        '
        Me.CheckColorInHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckColorInHeader.Enabled = False
        Me.CheckColorInHeader.Location = New System.Drawing.Point(8, 409)
        Me.CheckColorInHeader.Name = "CheckColorInHeader"
        Me.CheckColorInHeader.Size = New System.Drawing.Size(294, 17)
        Me.CheckColorInHeader.TabIndex = 57
        Me.CheckColorInHeader.Text = "Ausführungen in der Kopfzeile der Preisspalten"
        Me.CheckColorInHeader.UseVisualStyleBackColor = True
        '
        'DataGridVMisure
        '
        Me.DataGridVMisure.AllowUserToAddRows = False
        Me.DataGridVMisure.AllowUserToDeleteRows = False
        Me.DataGridVMisure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVMisure.AutoGenerateColumns = False
        Me.DataGridVMisure.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVMisure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportMisuraDataGridViewTextBoxColumn, Me.MisIDComboBoxColumn})
        Me.DataGridVMisure.ContextMenuStrip = Me.ContextMenuMisure
        Me.DataGridVMisure.DataSource = Me.ImportMisureBindingSource
        Me.DataGridVMisure.Location = New System.Drawing.Point(330, 17)
        Me.DataGridVMisure.Name = "DataGridVMisure"
        Me.DataGridVMisure.RowHeadersWidth = 28
        Me.DataGridVMisure.Size = New System.Drawing.Size(247, 386)
        Me.DataGridVMisure.TabIndex = 1
        '
        'ImportMisuraDataGridViewTextBoxColumn
        '
        Me.ImportMisuraDataGridViewTextBoxColumn.DataPropertyName = "ImportMisura"
        Me.ImportMisuraDataGridViewTextBoxColumn.HeaderText = "import.Maß"
        Me.ImportMisuraDataGridViewTextBoxColumn.Name = "ImportMisuraDataGridViewTextBoxColumn"
        Me.ImportMisuraDataGridViewTextBoxColumn.Width = 85
        '
        'MisIDComboBoxColumn
        '
        Me.MisIDComboBoxColumn.DataPropertyName = "MisID"
        Me.MisIDComboBoxColumn.DataSource = Me.TabMisureBindingSource
        Me.MisIDComboBoxColumn.DisplayMember = "ID"
        Me.MisIDComboBoxColumn.HeaderText = "vorhand.Maß"
        Me.MisIDComboBoxColumn.Name = "MisIDComboBoxColumn"
        Me.MisIDComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MisIDComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.MisIDComboBoxColumn.ValueMember = "ID"
        Me.MisIDComboBoxColumn.Width = 115
        '
        'TabMisureBindingSource
        '
        Me.TabMisureBindingSource.DataMember = "TabMisure"
        Me.TabMisureBindingSource.DataSource = Me.DsImport
        '
        'ContextMenuMisure
        '
        Me.ContextMenuMisure.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripCancellaAttrib})
        Me.ContextMenuMisure.Name = "ContextMenuMisure"
        Me.ContextMenuMisure.Size = New System.Drawing.Size(179, 26)
        '
        'ToolStripCancellaAttrib
        '
        Me.ToolStripCancellaAttrib.Image = CType(resources.GetObject("ToolStripCancellaAttrib.Image"), System.Drawing.Image)
        Me.ToolStripCancellaAttrib.Name = "ToolStripCancellaAttrib"
        Me.ToolStripCancellaAttrib.Size = New System.Drawing.Size(178, 22)
        Me.ToolStripCancellaAttrib.Text = "Zuordnung löschen"
        '
        'ImportMisureBindingSource
        '
        Me.ImportMisureBindingSource.DataMember = "ImportMisure"
        Me.ImportMisureBindingSource.DataSource = Me.DsImport
        '
        'DataGridVColori
        '
        Me.DataGridVColori.AllowUserToAddRows = False
        Me.DataGridVColori.AllowUserToDeleteRows = False
        Me.DataGridVColori.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVColori.AutoGenerateColumns = False
        Me.DataGridVColori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVColori.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImportColoreDataGridViewTextBoxColumn, Me.ColIDDescComboBoxColumn})
        Me.DataGridVColori.DataSource = Me.ImportColoriBindingSource
        Me.DataGridVColori.Location = New System.Drawing.Point(4, 17)
        Me.DataGridVColori.Name = "DataGridVColori"
        Me.DataGridVColori.RowHeadersWidth = 28
        Me.DataGridVColori.Size = New System.Drawing.Size(316, 427)
        Me.DataGridVColori.TabIndex = 0
        '
        'ImportColoreDataGridViewTextBoxColumn
        '
        Me.ImportColoreDataGridViewTextBoxColumn.DataPropertyName = "ImportColore"
        Me.ImportColoreDataGridViewTextBoxColumn.HeaderText = "import.Ausführ."
        Me.ImportColoreDataGridViewTextBoxColumn.Name = "ImportColoreDataGridViewTextBoxColumn"
        Me.ImportColoreDataGridViewTextBoxColumn.Width = 98
        '
        'ColIDDescComboBoxColumn
        '
        Me.ColIDDescComboBoxColumn.DataPropertyName = "ColID"
        Me.ColIDDescComboBoxColumn.DataSource = Me.TabColoriBindingSource
        Me.ColIDDescComboBoxColumn.DisplayMember = "DescIta"
        Me.ColIDDescComboBoxColumn.HeaderText = "vorhandene.Ausf."
        Me.ColIDDescComboBoxColumn.Name = "ColIDDescComboBoxColumn"
        Me.ColIDDescComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIDDescComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColIDDescComboBoxColumn.ValueMember = "ID"
        Me.ColIDDescComboBoxColumn.Width = 170
        '
        'TabColoriBindingSource
        '
        Me.TabColoriBindingSource.DataMember = "TabColori"
        Me.TabColoriBindingSource.DataSource = Me.DsImport
        '
        'ImportColoriBindingSource
        '
        Me.ImportColoriBindingSource.DataMember = "ImportColori"
        Me.ImportColoriBindingSource.DataSource = Me.DsImport
        '
        'GroupAttribColMis
        '
        Me.GroupAttribColMis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupAttribColMis.Controls.Add(Me.labInfoAttribMisure)
        Me.GroupAttribColMis.Controls.Add(Me.CheckInsertCm)
        Me.GroupAttribColMis.Controls.Add(Me.butSalvaImportColori)
        Me.GroupAttribColMis.Controls.Add(Me.butStep3)
        Me.GroupAttribColMis.Controls.Add(Me.butAddNuoveMisure)
        Me.GroupAttribColMis.Controls.Add(Me.butAddNuoviColori)
        Me.GroupAttribColMis.Controls.Add(Me.butBack)
        Me.GroupAttribColMis.Controls.Add(Me.DataGridVMisure)
        Me.GroupAttribColMis.Controls.Add(Me.DataGridVColori)
        Me.GroupAttribColMis.Location = New System.Drawing.Point(361, 139)
        Me.GroupAttribColMis.Name = "GroupAttribColMis"
        Me.GroupAttribColMis.Size = New System.Drawing.Size(582, 520)
        Me.GroupAttribColMis.TabIndex = 58
        Me.GroupAttribColMis.TabStop = False
        Me.GroupAttribColMis.Text = "Zuordnung der Ausführungen und Maße"
        '
        'labInfoAttribMisure
        '
        Me.labInfoAttribMisure.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfoAttribMisure.ForeColor = System.Drawing.Color.MediumBlue
        Me.labInfoAttribMisure.Location = New System.Drawing.Point(327, 407)
        Me.labInfoAttribMisure.Name = "labInfoAttribMisure"
        Me.labInfoAttribMisure.Size = New System.Drawing.Size(250, 17)
        Me.labInfoAttribMisure.TabIndex = 37
        Me.labInfoAttribMisure.Text = "Maßzuordnung. werden nicht gespeichert"
        '
        'CheckInsertCm
        '
        Me.CheckInsertCm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckInsertCm.AutoSize = True
        Me.CheckInsertCm.Checked = True
        Me.CheckInsertCm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckInsertCm.Location = New System.Drawing.Point(330, 427)
        Me.CheckInsertCm.Name = "CheckInsertCm"
        Me.CheckInsertCm.Size = New System.Drawing.Size(237, 17)
        Me.CheckInsertCm.TabIndex = 36
        Me.CheckInsertCm.Text = """cm"" in der Beschreibung hinzufügen"
        Me.CheckInsertCm.UseVisualStyleBackColor = True
        '
        'butSalvaImportColori
        '
        Me.butSalvaImportColori.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSalvaImportColori.Location = New System.Drawing.Point(102, 481)
        Me.butSalvaImportColori.Name = "butSalvaImportColori"
        Me.butSalvaImportColori.Size = New System.Drawing.Size(218, 23)
        Me.butSalvaImportColori.TabIndex = 32
        Me.butSalvaImportColori.Text = "Ausführungzuordnungen speichern"
        Me.butSalvaImportColori.UseVisualStyleBackColor = True
        '
        'butStep3
        '
        Me.butStep3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStep3.Location = New System.Drawing.Point(487, 479)
        Me.butStep3.Name = "butStep3"
        Me.butStep3.Size = New System.Drawing.Size(90, 32)
        Me.butStep3.TabIndex = 35
        Me.butStep3.Text = "weiter ->"
        Me.butStep3.UseVisualStyleBackColor = True
        '
        'butAddNuoveMisure
        '
        Me.butAddNuoveMisure.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAddNuoveMisure.Location = New System.Drawing.Point(330, 450)
        Me.butAddNuoveMisure.Name = "butAddNuoveMisure"
        Me.butAddNuoveMisure.Size = New System.Drawing.Size(247, 23)
        Me.butAddNuoveMisure.TabIndex = 34
        Me.butAddNuoveMisure.Text = "erstelle fehlende Maße"
        Me.butAddNuoveMisure.UseVisualStyleBackColor = True
        '
        'butAddNuoviColori
        '
        Me.butAddNuoviColori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAddNuoviColori.Location = New System.Drawing.Point(4, 450)
        Me.butAddNuoviColori.Name = "butAddNuoviColori"
        Me.butAddNuoviColori.Size = New System.Drawing.Size(316, 23)
        Me.butAddNuoviColori.TabIndex = 33
        Me.butAddNuoviColori.Text = "erstelle fehlende Ausführungen"
        Me.butAddNuoviColori.UseVisualStyleBackColor = True
        '
        'butBack
        '
        Me.butBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butBack.Location = New System.Drawing.Point(6, 481)
        Me.butBack.Name = "butBack"
        Me.butBack.Size = New System.Drawing.Size(90, 32)
        Me.butBack.TabIndex = 32
        Me.butBack.Text = "<- zurück"
        Me.butBack.UseVisualStyleBackColor = True
        '
        'labInfoAttribuzioni
        '
        Me.labInfoAttribuzioni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfoAttribuzioni.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoAttribuzioni.Location = New System.Drawing.Point(2, 2)
        Me.labInfoAttribuzioni.Name = "labInfoAttribuzioni"
        Me.labInfoAttribuzioni.Size = New System.Drawing.Size(941, 39)
        Me.labInfoAttribuzioni.TabIndex = 59
        Me.labInfoAttribuzioni.Text = resources.GetString("labInfoAttribuzioni.Text")
        Me.labInfoAttribuzioni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT        ImportColore, ColID, ColIDDesc, Selez, IxsatraID, ForID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            ImportColori" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE        (ForID = @ForID) AN" & _
            "D (ImportColore = @ImportColore)"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID"), New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 50, "ImportColore")})
        '
        'daImportColori
        '
        Me.daImportColori.DeleteCommand = Me.SqlDeleteCommand1
        Me.daImportColori.InsertCommand = Me.SqlInsertCommand1
        Me.daImportColori.SelectCommand = Me.SqlSelectCommand1
        Me.daImportColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ImportColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ImportColore", "ImportColore"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("ColIDDesc", "ColIDDesc"), New System.Data.Common.DataColumnMapping("Selez", "Selez"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID"), New System.Data.Common.DataColumnMapping("ForID", "ForID")})})
        Me.daImportColori.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [ImportColori] WHERE (([ImportColore] = @Original_ImportColore) AND " & _
            "([ForID] = @Original_ForID))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ImportColore", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportColore", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO [ImportColori] ([ImportColore], [ColID], [ColIDDesc], [Selez], [Ixsa" & _
            "traID], [ForID]) VALUES (@ImportColore, @ColID, @ColIDDesc, @Selez, @IxsatraID, @F" & _
            "orID)"
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 0, "ImportColore"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@ColIDDesc", System.Data.SqlDbType.NVarChar, 0, "ColIDDesc"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 0, "Selez"), New System.Data.SqlClient.SqlParameter("@IxsatraID", System.Data.SqlDbType.Int, 0, "IxsatraID"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ImportColore", System.Data.SqlDbType.NVarChar, 0, "ImportColore"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@ColIDDesc", System.Data.SqlDbType.NVarChar, 0, "ColIDDesc"), New System.Data.SqlClient.SqlParameter("@Selez", System.Data.SqlDbType.Bit, 0, "Selez"), New System.Data.SqlClient.SqlParameter("@IxsatraID", System.Data.SqlDbType.Int, 0, "IxsatraID"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@Original_ImportColore", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ImportColore", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'txbImportFileHead
        '
        Me.txbImportFileHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbImportFileHead.Location = New System.Drawing.Point(7, 44)
        Me.txbImportFileHead.Multiline = True
        Me.txbImportFileHead.Name = "txbImportFileHead"
        Me.txbImportFileHead.ReadOnly = True
        Me.txbImportFileHead.Size = New System.Drawing.Size(931, 89)
        Me.txbImportFileHead.TabIndex = 60
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageList1.Images.Count = 0 Then Me.ImageList1.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(24, 24), 1).ToArray())
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Cancella_24.png")
        '
        'CheckSubcode
        '
        Me.CheckSubcode.AutoSize = True
        Me.CheckSubcode.Location = New System.Drawing.Point(257, 441)
        Me.CheckSubcode.Name = "CheckSubcode"
        Me.CheckSubcode.Size = New System.Drawing.Size(75, 17)
        Me.CheckSubcode.TabIndex = 62
        Me.CheckSubcode.Text = "Subcode"
        Me.CheckSubcode.UseVisualStyleBackColor = True
        '
        'AltriImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.BurlyWood
        Me.ClientSize = New System.Drawing.Size(946, 662)
        Me.Controls.Add(Me.txbImportFileHead)
        Me.Controls.Add(Me.labInfoAttribuzioni)
        Me.Controls.Add(Me.GroupAttribColMis)
        Me.Controls.Add(Me.GroupAttribCampi)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AltriImport"
        Me.Text = "Andere Importe"
        Me.GroupAttribCampi.ResumeLayout(False)
        Me.GroupAttribCampi.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.FornitoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVAImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AImportCampiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVMisure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabMisureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuMisure.ResumeLayout(False)
        CType(Me.ImportMisureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVColori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAttribColMis.ResumeLayout(False)
        Me.GroupAttribColMis.PerformLayout()
        ' The sorts are set once the data set and the binding sources are initialised: Mono's BindingSource rejects a sort before.
        Me.FornitoriBindingSource.Sort = "RagioneSoc"
        Me.ImportMisureBindingSource.Sort = "ImportMisura"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileSource As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupAttribCampi As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridVAImport As System.Windows.Forms.DataGridView
    Friend WithEvents AImportCampiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsImport As IxriLin.dsImport
    Friend WithEvents butCodePage As System.Windows.Forms.Button
    Friend WithEvents butStep2 As System.Windows.Forms.Button
    Friend WithEvents labRecCount As System.Windows.Forms.Label
    Friend WithEvents DataGridVMisure As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridVColori As System.Windows.Forms.DataGridView
    Friend WithEvents CheckColorInHeader As System.Windows.Forms.CheckBox
    Friend WithEvents ImportColoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ImportMisureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabColoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GroupAttribColMis As System.Windows.Forms.GroupBox
    Friend WithEvents labCliForSiglaID As System.Windows.Forms.Label
    Friend WithEvents labForSiglaInfo As System.Windows.Forms.Label
    Friend WithEvents ComboFornitore As System.Windows.Forms.ComboBox
    Friend WithEvents butAddNuoviColori As System.Windows.Forms.Button
    Friend WithEvents butBack As System.Windows.Forms.Button
    Friend WithEvents butAddNuoveMisure As System.Windows.Forms.Button
    Friend WithEvents butStep3 As System.Windows.Forms.Button
    Friend WithEvents labInfoAttribuzioni As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabMisureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents butSalvaImportColori As System.Windows.Forms.Button
    Friend WithEvents CheckInsertCm As System.Windows.Forms.CheckBox
    Friend WithEvents FornitoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daImportColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ImportNameTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FieldNameComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ImportColoreDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIDDescComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents labInfoAttribMisure As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txbImportFileHead As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuMisure As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripCancellaAttrib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportMisuraDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MisIDComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents CheckSubcode As System.Windows.Forms.CheckBox

End Class
