<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrdiniDaDitta
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdiniDaDitta))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupSelez = New System.Windows.Forms.GroupBox()
        Me.labInfo = New System.Windows.Forms.Label()
        Me.ButOrdiniLoad = New System.Windows.Forms.Button()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.labDataA = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.labDitte = New System.Windows.Forms.Label()
        Me.ComboSigleDitte = New System.Windows.Forms.ComboBox()
        Me.PanelRiporta = New System.Windows.Forms.Panel()
        Me.butUndo = New System.Windows.Forms.Button()
        Me.labCaptionOrdini = New System.Windows.Forms.Label()
        Me.ButCopyToClip = New System.Windows.Forms.Button()
        Me.butSalva = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.ButRiporta = New System.Windows.Forms.Button()
        Me.ListBoxError = New System.Windows.Forms.ListBox()
        Me.DataGridVOrdiniDetail = New System.Windows.Forms.DataGridView()
        Me.OrdineIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescModDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescMisDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescColDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IvaIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrdiniDetailBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsOrdini1 = New Ordini.dsOrdini()
        Me.DataGridVOrdini = New System.Windows.Forms.DataGridView()
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RagioneSocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsegnaDataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsegnaNoteDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OperatoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagamentoIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AgenteIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CausaleTraspIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VettoreIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PoolCliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrdiniBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.SqlConnDitta = New System.Data.SqlClient.SqlConnection()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daOrdini = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daOrdiniDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupSelez.SuspendLayout()
        Me.PanelRiporta.SuspendLayout()
        CType(Me.DataGridVOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrdiniDetailBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVOrdini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrdiniBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupSelez
        '
        Me.GroupSelez.BackColor = System.Drawing.Color.Plum
        Me.GroupSelez.Controls.Add(Me.labInfo)
        Me.GroupSelez.Controls.Add(Me.ButOrdiniLoad)
        Me.GroupSelez.Controls.Add(Me.DateTimeA)
        Me.GroupSelez.Controls.Add(Me.labDataA)
        Me.GroupSelez.Controls.Add(Me.DateTimeDa)
        Me.GroupSelez.Controls.Add(Me.labDataDa)
        Me.GroupSelez.Controls.Add(Me.labDitte)
        Me.GroupSelez.Controls.Add(Me.ComboSigleDitte)
        Me.GroupSelez.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupSelez.Location = New System.Drawing.Point(0, 0)
        Me.GroupSelez.Name = "GroupSelez"
        Me.GroupSelez.Size = New System.Drawing.Size(952, 65)
        Me.GroupSelez.TabIndex = 0
        Me.GroupSelez.TabStop = False
        Me.GroupSelez.Text = "Bestellungen auswählen"
        '
        'labInfo
        '
        Me.labInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfo.Location = New System.Drawing.Point(507, 17)
        Me.labInfo.Name = "labInfo"
        Me.labInfo.Size = New System.Drawing.Size(433, 45)
        Me.labInfo.TabIndex = 18
        Me.labInfo.Text = "Das Laden der Bestellungen kann eine Weile dauern." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bestellungen die Sie nicht übertragen wollen, l" &
    "öschen Sie einfach aus der Liste. Fehler die beim übertagen aufscheinen, müssen " &
    "behoben werden"
        '
        'ButOrdiniLoad
        '
        Me.ButOrdiniLoad.Location = New System.Drawing.Point(357, 31)
        Me.ButOrdiniLoad.Name = "ButOrdiniLoad"
        Me.ButOrdiniLoad.Size = New System.Drawing.Size(134, 23)
        Me.ButOrdiniLoad.TabIndex = 17
        Me.ButOrdiniLoad.Text = "lade Bestellungen"
        Me.ButOrdiniLoad.UseVisualStyleBackColor = True
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(243, 32)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 16
        '
        'labDataA
        '
        Me.labDataA.AutoSize = True
        Me.labDataA.Location = New System.Drawing.Point(240, 17)
        Me.labDataA.Name = "labDataA"
        Me.labDataA.Size = New System.Drawing.Size(65, 13)
        Me.labDataA.TabIndex = 15
        Me.labDataA.Text = "bis Datum"
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(141, 33)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 14
        '
        'labDataDa
        '
        Me.labDataDa.AutoSize = True
        Me.labDataDa.Location = New System.Drawing.Point(138, 17)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(70, 13)
        Me.labDataDa.TabIndex = 2
        Me.labDataDa.Text = "von Datum"
        '
        'labDitte
        '
        Me.labDitte.AutoSize = True
        Me.labDitte.Location = New System.Drawing.Point(6, 17)
        Me.labDitte.Name = "labDitte"
        Me.labDitte.Size = New System.Drawing.Size(64, 13)
        Me.labDitte.TabIndex = 1
        Me.labDitte.Text = "von Firma"
        '
        'ComboSigleDitte
        '
        Me.ComboSigleDitte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSigleDitte.FormattingEnabled = True
        Me.ComboSigleDitte.Location = New System.Drawing.Point(9, 33)
        Me.ComboSigleDitte.Name = "ComboSigleDitte"
        Me.ComboSigleDitte.Size = New System.Drawing.Size(113, 21)
        Me.ComboSigleDitte.TabIndex = 0
        '
        'PanelRiporta
        '
        Me.PanelRiporta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelRiporta.BackColor = System.Drawing.Color.LemonChiffon
        Me.PanelRiporta.Controls.Add(Me.butUndo)
        Me.PanelRiporta.Controls.Add(Me.labCaptionOrdini)
        Me.PanelRiporta.Controls.Add(Me.ButCopyToClip)
        Me.PanelRiporta.Controls.Add(Me.butSalva)
        Me.PanelRiporta.Controls.Add(Me.butCancel)
        Me.PanelRiporta.Controls.Add(Me.ButRiporta)
        Me.PanelRiporta.Controls.Add(Me.ListBoxError)
        Me.PanelRiporta.Controls.Add(Me.DataGridVOrdiniDetail)
        Me.PanelRiporta.Controls.Add(Me.DataGridVOrdini)
        Me.PanelRiporta.Enabled = False
        Me.PanelRiporta.Location = New System.Drawing.Point(0, 66)
        Me.PanelRiporta.Name = "PanelRiporta"
        Me.PanelRiporta.Size = New System.Drawing.Size(952, 512)
        Me.PanelRiporta.TabIndex = 1
        '
        'butUndo
        '
        Me.butUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUndo.BackgroundImage = CType(resources.GetObject("butUndo.BackgroundImage"), System.Drawing.Image)
        Me.butUndo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.butUndo.Location = New System.Drawing.Point(876, 405)
        Me.butUndo.Margin = New System.Windows.Forms.Padding(1)
        Me.butUndo.Name = "butUndo"
        Me.butUndo.Size = New System.Drawing.Size(30, 30)
        Me.butUndo.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.butUndo, "Änderungen rückgängig ")
        Me.butUndo.UseVisualStyleBackColor = True
        '
        'labCaptionOrdini
        '
        Me.labCaptionOrdini.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labCaptionOrdini.BackColor = System.Drawing.Color.Blue
        Me.labCaptionOrdini.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCaptionOrdini.ForeColor = System.Drawing.SystemColors.Window
        Me.labCaptionOrdini.Location = New System.Drawing.Point(0, 0)
        Me.labCaptionOrdini.Name = "labCaptionOrdini"
        Me.labCaptionOrdini.Size = New System.Drawing.Size(952, 22)
        Me.labCaptionOrdini.TabIndex = 22
        Me.labCaptionOrdini.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButCopyToClip
        '
        Me.ButCopyToClip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCopyToClip.BackgroundImage = CType(resources.GetObject("ButCopyToClip.BackgroundImage"), System.Drawing.Image)
        Me.ButCopyToClip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButCopyToClip.Location = New System.Drawing.Point(844, 405)
        Me.ButCopyToClip.Margin = New System.Windows.Forms.Padding(1)
        Me.ButCopyToClip.Name = "ButCopyToClip"
        Me.ButCopyToClip.Size = New System.Drawing.Size(30, 30)
        Me.ButCopyToClip.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.ButCopyToClip, "Fehlermeldungen in die Zwischenablage kopieren")
        Me.ButCopyToClip.UseVisualStyleBackColor = True
        '
        'butSalva
        '
        Me.butSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalva.Location = New System.Drawing.Point(844, 477)
        Me.butSalva.Name = "butSalva"
        Me.butSalva.Size = New System.Drawing.Size(96, 23)
        Me.butSalva.TabIndex = 20
        Me.butSalva.Text = "speichern"
        Me.butSalva.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.BackgroundImage = CType(resources.GetObject("butCancel.BackgroundImage"), System.Drawing.Image)
        Me.butCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.butCancel.Location = New System.Drawing.Point(910, 405)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(30, 30)
        Me.butCancel.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.butCancel, "Ende, abbrechen")
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'ButRiporta
        '
        Me.ButRiporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRiporta.Location = New System.Drawing.Point(844, 448)
        Me.ButRiporta.Name = "ButRiporta"
        Me.ButRiporta.Size = New System.Drawing.Size(96, 23)
        Me.ButRiporta.TabIndex = 3
        Me.ButRiporta.Text = "übertragen"
        Me.ButRiporta.UseVisualStyleBackColor = True
        '
        'ListBoxError
        '
        Me.ListBoxError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBoxError.FormattingEnabled = True
        Me.ListBoxError.Location = New System.Drawing.Point(9, 405)
        Me.ListBoxError.Name = "ListBoxError"
        Me.ListBoxError.Size = New System.Drawing.Size(822, 95)
        Me.ListBoxError.TabIndex = 2
        '
        'DataGridVOrdiniDetail
        '
        Me.DataGridVOrdiniDetail.AllowUserToAddRows = False
        Me.DataGridVOrdiniDetail.AllowUserToDeleteRows = False
        Me.DataGridVOrdiniDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVOrdiniDetail.AutoGenerateColumns = False
        Me.DataGridVOrdiniDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVOrdiniDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OrdineIDDataGridViewTextBoxColumn, Me.ModIDDataGridViewTextBoxColumn, Me.MisIDDataGridViewTextBoxColumn, Me.ColIDDataGridViewTextBoxColumn, Me.GruppoDataGridViewTextBoxColumn, Me.DescModDataGridViewTextBoxColumn, Me.DescMisDataGridViewTextBoxColumn, Me.DescColDataGridViewTextBoxColumn, Me.QuantitaDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.ImportoDataGridViewTextBoxColumn, Me.IvaIDDataGridViewTextBoxColumn})
        Me.DataGridVOrdiniDetail.DataSource = Me.OrdiniDetailBindingSource
        Me.DataGridVOrdiniDetail.Location = New System.Drawing.Point(0, 253)
        Me.DataGridVOrdiniDetail.Name = "DataGridVOrdiniDetail"
        Me.DataGridVOrdiniDetail.ReadOnly = True
        Me.DataGridVOrdiniDetail.Size = New System.Drawing.Size(952, 142)
        Me.DataGridVOrdiniDetail.TabIndex = 1
        '
        'OrdineIDDataGridViewTextBoxColumn
        '
        Me.OrdineIDDataGridViewTextBoxColumn.DataPropertyName = "OrdineID"
        Me.OrdineIDDataGridViewTextBoxColumn.HeaderText = "ID"
        Me.OrdineIDDataGridViewTextBoxColumn.Name = "OrdineIDDataGridViewTextBoxColumn"
        Me.OrdineIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.OrdineIDDataGridViewTextBoxColumn.Width = 55
        '
        'ModIDDataGridViewTextBoxColumn
        '
        Me.ModIDDataGridViewTextBoxColumn.DataPropertyName = "ModID"
        Me.ModIDDataGridViewTextBoxColumn.HeaderText = "Kodex"
        Me.ModIDDataGridViewTextBoxColumn.Name = "ModIDDataGridViewTextBoxColumn"
        Me.ModIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.ModIDDataGridViewTextBoxColumn.Width = 90
        '
        'MisIDDataGridViewTextBoxColumn
        '
        Me.MisIDDataGridViewTextBoxColumn.DataPropertyName = "MisID"
        Me.MisIDDataGridViewTextBoxColumn.HeaderText = ""
        Me.MisIDDataGridViewTextBoxColumn.Name = "MisIDDataGridViewTextBoxColumn"
        Me.MisIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.MisIDDataGridViewTextBoxColumn.Width = 45
        '
        'ColIDDataGridViewTextBoxColumn
        '
        Me.ColIDDataGridViewTextBoxColumn.DataPropertyName = "ColID"
        Me.ColIDDataGridViewTextBoxColumn.HeaderText = ""
        Me.ColIDDataGridViewTextBoxColumn.Name = "ColIDDataGridViewTextBoxColumn"
        Me.ColIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.ColIDDataGridViewTextBoxColumn.Width = 45
        '
        'GruppoDataGridViewTextBoxColumn
        '
        Me.GruppoDataGridViewTextBoxColumn.DataPropertyName = "Gruppo"
        Me.GruppoDataGridViewTextBoxColumn.HeaderText = "Gruppe"
        Me.GruppoDataGridViewTextBoxColumn.Name = "GruppoDataGridViewTextBoxColumn"
        Me.GruppoDataGridViewTextBoxColumn.ReadOnly = True
        Me.GruppoDataGridViewTextBoxColumn.Width = 140
        '
        'DescModDataGridViewTextBoxColumn
        '
        Me.DescModDataGridViewTextBoxColumn.DataPropertyName = "DescMod"
        Me.DescModDataGridViewTextBoxColumn.HeaderText = "Beschreibung"
        Me.DescModDataGridViewTextBoxColumn.Name = "DescModDataGridViewTextBoxColumn"
        Me.DescModDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescModDataGridViewTextBoxColumn.Width = 182
        '
        'DescMisDataGridViewTextBoxColumn
        '
        Me.DescMisDataGridViewTextBoxColumn.DataPropertyName = "DescMis"
        Me.DescMisDataGridViewTextBoxColumn.HeaderText = "Mass"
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
        Me.DescColDataGridViewTextBoxColumn.Width = 45
        '
        'QuantitaDataGridViewTextBoxColumn
        '
        Me.QuantitaDataGridViewTextBoxColumn.DataPropertyName = "Quantita"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.QuantitaDataGridViewTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDataGridViewTextBoxColumn.Name = "QuantitaDataGridViewTextBoxColumn"
        Me.QuantitaDataGridViewTextBoxColumn.ReadOnly = True
        Me.QuantitaDataGridViewTextBoxColumn.Width = 55
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PrezzoDataGridViewTextBoxColumn.Width = 65
        '
        'ImportoDataGridViewTextBoxColumn
        '
        Me.ImportoDataGridViewTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.ImportoDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn.Name = "ImportoDataGridViewTextBoxColumn"
        Me.ImportoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ImportoDataGridViewTextBoxColumn.Width = 75
        '
        'IvaIDDataGridViewTextBoxColumn
        '
        Me.IvaIDDataGridViewTextBoxColumn.DataPropertyName = "IvaID"
        Me.IvaIDDataGridViewTextBoxColumn.HeaderText = "Mwst"
        Me.IvaIDDataGridViewTextBoxColumn.Name = "IvaIDDataGridViewTextBoxColumn"
        Me.IvaIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.IvaIDDataGridViewTextBoxColumn.Width = 40
        '
        'OrdiniDetailBindingSource
        '
        Me.OrdiniDetailBindingSource.DataMember = "OrdiniDetail"
        Me.OrdiniDetailBindingSource.DataSource = Me.DsOrdini1
        '
        'DsOrdini1
        '
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsOrdini1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridVOrdini
        '
        Me.DataGridVOrdini.AllowUserToAddRows = False
        Me.DataGridVOrdini.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVOrdini.AutoGenerateColumns = False
        Me.DataGridVOrdini.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVOrdini.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.DataDataGridViewTextBoxColumn, Me.NumeroDataGridViewTextBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.RagioneSocDataGridViewTextBoxColumn, Me.ConsegnaDataDataGridViewTextBoxColumn, Me.ConsegnaNoteDataGridViewTextBoxColumn, Me.OperatoreIDDataGridViewTextBoxColumn, Me.PagamentoIDDataGridViewTextBoxColumn, Me.AgenteIDDataGridViewTextBoxColumn, Me.CausaleTraspIDDataGridViewTextBoxColumn, Me.VettoreIDDataGridViewTextBoxColumn, Me.PoolCliIDDataGridViewTextBoxColumn})
        Me.DataGridVOrdini.DataSource = Me.OrdiniBindingSource
        Me.DataGridVOrdini.Location = New System.Drawing.Point(0, 22)
        Me.DataGridVOrdini.Name = "DataGridVOrdini"
        Me.DataGridVOrdini.ReadOnly = True
        Me.DataGridVOrdini.Size = New System.Drawing.Size(952, 229)
        Me.DataGridVOrdini.TabIndex = 0
        '
        'IDDataGridViewTextBoxColumn
        '
        Me.IDDataGridViewTextBoxColumn.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn.HeaderText = "ID"
        Me.IDDataGridViewTextBoxColumn.Name = "IDDataGridViewTextBoxColumn"
        Me.IDDataGridViewTextBoxColumn.ReadOnly = True
        Me.IDDataGridViewTextBoxColumn.Width = 55
        '
        'DataDataGridViewTextBoxColumn
        '
        Me.DataDataGridViewTextBoxColumn.DataPropertyName = "Data"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataDataGridViewTextBoxColumn.HeaderText = "Datum"
        Me.DataDataGridViewTextBoxColumn.Name = "DataDataGridViewTextBoxColumn"
        Me.DataDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataDataGridViewTextBoxColumn.Width = 75
        '
        'NumeroDataGridViewTextBoxColumn
        '
        Me.NumeroDataGridViewTextBoxColumn.DataPropertyName = "Numero"
        Me.NumeroDataGridViewTextBoxColumn.HeaderText = "Nr."
        Me.NumeroDataGridViewTextBoxColumn.Name = "NumeroDataGridViewTextBoxColumn"
        Me.NumeroDataGridViewTextBoxColumn.ReadOnly = True
        Me.NumeroDataGridViewTextBoxColumn.Width = 45
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "K.Nr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 50
        '
        'RagioneSocDataGridViewTextBoxColumn
        '
        Me.RagioneSocDataGridViewTextBoxColumn.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDataGridViewTextBoxColumn.HeaderText = "Firma"
        Me.RagioneSocDataGridViewTextBoxColumn.Name = "RagioneSocDataGridViewTextBoxColumn"
        Me.RagioneSocDataGridViewTextBoxColumn.ReadOnly = True
        Me.RagioneSocDataGridViewTextBoxColumn.Width = 200
        '
        'ConsegnaDataDataGridViewTextBoxColumn
        '
        Me.ConsegnaDataDataGridViewTextBoxColumn.DataPropertyName = "ConsegnaData"
        DataGridViewCellStyle5.Format = "d"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.ConsegnaDataDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.ConsegnaDataDataGridViewTextBoxColumn.HeaderText = "Liefertermin"
        Me.ConsegnaDataDataGridViewTextBoxColumn.Name = "ConsegnaDataDataGridViewTextBoxColumn"
        Me.ConsegnaDataDataGridViewTextBoxColumn.ReadOnly = True
        Me.ConsegnaDataDataGridViewTextBoxColumn.Width = 75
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
        Me.OperatoreIDDataGridViewTextBoxColumn.Width = 80
        '
        'PagamentoIDDataGridViewTextBoxColumn
        '
        Me.PagamentoIDDataGridViewTextBoxColumn.DataPropertyName = "PagamentoID"
        Me.PagamentoIDDataGridViewTextBoxColumn.HeaderText = "Zahlung"
        Me.PagamentoIDDataGridViewTextBoxColumn.Name = "PagamentoIDDataGridViewTextBoxColumn"
        Me.PagamentoIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AgenteIDDataGridViewTextBoxColumn
        '
        Me.AgenteIDDataGridViewTextBoxColumn.DataPropertyName = "AgenteID"
        Me.AgenteIDDataGridViewTextBoxColumn.HeaderText = "Vertreter"
        Me.AgenteIDDataGridViewTextBoxColumn.Name = "AgenteIDDataGridViewTextBoxColumn"
        Me.AgenteIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CausaleTraspIDDataGridViewTextBoxColumn
        '
        Me.CausaleTraspIDDataGridViewTextBoxColumn.DataPropertyName = "CausaleTraspID"
        Me.CausaleTraspIDDataGridViewTextBoxColumn.HeaderText = "Transport"
        Me.CausaleTraspIDDataGridViewTextBoxColumn.Name = "CausaleTraspIDDataGridViewTextBoxColumn"
        Me.CausaleTraspIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'VettoreIDDataGridViewTextBoxColumn
        '
        Me.VettoreIDDataGridViewTextBoxColumn.DataPropertyName = "VettoreID"
        Me.VettoreIDDataGridViewTextBoxColumn.HeaderText = "Frächter"
        Me.VettoreIDDataGridViewTextBoxColumn.Name = "VettoreIDDataGridViewTextBoxColumn"
        Me.VettoreIDDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PoolCliIDDataGridViewTextBoxColumn
        '
        Me.PoolCliIDDataGridViewTextBoxColumn.DataPropertyName = "PoolCliID"
        Me.PoolCliIDDataGridViewTextBoxColumn.HeaderText = "PoolKunde"
        Me.PoolCliIDDataGridViewTextBoxColumn.Name = "PoolCliIDDataGridViewTextBoxColumn"
        Me.PoolCliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.PoolCliIDDataGridViewTextBoxColumn.Width = 75
        '
        'OrdiniBindingSource
        '
        Me.OrdiniBindingSource.DataMember = "Ordini"
        Me.OrdiniBindingSource.DataSource = Me.DsOrdini1
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'SqlConnDitta
        '
        Me.SqlConnDitta.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConnDitta.FireInfoMessageEventOnUserErrors = False
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "Data")})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 0, "MagID"), New System.Data.SqlClient.SqlParameter("@BollaID", System.Data.SqlDbType.Int, 0, "BollaID"), New System.Data.SqlClient.SqlParameter("@ConsegnaData", System.Data.SqlDbType.DateTime, 0, "ConsegnaData"), New System.Data.SqlClient.SqlParameter("@ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, "ConsegnaNote"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 0, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 0, "AgenteID"), New System.Data.SqlClient.SqlParameter("@CausaleTraspID", System.Data.SqlDbType.NVarChar, 0, "CausaleTraspID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 0, "VettoreID"), New System.Data.SqlClient.SqlParameter("@Porto", System.Data.SqlDbType.NVarChar, 0, "Porto"), New System.Data.SqlClient.SqlParameter("@Colli", System.Data.SqlDbType.NVarChar, 0, "Colli"), New System.Data.SqlClient.SqlParameter("@Peso", System.Data.SqlDbType.NVarChar, 0, "Peso"), New System.Data.SqlClient.SqlParameter("@SpedNome", System.Data.SqlDbType.NVarChar, 0, "SpedNome"), New System.Data.SqlClient.SqlParameter("@SpedInd", System.Data.SqlDbType.NVarChar, 0, "SpedInd"), New System.Data.SqlClient.SqlParameter("@SpedLoc", System.Data.SqlDbType.NVarChar, 0, "SpedLoc"), New System.Data.SqlClient.SqlParameter("@SpedCap", System.Data.SqlDbType.NVarChar, 0, "SpedCap"), New System.Data.SqlClient.SqlParameter("@SpedProv", System.Data.SqlDbType.NVarChar, 0, "SpedProv"), New System.Data.SqlClient.SqlParameter("@Preparato", System.Data.SqlDbType.Bit, 0, "Preparato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 0, "Evaso"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 0, "PoolCliID")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 0, "MagID"), New System.Data.SqlClient.SqlParameter("@BollaID", System.Data.SqlDbType.Int, 0, "BollaID"), New System.Data.SqlClient.SqlParameter("@ConsegnaData", System.Data.SqlDbType.DateTime, 0, "ConsegnaData"), New System.Data.SqlClient.SqlParameter("@ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, "ConsegnaNote"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 0, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 0, "AgenteID"), New System.Data.SqlClient.SqlParameter("@CausaleTraspID", System.Data.SqlDbType.NVarChar, 0, "CausaleTraspID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 0, "VettoreID"), New System.Data.SqlClient.SqlParameter("@Porto", System.Data.SqlDbType.NVarChar, 0, "Porto"), New System.Data.SqlClient.SqlParameter("@Colli", System.Data.SqlDbType.NVarChar, 0, "Colli"), New System.Data.SqlClient.SqlParameter("@Peso", System.Data.SqlDbType.NVarChar, 0, "Peso"), New System.Data.SqlClient.SqlParameter("@SpedNome", System.Data.SqlDbType.NVarChar, 0, "SpedNome"), New System.Data.SqlClient.SqlParameter("@SpedInd", System.Data.SqlDbType.NVarChar, 0, "SpedInd"), New System.Data.SqlClient.SqlParameter("@SpedLoc", System.Data.SqlDbType.NVarChar, 0, "SpedLoc"), New System.Data.SqlClient.SqlParameter("@SpedCap", System.Data.SqlDbType.NVarChar, 0, "SpedCap"), New System.Data.SqlClient.SqlParameter("@SpedProv", System.Data.SqlDbType.NVarChar, 0, "SpedProv"), New System.Data.SqlClient.SqlParameter("@Preparato", System.Data.SqlDbType.Bit, 0, "Preparato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 0, "Evaso"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 0, "PoolCliID"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [Ordini] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daOrdini
        '
        Me.daOrdini.DeleteCommand = Me.SqlDeleteCommand1
        Me.daOrdini.InsertCommand = Me.SqlInsertCommand1
        Me.daOrdini.SelectCommand = Me.SqlSelectCommand1
        Me.daOrdini.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Ordini", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("MagID", "MagID"), New System.Data.Common.DataColumnMapping("BollaID", "BollaID"), New System.Data.Common.DataColumnMapping("ConsegnaData", "ConsegnaData"), New System.Data.Common.DataColumnMapping("ConsegnaNote", "ConsegnaNote"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("CausaleTraspID", "CausaleTraspID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("Colli", "Colli"), New System.Data.Common.DataColumnMapping("Peso", "Peso"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("Preparato", "Preparato"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso"), New System.Data.Common.DataColumnMapping("PoolCliID", "PoolCliID")})})
        Me.daOrdini.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@OrdineID", System.Data.SqlDbType.Int, 4, "OrdineID")})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConn
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@OrdineID", System.Data.SqlDbType.Int, 0, "OrdineID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@DescMod", System.Data.SqlDbType.NVarChar, 0, "DescMod"), New System.Data.SqlClient.SqlParameter("@DescMis", System.Data.SqlDbType.NVarChar, 0, "DescMis"), New System.Data.SqlClient.SqlParameter("@DescCol", System.Data.SqlDbType.NVarChar, 0, "DescCol"), New System.Data.SqlClient.SqlParameter("@Quantita", System.Data.SqlDbType.Real, 0, "Quantita"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.NVarChar, 0, "Note"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@Provvigione", System.Data.SqlDbType.Money, 0, "Provvigione"), New System.Data.SqlClient.SqlParameter("@QEvaso", System.Data.SqlDbType.Real, 0, "QEvaso"), New System.Data.SqlClient.SqlParameter("@QPreparato", System.Data.SqlDbType.Real, 0, "QPreparato"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 0, "CodControl"), New System.Data.SqlClient.SqlParameter("@IvaID", System.Data.SqlDbType.NVarChar, 0, "IvaID"), New System.Data.SqlClient.SqlParameter("@ContoID", System.Data.SqlDbType.NVarChar, 0, "ContoID"), New System.Data.SqlClient.SqlParameter("@OffDetailID", System.Data.SqlDbType.Int, 0, "OffDetailID"), New System.Data.SqlClient.SqlParameter("@OffID", System.Data.SqlDbType.Int, 0, "OffID"), New System.Data.SqlClient.SqlParameter("@DescUnica", System.Data.SqlDbType.NVarChar, 0, "DescUnica"), New System.Data.SqlClient.SqlParameter("@OrdiniForID", System.Data.SqlDbType.Int, 0, "OrdiniForID")})
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConn
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@OrdineID", System.Data.SqlDbType.Int, 0, "OrdineID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@DescMod", System.Data.SqlDbType.NVarChar, 0, "DescMod"), New System.Data.SqlClient.SqlParameter("@DescMis", System.Data.SqlDbType.NVarChar, 0, "DescMis"), New System.Data.SqlClient.SqlParameter("@DescCol", System.Data.SqlDbType.NVarChar, 0, "DescCol"), New System.Data.SqlClient.SqlParameter("@Quantita", System.Data.SqlDbType.Real, 0, "Quantita"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.NVarChar, 0, "Note"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@Provvigione", System.Data.SqlDbType.Money, 0, "Provvigione"), New System.Data.SqlClient.SqlParameter("@QEvaso", System.Data.SqlDbType.Real, 0, "QEvaso"), New System.Data.SqlClient.SqlParameter("@QPreparato", System.Data.SqlDbType.Real, 0, "QPreparato"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 0, "CodControl"), New System.Data.SqlClient.SqlParameter("@IvaID", System.Data.SqlDbType.NVarChar, 0, "IvaID"), New System.Data.SqlClient.SqlParameter("@ContoID", System.Data.SqlDbType.NVarChar, 0, "ContoID"), New System.Data.SqlClient.SqlParameter("@OffDetailID", System.Data.SqlDbType.Int, 0, "OffDetailID"), New System.Data.SqlClient.SqlParameter("@OffID", System.Data.SqlDbType.Int, 0, "OffID"), New System.Data.SqlClient.SqlParameter("@DescUnica", System.Data.SqlDbType.NVarChar, 0, "DescUnica"), New System.Data.SqlClient.SqlParameter("@OrdiniForID", System.Data.SqlDbType.Int, 0, "OrdiniForID"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [OrdiniDetail] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConn
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daOrdiniDetail
        '
        Me.daOrdiniDetail.DeleteCommand = Me.SqlDeleteCommand2
        Me.daOrdiniDetail.InsertCommand = Me.SqlInsertCommand2
        Me.daOrdiniDetail.SelectCommand = Me.SqlSelectCommand2
        Me.daOrdiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("QPreparato", "QPreparato"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("OffDetailID", "OffDetailID"), New System.Data.Common.DataColumnMapping("OffID", "OffID"), New System.Data.Common.DataColumnMapping("DescUnica", "DescUnica"), New System.Data.Common.DataColumnMapping("OrdiniForID", "OrdiniForID")})})
        Me.daOrdiniDetail.UpdateCommand = Me.SqlUpdateCommand2
        '
        'OrdiniDaDitta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 578)
        Me.Controls.Add(Me.PanelRiporta)
        Me.Controls.Add(Me.GroupSelez)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OrdiniDaDitta"
        Me.Text = "Bestellungen übertragen"
        Me.GroupSelez.ResumeLayout(False)
        Me.GroupSelez.PerformLayout()
        Me.PanelRiporta.ResumeLayout(False)
        CType(Me.DataGridVOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrdiniDetailBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVOrdini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrdiniBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupSelez As System.Windows.Forms.GroupBox
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents labDitte As System.Windows.Forms.Label
    Friend WithEvents ComboSigleDitte As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents labDataA As System.Windows.Forms.Label
    Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
    Friend WithEvents ButOrdiniLoad As System.Windows.Forms.Button
    Friend WithEvents PanelRiporta As System.Windows.Forms.Panel
    Friend WithEvents DataGridVOrdini As System.Windows.Forms.DataGridView
    Friend WithEvents DsOrdini1 As Ordini.dsOrdini
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlConnDitta As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daOrdini As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daOrdiniDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents labInfo As System.Windows.Forms.Label
    Friend WithEvents DataGridVOrdiniDetail As System.Windows.Forms.DataGridView
    Friend WithEvents OrdiniDetailBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents OrdiniBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ButRiporta As System.Windows.Forms.Button
    Friend WithEvents ListBoxError As System.Windows.Forms.ListBox
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butSalva As System.Windows.Forms.Button
    Friend WithEvents ButCopyToClip As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents labCaptionOrdini As System.Windows.Forms.Label
    Friend WithEvents IDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RagioneSocDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaDataDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaNoteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OperatoreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagamentoIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AgenteIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CausaleTraspIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VettoreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PoolCliIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butUndo As System.Windows.Forms.Button
    Friend WithEvents OrdineIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MisIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GruppoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescModDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescMisDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescColDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantitaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrezzoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IvaIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
