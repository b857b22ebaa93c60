Partial Class OrdFornitoriForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdFornitoriForm))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuNewOrdini = New System.Windows.Forms.MenuItem
        Me.MenuEdit = New System.Windows.Forms.MenuItem
        Me.MenuStampa = New System.Windows.Forms.MenuItem
        Me.MenuImpostazioni = New System.Windows.Forms.MenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ImageTools = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupOrdineFor = New System.Windows.Forms.GroupBox
        Me.CheckPrezziA1 = New System.Windows.Forms.CheckBox
        Me.labDocTipo = New System.Windows.Forms.Label
        Me.ComboPagamID = New System.Windows.Forms.ComboBox
        Me.DataViewOrdiniFor = New System.Data.DataView
        Me.DsOrdiniFor1 = New Ordini.dsOrdiniFor
        Me.DsOrdini1 = New Ordini.dsOrdini
        Me.labPagamID = New System.Windows.Forms.Label
        Me.ComboOperatore = New System.Windows.Forms.ComboBox
        Me.labOpeartore = New System.Windows.Forms.Label
        Me.txbConsNote = New System.Windows.Forms.TextBox
        Me.labConsNote = New System.Windows.Forms.Label
        Me.txbConsData = New System.Windows.Forms.TextBox
        Me.labConsData = New System.Windows.Forms.Label
        Me.txbFornitoreID = New System.Windows.Forms.TextBox
        Me.labFornitoreID = New System.Windows.Forms.Label
        Me.txbDocData = New System.Windows.Forms.TextBox
        Me.labDocData = New System.Windows.Forms.Label
        Me.txbDocID = New System.Windows.Forms.TextBox
        Me.labDocNum = New System.Windows.Forms.Label
        Me.labFornitore = New System.Windows.Forms.Label
        Me.DataGridOrdiniFor = New System.Windows.Forms.DataGrid
        Me.ContextMenuOrdini = New System.Windows.Forms.ContextMenu
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn
        Me.GroupOptions = New System.Windows.Forms.GroupBox
        Me.labDataDa = New System.Windows.Forms.Label
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker
        Me.labData = New System.Windows.Forms.Label
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker
        Me.CheckFornitore = New System.Windows.Forms.CheckBox
        Me.GroupSelOrdiniCli = New System.Windows.Forms.GroupBox
        Me.CheckOrdForDataUltimoOrd = New System.Windows.Forms.CheckBox
        Me.ListBoxFornitori = New System.Windows.Forms.ListBox
        Me.CheckOrdForEscludiTrasmessi = New System.Windows.Forms.CheckBox
        Me.butNewSelOrdCli = New System.Windows.Forms.Button
        Me.GroupSelPosiz = New System.Windows.Forms.GroupBox
        Me.RadioPosizAperte = New System.Windows.Forms.RadioButton
        Me.RadioPosizAll = New System.Windows.Forms.RadioButton
        Me.ButSelOrdOk = New System.Windows.Forms.Button
        Me.labOrdCliDataDa = New System.Windows.Forms.Label
        Me.DateTimeOrdCliDa = New System.Windows.Forms.DateTimePicker
        Me.labOrdCliDataA = New System.Windows.Forms.Label
        Me.DateTimeOrdCliA = New System.Windows.Forms.DateTimePicker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LinkSemaforoMagaz = New System.Windows.Forms.LinkLabel
        Me.butSelBloccoTesto = New System.Windows.Forms.Button
        Me.labSelBloccoTesto = New System.Windows.Forms.Label
        Me.ComboSelBloccoTesto = New System.Windows.Forms.ComboBox
        Me.LinkTestoDoc = New System.Windows.Forms.LinkLabel
        Me.labTotaleOrdine = New System.Windows.Forms.Label
        Me.SqlConn = New System.Data.SqlClient.SqlConnection
        Me.daOperatori = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.daTabPagamenti = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand
        Me.daTabTipoMisure = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand
        Me.daOrdiniFor = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.daOrdiniForDetail = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand
        Me.daFornitori = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand
        Me.daSelOrdFornitori = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand
        Me.daSelArt = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand13 = New System.Data.SqlClient.SqlCommand
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand9 = New System.Data.SqlClient.SqlCommand
        Me.daOrdiniDetail = New System.Data.SqlClient.SqlDataAdapter
        Me.DataGridOrdiniForDetail = New ControlsDorribex.BelvevikDataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridImageCell1 = New ControlsDorribex.DataGridImageCell
        Me.ImageMagaz = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.PanelTestoDoc = New System.Windows.Forms.Panel
        Me.txbTestoDoc = New System.Windows.Forms.TextBox
        Me.GroupOrdineFor.SuspendLayout()
        CType(Me.DataViewOrdiniFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrdiniFor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOrdiniFor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupOptions.SuspendLayout()
        Me.GroupSelOrdiniCli.SuspendLayout()
        Me.GroupSelPosiz.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridOrdiniForDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTestoDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNewOrdini, Me.MenuEdit, Me.MenuStampa, Me.MenuImpostazioni})
        '
        'MenuNewOrdini
        '
        Me.MenuNewOrdini.Index = 0
        Me.MenuNewOrdini.Text = "Neue Lieferantenbestellung"
        '
        'MenuEdit
        '
        Me.MenuEdit.Index = 1
        Me.MenuEdit.Text = "Bearbeiten"
        '
        'MenuStampa
        '
        Me.MenuStampa.Index = 2
        Me.MenuStampa.Text = "Abrufen-Drucken"
        '
        'MenuImpostazioni
        '
        Me.MenuImpostazioni.Index = 3
        Me.MenuImpostazioni.Text = "Einstellungen ..."
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(24, 22)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageTools
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(1000, 34)
        Me.ToolBar1.TabIndex = 0
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        '
        'ImageTools
        '
        Me.ImageTools.ImageStream = CType(resources.GetObject("ImageTools.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageTools.TransparentColor = System.Drawing.Color.Transparent
        If Me.ImageTools.Images.Count = 0 Then Me.ImageTools.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(24, 24), 10).ToArray())
        Me.ImageTools.Images.SetKeyName(0, "Salva_24.png")
        Me.ImageTools.Images.SetKeyName(1, "Mostra_24.png")
        Me.ImageTools.Images.SetKeyName(2, "Cancella_24.png")
        Me.ImageTools.Images.SetKeyName(3, "Undo_24.png")
        Me.ImageTools.Images.SetKeyName(4, "Fine_24.png")
        Me.ImageTools.Images.SetKeyName(5, "")
        Me.ImageTools.Images.SetKeyName(6, "")
        Me.ImageTools.Images.SetKeyName(7, "")
        Me.ImageTools.Images.SetKeyName(8, "")
        Me.ImageTools.Images.SetKeyName(9, "")
        '
        'GroupOrdineFor
        '
        Me.GroupOrdineFor.BackColor = System.Drawing.Color.Khaki
        Me.GroupOrdineFor.Controls.Add(Me.CheckPrezziA1)
        Me.GroupOrdineFor.Controls.Add(Me.labDocTipo)
        Me.GroupOrdineFor.Controls.Add(Me.ComboPagamID)
        Me.GroupOrdineFor.Controls.Add(Me.labPagamID)
        Me.GroupOrdineFor.Controls.Add(Me.ComboOperatore)
        Me.GroupOrdineFor.Controls.Add(Me.labOpeartore)
        Me.GroupOrdineFor.Controls.Add(Me.txbConsNote)
        Me.GroupOrdineFor.Controls.Add(Me.labConsNote)
        Me.GroupOrdineFor.Controls.Add(Me.txbConsData)
        Me.GroupOrdineFor.Controls.Add(Me.labConsData)
        Me.GroupOrdineFor.Controls.Add(Me.txbFornitoreID)
        Me.GroupOrdineFor.Controls.Add(Me.labFornitoreID)
        Me.GroupOrdineFor.Controls.Add(Me.txbDocData)
        Me.GroupOrdineFor.Controls.Add(Me.labDocData)
        Me.GroupOrdineFor.Controls.Add(Me.txbDocID)
        Me.GroupOrdineFor.Controls.Add(Me.labDocNum)
        Me.GroupOrdineFor.Location = New System.Drawing.Point(8, 200)
        Me.GroupOrdineFor.Name = "GroupOrdineFor"
        Me.GroupOrdineFor.Size = New System.Drawing.Size(432, 144)
        Me.GroupOrdineFor.TabIndex = 4
        Me.GroupOrdineFor.TabStop = False
        Me.GroupOrdineFor.Text = "Bestellungskopf"
        '
        'CheckPrezziA1
        '
        Me.CheckPrezziA1.Location = New System.Drawing.Point(288, 112)
        Me.CheckPrezziA1.Name = "CheckPrezziA1"
        Me.CheckPrezziA1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckPrezziA1.Size = New System.Drawing.Size(128, 24)
        Me.CheckPrezziA1.TabIndex = 23
        Me.CheckPrezziA1.Text = "Preise Vorperiode"
        '
        'labDocTipo
        '
        Me.labDocTipo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDocTipo.Location = New System.Drawing.Point(8, 16)
        Me.labDocTipo.Name = "labDocTipo"
        Me.labDocTipo.Size = New System.Drawing.Size(192, 24)
        Me.labDocTipo.TabIndex = 21
        Me.labDocTipo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPagamID
        '
        Me.ComboPagamID.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewOrdiniFor, "PagamentoID", True))
        Me.ComboPagamID.DataSource = Me.DsOrdini1.TabPagamenti
        Me.ComboPagamID.DisplayMember = "ID"
        Me.ComboPagamID.Location = New System.Drawing.Point(96, 112)
        Me.ComboPagamID.Name = "ComboPagamID"
        Me.ComboPagamID.Size = New System.Drawing.Size(192, 21)
        Me.ComboPagamID.TabIndex = 7
        Me.ComboPagamID.ValueMember = "ID"
        '
        'DataViewOrdiniFor
        '
        Me.DataViewOrdiniFor.Table = Me.DsOrdiniFor1.OrdiniFor
        '
        'DsOrdiniFor1
        '
        Me.DsOrdiniFor1.DataSetName = "dsOrdiniFor"
        Me.DsOrdiniFor1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsOrdiniFor1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DsOrdini1
        '
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsOrdini1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'labPagamID
        '
        Me.labPagamID.Location = New System.Drawing.Point(8, 112)
        Me.labPagamID.Name = "labPagamID"
        Me.labPagamID.Size = New System.Drawing.Size(88, 24)
        Me.labPagamID.TabIndex = 13
        Me.labPagamID.Text = "Zahlungsart"
        Me.labPagamID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboOperatore
        '
        Me.ComboOperatore.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewOrdiniFor, "OperatoreID", True))
        Me.ComboOperatore.DataSource = Me.DsOrdini1.TabOperatori
        Me.ComboOperatore.DisplayMember = "ID"
        Me.ComboOperatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOperatore.Location = New System.Drawing.Point(288, 64)
        Me.ComboOperatore.Name = "ComboOperatore"
        Me.ComboOperatore.Size = New System.Drawing.Size(128, 21)
        Me.ComboOperatore.TabIndex = 5
        Me.ComboOperatore.ValueMember = "ID"
        '
        'labOpeartore
        '
        Me.labOpeartore.Location = New System.Drawing.Point(224, 64)
        Me.labOpeartore.Name = "labOpeartore"
        Me.labOpeartore.Size = New System.Drawing.Size(64, 24)
        Me.labOpeartore.TabIndex = 15
        Me.labOpeartore.Text = "Operator"
        Me.labOpeartore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbConsNote
        '
        Me.txbConsNote.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewOrdiniFor, "ConsegnaNote", True))
        Me.txbConsNote.Location = New System.Drawing.Point(96, 88)
        Me.txbConsNote.Name = "txbConsNote"
        Me.txbConsNote.Size = New System.Drawing.Size(320, 21)
        Me.txbConsNote.TabIndex = 6
        '
        'labConsNote
        '
        Me.labConsNote.Location = New System.Drawing.Point(8, 88)
        Me.labConsNote.Name = "labConsNote"
        Me.labConsNote.Size = New System.Drawing.Size(88, 24)
        Me.labConsNote.TabIndex = 12
        Me.labConsNote.Text = "Bestellnoten"
        Me.labConsNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbConsData
        '
        Me.txbConsData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewOrdiniFor, "ConsegnaData", True))
        Me.txbConsData.Location = New System.Drawing.Point(96, 64)
        Me.txbConsData.Name = "txbConsData"
        Me.txbConsData.Size = New System.Drawing.Size(75, 21)
        Me.txbConsData.TabIndex = 4
        '
        'labConsData
        '
        Me.labConsData.Location = New System.Drawing.Point(8, 64)
        Me.labConsData.Name = "labConsData"
        Me.labConsData.Size = New System.Drawing.Size(88, 24)
        Me.labConsData.TabIndex = 11
        Me.labConsData.Text = "Liefer Datum"
        Me.labConsData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbFornitoreID
        '
        Me.txbFornitoreID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewOrdiniFor, "ForID", True))
        Me.txbFornitoreID.Location = New System.Drawing.Point(344, 40)
        Me.txbFornitoreID.Name = "txbFornitoreID"
        Me.txbFornitoreID.ReadOnly = True
        Me.txbFornitoreID.Size = New System.Drawing.Size(72, 21)
        Me.txbFornitoreID.TabIndex = 3
        '
        'labFornitoreID
        '
        Me.labFornitoreID.Location = New System.Drawing.Point(264, 40)
        Me.labFornitoreID.Name = "labFornitoreID"
        Me.labFornitoreID.Size = New System.Drawing.Size(80, 24)
        Me.labFornitoreID.TabIndex = 9
        Me.labFornitoreID.Text = "Lieferant Nr."
        Me.labFornitoreID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDocData
        '
        Me.txbDocData.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewOrdiniFor, "Data", True))
        Me.txbDocData.Location = New System.Drawing.Point(288, 16)
        Me.txbDocData.Name = "txbDocData"
        Me.txbDocData.Size = New System.Drawing.Size(128, 21)
        Me.txbDocData.TabIndex = 1
        '
        'labDocData
        '
        Me.labDocData.Location = New System.Drawing.Point(232, 16)
        Me.labDocData.Name = "labDocData"
        Me.labDocData.Size = New System.Drawing.Size(56, 21)
        Me.labDocData.TabIndex = 0
        Me.labDocData.Text = "Datum"
        Me.labDocData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbDocID
        '
        Me.txbDocID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewOrdiniFor, "ID", True))
        Me.txbDocID.Location = New System.Drawing.Point(96, 40)
        Me.txbDocID.Name = "txbDocID"
        Me.txbDocID.ReadOnly = True
        Me.txbDocID.Size = New System.Drawing.Size(75, 21)
        Me.txbDocID.TabIndex = 2
        '
        'labDocNum
        '
        Me.labDocNum.Location = New System.Drawing.Point(8, 40)
        Me.labDocNum.Name = "labDocNum"
        Me.labDocNum.Size = New System.Drawing.Size(88, 24)
        Me.labDocNum.TabIndex = 10
        Me.labDocNum.Text = "Zähler"
        Me.labDocNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labFornitore
        '
        Me.labFornitore.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFornitore.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labFornitore.Location = New System.Drawing.Point(8, 160)
        Me.labFornitore.Name = "labFornitore"
        Me.labFornitore.Size = New System.Drawing.Size(432, 40)
        Me.labFornitore.TabIndex = 26
        Me.labFornitore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridOrdiniFor
        '
        Me.DataGridOrdiniFor.AllowNavigation = False
        Me.DataGridOrdiniFor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOrdiniFor.CaptionText = "Liste der Lierantenbestellungen"
        Me.DataGridOrdiniFor.ContextMenu = Me.ContextMenuOrdini
        Me.DataGridOrdiniFor.DataMember = ""
        Me.DataGridOrdiniFor.DataSource = Me.DataViewOrdiniFor
        Me.DataGridOrdiniFor.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdiniFor.Location = New System.Drawing.Point(440, 200)
        Me.DataGridOrdiniFor.Name = "DataGridOrdiniFor"
        Me.DataGridOrdiniFor.Size = New System.Drawing.Size(552, 144)
        Me.DataGridOrdiniFor.TabIndex = 27
        Me.DataGridOrdiniFor.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.DataGridOrdiniFor
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn20, Me.DataGridBoolColumn1})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "OrdiniFor"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.HeaderText = "Zähler"
        Me.DataGridTextBoxColumn16.MappingName = "ID"
        Me.DataGridTextBoxColumn16.Width = 60
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "Datum"
        Me.DataGridTextBoxColumn17.MappingName = "Data"
        Me.DataGridTextBoxColumn17.Width = 75
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "L.Nr."
        Me.DataGridTextBoxColumn18.MappingName = "ForID"
        Me.DataGridTextBoxColumn18.Width = 50
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Lieferant"
        Me.DataGridTextBoxColumn19.MappingName = "RagioneSoc"
        Me.DataGridTextBoxColumn19.Width = 175
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.HeaderText = "Betrag"
        Me.DataGridTextBoxColumn20.MappingName = "Totale"
        Me.DataGridTextBoxColumn20.Width = 75
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "gesendet"
        Me.DataGridBoolColumn1.MappingName = "Inviato"
        Me.DataGridBoolColumn1.Width = 60
        '
        'GroupOptions
        '
        Me.GroupOptions.BackColor = System.Drawing.Color.Khaki
        Me.GroupOptions.Controls.Add(Me.labDataDa)
        Me.GroupOptions.Controls.Add(Me.DateTimeDa)
        Me.GroupOptions.Controls.Add(Me.labData)
        Me.GroupOptions.Controls.Add(Me.DateTimeA)
        Me.GroupOptions.Controls.Add(Me.CheckFornitore)
        Me.GroupOptions.Location = New System.Drawing.Point(440, 160)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(552, 40)
        Me.GroupOptions.TabIndex = 29
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Bearbeiten: Auswahl Optionen"
        '
        'labDataDa
        '
        Me.labDataDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labDataDa.Location = New System.Drawing.Point(288, 16)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(40, 16)
        Me.labDataDa.TabIndex = 14
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(328, 12)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.DateTimeDa, "Stardardwerte können in den Einstellungen festgehalten werden")
        '
        'labData
        '
        Me.labData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labData.Location = New System.Drawing.Point(424, 16)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(24, 16)
        Me.labData.TabIndex = 12
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeA
        '
        Me.DateTimeA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(448, 12)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.DateTimeA, "Stardardwerte können in den Einstellungen festgehalten werden")
        '
        'CheckFornitore
        '
        Me.CheckFornitore.Location = New System.Drawing.Point(8, 16)
        Me.CheckFornitore.Name = "CheckFornitore"
        Me.CheckFornitore.Size = New System.Drawing.Size(88, 16)
        Me.CheckFornitore.TabIndex = 0
        Me.CheckFornitore.Text = "Lieferant"
        '
        'GroupSelOrdiniCli
        '
        Me.GroupSelOrdiniCli.BackColor = System.Drawing.Color.Plum
        Me.GroupSelOrdiniCli.Controls.Add(Me.CheckOrdForDataUltimoOrd)
        Me.GroupSelOrdiniCli.Controls.Add(Me.ListBoxFornitori)
        Me.GroupSelOrdiniCli.Controls.Add(Me.CheckOrdForEscludiTrasmessi)
        Me.GroupSelOrdiniCli.Controls.Add(Me.butNewSelOrdCli)
        Me.GroupSelOrdiniCli.Controls.Add(Me.GroupSelPosiz)
        Me.GroupSelOrdiniCli.Controls.Add(Me.ButSelOrdOk)
        Me.GroupSelOrdiniCli.Controls.Add(Me.labOrdCliDataDa)
        Me.GroupSelOrdiniCli.Controls.Add(Me.DateTimeOrdCliDa)
        Me.GroupSelOrdiniCli.Controls.Add(Me.labOrdCliDataA)
        Me.GroupSelOrdiniCli.Controls.Add(Me.DateTimeOrdCliA)
        Me.GroupSelOrdiniCli.Location = New System.Drawing.Point(8, 32)
        Me.GroupSelOrdiniCli.Name = "GroupSelOrdiniCli"
        Me.GroupSelOrdiniCli.Size = New System.Drawing.Size(984, 128)
        Me.GroupSelOrdiniCli.TabIndex = 2
        Me.GroupSelOrdiniCli.TabStop = False
        Me.GroupSelOrdiniCli.Text = "Kundenbestellungen Auswahl Optionen"
        '
        'CheckOrdForDataUltimoOrd
        '
        Me.CheckOrdForDataUltimoOrd.AutoSize = True
        Me.CheckOrdForDataUltimoOrd.Enabled = False
        Me.CheckOrdForDataUltimoOrd.Location = New System.Drawing.Point(11, 18)
        Me.CheckOrdForDataUltimoOrd.Name = "CheckOrdForDataUltimoOrd"
        Me.CheckOrdForDataUltimoOrd.Size = New System.Drawing.Size(231, 17)
        Me.CheckOrdForDataUltimoOrd.TabIndex = 27
        Me.CheckOrdForDataUltimoOrd.Text = "ab der letzten Lieferantenbestellung"
        Me.CheckOrdForDataUltimoOrd.UseVisualStyleBackColor = True
        '
        'ListBoxFornitori
        '
        Me.ListBoxFornitori.FormattingEnabled = True
        Me.ListBoxFornitori.Location = New System.Drawing.Point(501, 12)
        Me.ListBoxFornitori.Name = "ListBoxFornitori"
        Me.ListBoxFornitori.Size = New System.Drawing.Size(413, 108)
        Me.ListBoxFornitori.TabIndex = 26
        '
        'CheckOrdForEscludiTrasmessi
        '
        Me.CheckOrdForEscludiTrasmessi.AutoSize = True
        Me.CheckOrdForEscludiTrasmessi.Location = New System.Drawing.Point(11, 65)
        Me.CheckOrdForEscludiTrasmessi.Name = "CheckOrdForEscludiTrasmessi"
        Me.CheckOrdForEscludiTrasmessi.Size = New System.Drawing.Size(270, 30)
        Me.CheckOrdForEscludiTrasmessi.TabIndex = 25
        Me.CheckOrdForEscludiTrasmessi.Text = "bereits ausgestellte Lieferantenbstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ignorieren"
        Me.CheckOrdForEscludiTrasmessi.UseVisualStyleBackColor = True
        '
        'butNewSelOrdCli
        '
        Me.butNewSelOrdCli.Location = New System.Drawing.Point(394, 95)
        Me.butNewSelOrdCli.Name = "butNewSelOrdCli"
        Me.butNewSelOrdCli.Size = New System.Drawing.Size(101, 25)
        Me.butNewSelOrdCli.TabIndex = 24
        Me.butNewSelOrdCli.Text = "neue Abfrage"
        Me.butNewSelOrdCli.UseVisualStyleBackColor = True
        '
        'GroupSelPosiz
        '
        Me.GroupSelPosiz.Controls.Add(Me.RadioPosizAperte)
        Me.GroupSelPosiz.Controls.Add(Me.RadioPosizAll)
        Me.GroupSelPosiz.Location = New System.Drawing.Point(287, 18)
        Me.GroupSelPosiz.Name = "GroupSelPosiz"
        Me.GroupSelPosiz.Size = New System.Drawing.Size(208, 63)
        Me.GroupSelPosiz.TabIndex = 23
        Me.GroupSelPosiz.TabStop = False
        Me.GroupSelPosiz.Text = "Kundenbestellungen Auswahl"
        '
        'RadioPosizAperte
        '
        Me.RadioPosizAperte.AutoSize = True
        Me.RadioPosizAperte.Location = New System.Drawing.Point(8, 39)
        Me.RadioPosizAperte.Name = "RadioPosizAperte"
        Me.RadioPosizAperte.Size = New System.Drawing.Size(182, 17)
        Me.RadioPosizAperte.TabIndex = 1
        Me.RadioPosizAperte.Text = "Offene Kundenbestellungen"
        '
        'RadioPosizAll
        '
        Me.RadioPosizAll.AutoSize = True
        Me.RadioPosizAll.Location = New System.Drawing.Point(8, 18)
        Me.RadioPosizAll.Name = "RadioPosizAll"
        Me.RadioPosizAll.Size = New System.Drawing.Size(165, 17)
        Me.RadioPosizAll.TabIndex = 0
        Me.RadioPosizAll.Text = "Alle Kundenbestellungen"
        '
        'ButSelOrdOk
        '
        Me.ButSelOrdOk.BackColor = System.Drawing.Color.Violet
        Me.ButSelOrdOk.Location = New System.Drawing.Point(920, 76)
        Me.ButSelOrdOk.Name = "ButSelOrdOk"
        Me.ButSelOrdOk.Size = New System.Drawing.Size(56, 44)
        Me.ButSelOrdOk.TabIndex = 20
        Me.ButSelOrdOk.Text = "OK"
        Me.ButSelOrdOk.UseCompatibleTextRendering = True
        Me.ButSelOrdOk.UseVisualStyleBackColor = True
        '
        'labOrdCliDataDa
        '
        Me.labOrdCliDataDa.Location = New System.Drawing.Point(8, 38)
        Me.labOrdCliDataDa.Name = "labOrdCliDataDa"
        Me.labOrdCliDataDa.Size = New System.Drawing.Size(32, 21)
        Me.labOrdCliDataDa.TabIndex = 19
        Me.labOrdCliDataDa.Text = "von"
        Me.labOrdCliDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimeOrdCliDa
        '
        Me.DateTimeOrdCliDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeOrdCliDa.Location = New System.Drawing.Point(46, 38)
        Me.DateTimeOrdCliDa.Name = "DateTimeOrdCliDa"
        Me.DateTimeOrdCliDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeOrdCliDa.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.DateTimeOrdCliDa, "Stardardwerte können in den Einstellungen festgehalten werden")
        '
        'labOrdCliDataA
        '
        Me.labOrdCliDataA.Location = New System.Drawing.Point(148, 38)
        Me.labOrdCliDataA.Name = "labOrdCliDataA"
        Me.labOrdCliDataA.Size = New System.Drawing.Size(24, 21)
        Me.labOrdCliDataA.TabIndex = 17
        Me.labOrdCliDataA.Text = "bis"
        Me.labOrdCliDataA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeOrdCliA
        '
        Me.DateTimeOrdCliA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeOrdCliA.Location = New System.Drawing.Point(178, 38)
        Me.DateTimeOrdCliA.Name = "DateTimeOrdCliA"
        Me.DateTimeOrdCliA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeOrdCliA.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.DateTimeOrdCliA, "Stardardwerte können in den Einstellungen festgehalten werden")
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.RoyalBlue
        Me.Panel1.Controls.Add(Me.LinkSemaforoMagaz)
        Me.Panel1.Controls.Add(Me.butSelBloccoTesto)
        Me.Panel1.Controls.Add(Me.labSelBloccoTesto)
        Me.Panel1.Controls.Add(Me.ComboSelBloccoTesto)
        Me.Panel1.Controls.Add(Me.LinkTestoDoc)
        Me.Panel1.Controls.Add(Me.labTotaleOrdine)
        Me.Panel1.Location = New System.Drawing.Point(8, 623)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 32)
        Me.Panel1.TabIndex = 37
        '
        'LinkSemaforoMagaz
        '
        Me.LinkSemaforoMagaz.AutoSize = True
        Me.LinkSemaforoMagaz.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkSemaforoMagaz.LinkColor = System.Drawing.Color.LemonChiffon
        Me.LinkSemaforoMagaz.Location = New System.Drawing.Point(153, 10)
        Me.LinkSemaforoMagaz.Name = "LinkSemaforoMagaz"
        Me.LinkSemaforoMagaz.Size = New System.Drawing.Size(134, 13)
        Me.LinkSemaforoMagaz.TabIndex = 42
        Me.LinkSemaforoMagaz.TabStop = True
        Me.LinkSemaforoMagaz.Text = "Lagerverfügbarkeit"
        '
        'butSelBloccoTesto
        '
        Me.butSelBloccoTesto.Location = New System.Drawing.Point(809, 4)
        Me.butSelBloccoTesto.Name = "butSelBloccoTesto"
        Me.butSelBloccoTesto.Size = New System.Drawing.Size(41, 23)
        Me.butSelBloccoTesto.TabIndex = 40
        Me.butSelBloccoTesto.Text = "OK"
        Me.butSelBloccoTesto.UseVisualStyleBackColor = True
        '
        'labSelBloccoTesto
        '
        Me.labSelBloccoTesto.AutoSize = True
        Me.labSelBloccoTesto.ForeColor = System.Drawing.Color.White
        Me.labSelBloccoTesto.Location = New System.Drawing.Point(293, 10)
        Me.labSelBloccoTesto.Name = "labSelBloccoTesto"
        Me.labSelBloccoTesto.Size = New System.Drawing.Size(61, 13)
        Me.labSelBloccoTesto.TabIndex = 39
        Me.labSelBloccoTesto.Text = "Textblock"
        '
        'ComboSelBloccoTesto
        '
        Me.ComboSelBloccoTesto.FormattingEnabled = True
        Me.ComboSelBloccoTesto.Location = New System.Drawing.Point(360, 6)
        Me.ComboSelBloccoTesto.Name = "ComboSelBloccoTesto"
        Me.ComboSelBloccoTesto.Size = New System.Drawing.Size(443, 21)
        Me.ComboSelBloccoTesto.TabIndex = 38
        '
        'LinkTestoDoc
        '
        Me.LinkTestoDoc.AutoSize = True
        Me.LinkTestoDoc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkTestoDoc.LinkColor = System.Drawing.Color.LemonChiffon
        Me.LinkTestoDoc.Location = New System.Drawing.Point(8, 10)
        Me.LinkTestoDoc.Name = "LinkTestoDoc"
        Me.LinkTestoDoc.Size = New System.Drawing.Size(139, 13)
        Me.LinkTestoDoc.TabIndex = 37
        Me.LinkTestoDoc.TabStop = True
        Me.LinkTestoDoc.Text = "Dokument Nachricht"
        '
        'labTotaleOrdine
        '
        Me.labTotaleOrdine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotaleOrdine.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotaleOrdine.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotaleOrdine.ForeColor = System.Drawing.Color.DarkRed
        Me.labTotaleOrdine.Location = New System.Drawing.Point(856, 5)
        Me.labTotaleOrdine.Name = "labTotaleOrdine"
        Me.labTotaleOrdine.Size = New System.Drawing.Size(120, 22)
        Me.labTotaleOrdine.TabIndex = 30
        Me.labTotaleOrdine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=sqlserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'daOperatori
        '
        Me.daOperatori.SelectCommand = Me.SqlSelectCommand1
        Me.daOperatori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabOperatori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT ID, Cognome, Nome, Status FROM TabOperatori"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        '
        'daTabPagamenti
        '
        Me.daTabPagamenti.SelectCommand = Me.SqlSelectCommand2
        Me.daTabPagamenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPagamenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabPagamenti"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand3
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdIta, ProdDeu, ProdEng" & _
            ", ProdEsp, ProdFra FROM TabArtGruppi"
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'daTabTipoMisure
        '
        Me.daTabTipoMisure.SelectCommand = Me.SqlSelectCommand4
        Me.daTabTipoMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabTipoMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("UMIta", "UMIta"), New System.Data.Common.DataColumnMapping("UMDeu", "UMDeu"), New System.Data.Common.DataColumnMapping("UMEng", "UMEng"), New System.Data.Common.DataColumnMapping("UMEsp", "UMEsp"), New System.Data.Common.DataColumnMapping("UMFra", "UMFra"), New System.Data.Common.DataColumnMapping("Mis1", "Mis1"), New System.Data.Common.DataColumnMapping("Mis2", "Mis2"), New System.Data.Common.DataColumnMapping("Mis3", "Mis3"), New System.Data.Common.DataColumnMapping("Mis4", "Mis4"), New System.Data.Common.DataColumnMapping("Mis5", "Mis5"), New System.Data.Common.DataColumnMapping("Mis6", "Mis6"), New System.Data.Common.DataColumnMapping("Mis7", "Mis7"), New System.Data.Common.DataColumnMapping("Mis8", "Mis8"), New System.Data.Common.DataColumnMapping("Mis9", "Mis9"), New System.Data.Common.DataColumnMapping("Mis10", "Mis10"), New System.Data.Common.DataColumnMapping("Mis11", "Mis11"), New System.Data.Common.DataColumnMapping("Mis12", "Mis12"), New System.Data.Common.DataColumnMapping("Mis13", "Mis13"), New System.Data.Common.DataColumnMapping("Mis14", "Mis14"), New System.Data.Common.DataColumnMapping("Mis15", "Mis15"), New System.Data.Common.DataColumnMapping("Mis16", "Mis16"), New System.Data.Common.DataColumnMapping("Mis17", "Mis17"), New System.Data.Common.DataColumnMapping("Mis18", "Mis18"), New System.Data.Common.DataColumnMapping("Mis19", "Mis19"), New System.Data.Common.DataColumnMapping("Mis20", "Mis20")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID, UMIta, UMDeu, UMEng, UMEsp, UMFra, Mis1, Mis2, Mis3, Mis4, Mis5, Mis6," & _
            " Mis7, Mis8, Mis9, Mis10, Mis11, Mis12, Mis13, Mis14, Mis15, Mis16, Mis17, Mis18," & _
            " Mis19, Mis20 FROM TabTipoMisure"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daOrdiniFor
        '
        Me.daOrdiniFor.DeleteCommand = Me.SqlDeleteCommand1
        Me.daOrdiniFor.InsertCommand = Me.SqlInsertCommand1
        Me.daOrdiniFor.SelectCommand = Me.SqlSelectCommand5
        Me.daOrdiniFor.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniFor", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("MagID", "MagID"), New System.Data.Common.DataColumnMapping("ConsegnaData", "ConsegnaData"), New System.Data.Common.DataColumnMapping("ConsegnaNote", "ConsegnaNote"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("Totale", "Totale"), New System.Data.Common.DataColumnMapping("IsOrdPerCli", "IsOrdPerCli"), New System.Data.Common.DataColumnMapping("Inviato", "Inviato"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso"), New System.Data.Common.DataColumnMapping("TestoDoc", "TestoDoc"), New System.Data.Common.DataColumnMapping("LayoutInsegna", "LayoutInsegna")})})
        Me.daOrdiniFor.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Data", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Data", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Numero", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Numero", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Numero", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Numero", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MagID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MagID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ConsegnaData", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ConsegnaData", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ConsegnaData", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ConsegnaData", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ConsegnaNote", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ConsegnaNote", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ConsegnaNote", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperatoreID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperatoreID", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperatoreID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperatoreID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_PagamentoID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "PagamentoID", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_PagamentoID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PagamentoID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Totale", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Totale", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Totale", System.Data.SqlDbType.Money, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Totale", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_IsOrdPerCli", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "IsOrdPerCli", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_IsOrdPerCli", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "IsOrdPerCli", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Inviato", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Inviato", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Inviato", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inviato", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Evaso", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Evaso", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Evaso", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Evaso", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_TestoDoc", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "TestoDoc", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_TestoDoc", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TestoDoc", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_LayoutInsegna", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LayoutInsegna", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 0, "MagID"), New System.Data.SqlClient.SqlParameter("@ConsegnaData", System.Data.SqlDbType.DateTime, 0, "ConsegnaData"), New System.Data.SqlClient.SqlParameter("@ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, "ConsegnaNote"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 0, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@Totale", System.Data.SqlDbType.Money, 0, "Totale"), New System.Data.SqlClient.SqlParameter("@IsOrdPerCli", System.Data.SqlDbType.Bit, 0, "IsOrdPerCli"), New System.Data.SqlClient.SqlParameter("@Inviato", System.Data.SqlDbType.Bit, 0, "Inviato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 0, "Evaso"), New System.Data.SqlClient.SqlParameter("@TestoDoc", System.Data.SqlDbType.NVarChar, 0, "TestoDoc"), New System.Data.SqlClient.SqlParameter("@LayoutInsegna", System.Data.SqlDbType.NVarChar, 0, "LayoutInsegna")})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = resources.GetString("SqlSelectCommand5.CommandText")
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 0, "MagID"), New System.Data.SqlClient.SqlParameter("@ConsegnaData", System.Data.SqlDbType.DateTime, 0, "ConsegnaData"), New System.Data.SqlClient.SqlParameter("@ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, "ConsegnaNote"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 0, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@Totale", System.Data.SqlDbType.Money, 0, "Totale"), New System.Data.SqlClient.SqlParameter("@IsOrdPerCli", System.Data.SqlDbType.Bit, 0, "IsOrdPerCli"), New System.Data.SqlClient.SqlParameter("@Inviato", System.Data.SqlDbType.Bit, 0, "Inviato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 0, "Evaso"), New System.Data.SqlClient.SqlParameter("@TestoDoc", System.Data.SqlDbType.NVarChar, 0, "TestoDoc"), New System.Data.SqlClient.SqlParameter("@LayoutInsegna", System.Data.SqlDbType.NVarChar, 0, "LayoutInsegna"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Data", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Data", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Numero", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Numero", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Numero", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Numero", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ForID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ForID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MagID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MagID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ConsegnaData", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ConsegnaData", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ConsegnaData", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ConsegnaData", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ConsegnaNote", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ConsegnaNote", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ConsegnaNote", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperatoreID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperatoreID", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperatoreID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperatoreID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_PagamentoID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "PagamentoID", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_PagamentoID", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PagamentoID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Totale", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Totale", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Totale", System.Data.SqlDbType.Money, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Totale", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_IsOrdPerCli", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "IsOrdPerCli", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_IsOrdPerCli", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "IsOrdPerCli", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Inviato", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Inviato", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Inviato", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inviato", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Evaso", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Evaso", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Evaso", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Evaso", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_TestoDoc", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "TestoDoc", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_TestoDoc", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TestoDoc", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_LayoutInsegna", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LayoutInsegna", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daOrdiniForDetail
        '
        Me.daOrdiniForDetail.DeleteCommand = Me.SqlDeleteCommand2
        Me.daOrdiniForDetail.InsertCommand = Me.SqlInsertCommand2
        Me.daOrdiniForDetail.SelectCommand = Me.SqlSelectCommand6
        Me.daOrdiniForDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniForDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("OrdineForID", "OrdineForID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("ForModID", "ForModID"), New System.Data.Common.DataColumnMapping("ForMisID", "ForMisID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("OrdineData", "OrdineData"), New System.Data.Common.DataColumnMapping("DescUnica", "DescUnica"), New System.Data.Common.DataColumnMapping("OrdineDetailID", "OrdineDetailID")})})
        Me.daOrdiniForDetail.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [OrdiniForDetail] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConn
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConn
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@OrdineForID", System.Data.SqlDbType.Int, 0, "OrdineForID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@DescMod", System.Data.SqlDbType.NVarChar, 0, "DescMod"), New System.Data.SqlClient.SqlParameter("@DescMis", System.Data.SqlDbType.NVarChar, 0, "DescMis"), New System.Data.SqlClient.SqlParameter("@DescCol", System.Data.SqlDbType.NVarChar, 0, "DescCol"), New System.Data.SqlClient.SqlParameter("@Quantita", System.Data.SqlDbType.Real, 0, "Quantita"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.NVarChar, 0, "Note"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@QEvaso", System.Data.SqlDbType.Real, 0, "QEvaso"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 0, "CodControl"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@ForModID", System.Data.SqlDbType.NVarChar, 0, "ForModID"), New System.Data.SqlClient.SqlParameter("@ForMisID", System.Data.SqlDbType.NVarChar, 0, "ForMisID"), New System.Data.SqlClient.SqlParameter("@OrdineID", System.Data.SqlDbType.Int, 0, "OrdineID"), New System.Data.SqlClient.SqlParameter("@OrdineData", System.Data.SqlDbType.DateTime, 0, "OrdineData"), New System.Data.SqlClient.SqlParameter("@DescUnica", System.Data.SqlDbType.NVarChar, 0, "DescUnica"), New System.Data.SqlClient.SqlParameter("@OrdineDetailID", System.Data.SqlDbType.Int, 0, "OrdineDetailID")})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = resources.GetString("SqlSelectCommand6.CommandText")
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConn
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@OrdineForID", System.Data.SqlDbType.Int, 0, "OrdineForID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@DescMod", System.Data.SqlDbType.NVarChar, 0, "DescMod"), New System.Data.SqlClient.SqlParameter("@DescMis", System.Data.SqlDbType.NVarChar, 0, "DescMis"), New System.Data.SqlClient.SqlParameter("@DescCol", System.Data.SqlDbType.NVarChar, 0, "DescCol"), New System.Data.SqlClient.SqlParameter("@Quantita", System.Data.SqlDbType.Real, 0, "Quantita"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.NVarChar, 0, "Note"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@QEvaso", System.Data.SqlDbType.Real, 0, "QEvaso"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 0, "CodControl"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@ForModID", System.Data.SqlDbType.NVarChar, 0, "ForModID"), New System.Data.SqlClient.SqlParameter("@ForMisID", System.Data.SqlDbType.NVarChar, 0, "ForMisID"), New System.Data.SqlClient.SqlParameter("@OrdineID", System.Data.SqlDbType.Int, 0, "OrdineID"), New System.Data.SqlClient.SqlParameter("@OrdineData", System.Data.SqlDbType.DateTime, 0, "OrdineData"), New System.Data.SqlClient.SqlParameter("@DescUnica", System.Data.SqlDbType.NVarChar, 0, "DescUnica"), New System.Data.SqlClient.SqlParameter("@OrdineDetailID", System.Data.SqlDbType.Int, 0, "OrdineDetailID"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daFornitori
        '
        Me.daFornitori.SelectCommand = Me.SqlSelectCommand7
        Me.daFornitori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Fornitori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("CliForSiglaID", "CliForSiglaID"), New System.Data.Common.DataColumnMapping("Libero2ID", "Libero2ID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = resources.GetString("SqlSelectCommand7.CommandText")
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        Me.SqlSelectCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daSelOrdFornitori
        '
        Me.daSelOrdFornitori.SelectCommand = Me.SqlSelectCommand8
        Me.daSelOrdFornitori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelOrdFornitori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("OrdineData", "OrdineData"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ForModID", "ForModID"), New System.Data.Common.DataColumnMapping("ForMisID", "ForMisID"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("OrdiniForID", "OrdiniForID")})})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = resources.GetString("SqlSelectCommand8.CommandText")
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        Me.SqlSelectCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 4, "ForID"), New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "OrdineData"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "OrdineData")})
        '
        'daSelArt
        '
        Me.daSelArt.SelectCommand = Me.SqlSelectCommand13
        Me.daSelArt.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArt", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoCol", "FotoCol"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione")})})
        '
        'SqlSelectCommand13
        '
        Me.SqlSelectCommand13.CommandText = resources.GetString("SqlSelectCommand13.CommandText")
        Me.SqlSelectCommand13.Connection = Me.SqlConn
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT     ID, OrdineID, OrdiniForID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         OrdiniDetail" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE     (ID = @ID)"
        Me.SqlSelectCommand9.Connection = Me.SqlConn
        Me.SqlSelectCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'SqlUpdateCommand9
        '
        Me.SqlUpdateCommand9.CommandText = "UPDATE [OrdiniDetail] SET [OrdineID] = @OrdineID, [OrdiniForID] = @OrdiniForID W" & _
            "HERE (([ID] = @Original_ID))"
        Me.SqlUpdateCommand9.Connection = Me.SqlConn
        Me.SqlUpdateCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@OrdineID", System.Data.SqlDbType.Int, 0, "OrdineID"), New System.Data.SqlClient.SqlParameter("@OrdiniForID", System.Data.SqlDbType.Int, 0, "OrdiniForID"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daOrdiniDetail
        '
        Me.daOrdiniDetail.SelectCommand = Me.SqlSelectCommand9
        Me.daOrdiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("OrdiniForID", "OrdiniForID")})})
        Me.daOrdiniDetail.UpdateCommand = Me.SqlUpdateCommand9
        '
        'DataGridOrdiniForDetail
        '
        Me.DataGridOrdiniForDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOrdiniForDetail.CaptionText = "Bestellzeilen"
        Me.DataGridOrdiniForDetail.DataMember = "OrdiniForDetail"
        Me.DataGridOrdiniForDetail.DataSource = Me.DsOrdiniFor1
        Me.DataGridOrdiniForDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdiniForDetail.Location = New System.Drawing.Point(8, 344)
        Me.DataGridOrdiniForDetail.Name = "DataGridOrdiniForDetail"
        Me.DataGridOrdiniForDetail.Size = New System.Drawing.Size(984, 281)
        Me.DataGridOrdiniForDetail.TabIndex = 28
        Me.DataGridOrdiniForDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridTableStyle1.DataGrid = Me.DataGridOrdiniForDetail
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridImageCell1, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn22})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "OrdiniForDetail"
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn3.MappingName = "ModID"
        Me.DataGridTextBoxColumn3.Width = 90
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.MappingName = "MisID"
        Me.DataGridTextBoxColumn4.Width = 45
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.MappingName = "ColID"
        Me.DataGridTextBoxColumn5.Width = 35
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn6.MappingName = "DescMod"
        Me.DataGridTextBoxColumn6.Width = 175
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Mass"
        Me.DataGridTextBoxColumn7.MappingName = "DescMis"
        Me.DataGridTextBoxColumn7.Width = 55
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Ausführung"
        Me.DataGridTextBoxColumn8.MappingName = "DescCol"
        Me.DataGridTextBoxColumn8.Width = 95
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Menge"
        Me.DataGridTextBoxColumn9.MappingName = "Quantita"
        Me.DataGridTextBoxColumn9.Width = 45
        '
        'DataGridImageCell1
        '
        Me.DataGridImageCell1.CellDrawOption = ControlsDorribex.DataGridImageCell.GridImageCellDrawOption.draw
        Me.DataGridImageCell1.Format = ""
        Me.DataGridImageCell1.FormatInfo = Nothing
        Me.DataGridImageCell1.MappingName = "ImaIdx"
        Me.DataGridImageCell1.theImages = Me.ImageMagaz
        Me.DataGridImageCell1.Width = 20
        '
        'ImageMagaz
        '
        Me.ImageMagaz.ImageStream = CType(resources.GetObject("ImageMagaz.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageMagaz.TransparentColor = System.Drawing.Color.Transparent
        If Me.ImageMagaz.Images.Count = 0 Then Me.ImageMagaz.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(22, 22), 5).ToArray())
        Me.ImageMagaz.Images.SetKeyName(0, "EmptyImage_22.png")
        Me.ImageMagaz.Images.SetKeyName(1, "Semaforo_verde1_22.png")
        Me.ImageMagaz.Images.SetKeyName(2, "Semaforo_giallo1_22.png")
        Me.ImageMagaz.Images.SetKeyName(3, "Semaforo_rosso1_22.png")
        Me.ImageMagaz.Images.SetKeyName(4, "Semaforo_grigio1_22.png")
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Preis"
        Me.DataGridTextBoxColumn10.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn10.Width = 55
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Betrag"
        Me.DataGridTextBoxColumn11.MappingName = "Importo"
        Me.DataGridTextBoxColumn11.Width = 65
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Noten"
        Me.DataGridTextBoxColumn12.MappingName = "Note"
        Me.DataGridTextBoxColumn12.NullText = ""
        Me.DataGridTextBoxColumn12.Width = 85
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Lief.Kodex"
        Me.DataGridTextBoxColumn1.MappingName = "ForModID"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.MappingName = "ForMisID"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.Width = 45
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "Kunde"
        Me.DataGridTextBoxColumn13.MappingName = "CliID"
        Me.DataGridTextBoxColumn13.ReadOnly = True
        Me.DataGridTextBoxColumn13.Width = 45
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "K.Best.Datum"
        Me.DataGridTextBoxColumn14.MappingName = "OrdineData"
        Me.DataGridTextBoxColumn14.NullText = ""
        Me.DataGridTextBoxColumn14.ReadOnly = True
        Me.DataGridTextBoxColumn14.Width = 75
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "K.Best.Zähler"
        Me.DataGridTextBoxColumn15.MappingName = "OrdineID"
        Me.DataGridTextBoxColumn15.NullText = ""
        Me.DataGridTextBoxColumn15.ReadOnly = True
        Me.DataGridTextBoxColumn15.Width = 75
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.HeaderText = "ODetailID"
        Me.DataGridTextBoxColumn21.MappingName = "OrdineDetailID"
        Me.DataGridTextBoxColumn21.ReadOnly = True
        Me.DataGridTextBoxColumn21.Width = 0
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "Bestand"
        Me.DataGridTextBoxColumn22.MappingName = "QtaMagaz"
        Me.DataGridTextBoxColumn22.Width = 0
        '
        'PanelTestoDoc
        '
        Me.PanelTestoDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelTestoDoc.Controls.Add(Me.txbTestoDoc)
        Me.PanelTestoDoc.Location = New System.Drawing.Point(188, 476)
        Me.PanelTestoDoc.Name = "PanelTestoDoc"
        Me.PanelTestoDoc.Size = New System.Drawing.Size(785, 130)
        Me.PanelTestoDoc.TabIndex = 45
        Me.PanelTestoDoc.Visible = False
        '
        'txbTestoDoc
        '
        Me.txbTestoDoc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbTestoDoc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewOrdiniFor, "TestoDoc", True))
        Me.txbTestoDoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTestoDoc.Location = New System.Drawing.Point(12, 12)
        Me.txbTestoDoc.Multiline = True
        Me.txbTestoDoc.Name = "txbTestoDoc"
        Me.txbTestoDoc.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbTestoDoc.Size = New System.Drawing.Size(761, 106)
        Me.txbTestoDoc.TabIndex = 0
        '
        'OrdFornitoriForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1000, 665)
        Me.Controls.Add(Me.PanelTestoDoc)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupSelOrdiniCli)
        Me.Controls.Add(Me.GroupOptions)
        Me.Controls.Add(Me.DataGridOrdiniForDetail)
        Me.Controls.Add(Me.DataGridOrdiniFor)
        Me.Controls.Add(Me.labFornitore)
        Me.Controls.Add(Me.GroupOrdineFor)
        Me.Controls.Add(Me.ToolBar1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "OrdFornitoriForm"
        Me.Text = "Lieferanten Bestellungen"
        Me.GroupOrdineFor.ResumeLayout(False)
        Me.GroupOrdineFor.PerformLayout()
        CType(Me.DataViewOrdiniFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdiniFor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOrdiniFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupSelOrdiniCli.ResumeLayout(False)
        Me.GroupSelOrdiniCli.PerformLayout()
        Me.GroupSelPosiz.ResumeLayout(False)
        Me.GroupSelPosiz.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridOrdiniForDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTestoDoc.ResumeLayout(False)
        Me.PanelTestoDoc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
