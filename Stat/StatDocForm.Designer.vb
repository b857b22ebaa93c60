Partial Class StatDocForm
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StatDocForm))
        Me.GroupPeriodo = New System.Windows.Forms.GroupBox
        Me.butAbort = New System.Windows.Forms.Button
        Me.butSelPeriodoOk = New System.Windows.Forms.Button
        Me.labDataDa = New System.Windows.Forms.Label
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker
        Me.labDataA = New System.Windows.Forms.Label
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupSelOptions = New System.Windows.Forms.GroupBox
        Me.ComboNazioneCli = New System.Windows.Forms.ComboBox
        Me.labNazioneCli = New System.Windows.Forms.Label
        Me.LabColore = New System.Windows.Forms.Label
        Me.labMisura = New System.Windows.Forms.Label
        Me.RadioEvaso = New System.Windows.Forms.RadioButton
        Me.RadioDaEvadere = New System.Windows.Forms.RadioButton
        Me.RadioAll = New System.Windows.Forms.RadioButton
        Me.labPosizioni = New System.Windows.Forms.Label
        Me.labFornitore = New System.Windows.Forms.Label
        Me.labClienti = New System.Windows.Forms.Label
        Me.txbColID = New System.Windows.Forms.TextBox
        Me.txbMisID = New System.Windows.Forms.TextBox
        Me.txbModID = New System.Windows.Forms.TextBox
        Me.labArticolo = New System.Windows.Forms.Label
        Me.butEndQuery = New System.Windows.Forms.Button
        Me.ComboGruppo = New System.Windows.Forms.ComboBox
        Me.DsStat1 = New dsStat
        Me.ComboAgente = New System.Windows.Forms.ComboBox
        Me.labGruppo = New System.Windows.Forms.Label
        Me.ComboFornitore = New System.Windows.Forms.ComboBox
        Me.labAgente = New System.Windows.Forms.Label
        Me.ComboCliente = New System.Windows.Forms.ComboBox
        Me.txbDescUnica = New System.Windows.Forms.TextBox
        Me.labDescUnica = New System.Windows.Forms.Label
        Me.DataGridOrdiniDetail = New System.Windows.Forms.DataGrid
        Me.DataViewOrdiniDetail = New System.Data.DataView
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridComboBoxColumn1 = New ControlsDorribex.DataGridComboBoxColumn
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridComboBoxColumn2 = New ControlsDorribex.DataGridComboBoxColumn
        Me.DataGridTextBoxColumn29 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SqlConn = New System.Data.SqlClient.SqlConnection
        Me.daSelOrdFornitori = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.daFornitori = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand
        Me.GroupPrtOptions = New System.Windows.Forms.GroupBox
        Me.butStandard = New System.Windows.Forms.Button
        Me.RadioSoloRighe = New System.Windows.Forms.RadioButton
        Me.labNbrOfCopies = New System.Windows.Forms.Label
        Me.NumericNbrOfCopies = New System.Windows.Forms.NumericUpDown
        Me.RadioRigheImporti = New System.Windows.Forms.RadioButton
        Me.RadioSoloImporti = New System.Windows.Forms.RadioButton
        Me.CheckPerCliente = New System.Windows.Forms.CheckBox
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.GroupSetupPage = New System.Windows.Forms.GroupBox
        Me.butFontSetup = New System.Windows.Forms.Button
        Me.butPageSetup = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuOrdini = New System.Windows.Forms.MenuItem
        Me.MenuFatture = New System.Windows.Forms.MenuItem
        Me.MenuArchivio = New System.Windows.Forms.MenuItem
        Me.MenuExcelexport = New System.Windows.Forms.MenuItem
        Me.MenuImpostazioni = New System.Windows.Forms.MenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ImageTools = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGridFattureDetail = New System.Windows.Forms.DataGrid
        Me.DataViewFattureDetail = New System.Data.DataView
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn23 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn24 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn25 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn26 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn27 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn28 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridComboBoxColumn3 = New ControlsDorribex.DataGridComboBoxColumn
        Me.DataGridTextBoxColumn30 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn31 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridComboBoxColumn4 = New ControlsDorribex.DataGridComboBoxColumn
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn
        Me.DataGridTextBoxColumn33 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn32 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.daSelStatFatture = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand
        Me.daTabPagamenti = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand
        Me.GroupSelFattOptions = New System.Windows.Forms.GroupBox
        Me.labPagamenti = New System.Windows.Forms.Label
        Me.ComboPagamenti = New System.Windows.Forms.ComboBox
        Me.GroupSelOrdOptions = New System.Windows.Forms.GroupBox
        Me.CheckPreparato = New System.Windows.Forms.CheckBox
        Me.txbPwd = New System.Windows.Forms.TextBox
        Me.DataViewStampa = New System.Data.DataView
        Me.PanelTotali = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.labTotInfo1 = New System.Windows.Forms.Label
        Me.labTotProvvQEvaso = New System.Windows.Forms.Label
        Me.labTotImporto = New System.Windows.Forms.Label
        Me.labTotQuantita = New System.Windows.Forms.Label
        Me.labInfoTotProvvQE = New System.Windows.Forms.Label
        Me.daTabAgenti = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand
        Me.labTotImportoSco = New System.Windows.Forms.Label
        Me.GroupPeriodo.SuspendLayout()
        Me.GroupSelOptions.SuspendLayout()
        CType(Me.DsStat1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPrtOptions.SuspendLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSetupPage.SuspendLayout()
        CType(Me.DataGridFattureDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewFattureDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSelFattOptions.SuspendLayout()
        Me.GroupSelOrdOptions.SuspendLayout()
        CType(Me.DataViewStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTotali.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupPeriodo
        '
        Me.GroupPeriodo.BackColor = System.Drawing.Color.Gold
        Me.GroupPeriodo.Controls.Add(Me.butAbort)
        Me.GroupPeriodo.Controls.Add(Me.butSelPeriodoOk)
        Me.GroupPeriodo.Controls.Add(Me.labDataDa)
        Me.GroupPeriodo.Controls.Add(Me.DateTimeDa)
        Me.GroupPeriodo.Controls.Add(Me.labDataA)
        Me.GroupPeriodo.Controls.Add(Me.DateTimeA)
        Me.GroupPeriodo.Location = New System.Drawing.Point(8, 32)
        Me.GroupPeriodo.Name = "GroupPeriodo"
        Me.GroupPeriodo.Size = New System.Drawing.Size(200, 96)
        Me.GroupPeriodo.TabIndex = 1
        Me.GroupPeriodo.TabStop = False
        Me.GroupPeriodo.Text = "Zeitraum"
        '
        'butAbort
        '
        Me.butAbort.BackColor = System.Drawing.Color.LemonChiffon
        Me.butAbort.Location = New System.Drawing.Point(16, 68)
        Me.butAbort.Name = "butAbort"
        Me.butAbort.Size = New System.Drawing.Size(176, 23)
        Me.butAbort.TabIndex = 41
        Me.butAbort.Text = "Ladevorgang unterbrechen"
        Me.butAbort.UseVisualStyleBackColor = False
        Me.butAbort.Visible = False
        '
        'butSelPeriodoOk
        '
        Me.butSelPeriodoOk.BackColor = System.Drawing.Color.LemonChiffon
        Me.butSelPeriodoOk.Location = New System.Drawing.Point(144, 16)
        Me.butSelPeriodoOk.Name = "butSelPeriodoOk"
        Me.butSelPeriodoOk.Size = New System.Drawing.Size(48, 48)
        Me.butSelPeriodoOk.TabIndex = 2
        Me.butSelPeriodoOk.Text = "OK"
        Me.butSelPeriodoOk.UseVisualStyleBackColor = False
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(8, 16)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 24)
        Me.labDataDa.TabIndex = 39
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(40, 16)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 0
        '
        'labDataA
        '
        Me.labDataA.Location = New System.Drawing.Point(16, 40)
        Me.labDataA.Name = "labDataA"
        Me.labDataA.Size = New System.Drawing.Size(24, 24)
        Me.labDataA.TabIndex = 37
        Me.labDataA.Text = "bis"
        Me.labDataA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(40, 40)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 1
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 176)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(976, 16)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 41
        '
        'GroupSelOptions
        '
        Me.GroupSelOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSelOptions.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupSelOptions.Controls.Add(Me.ComboNazioneCli)
        Me.GroupSelOptions.Controls.Add(Me.labNazioneCli)
        Me.GroupSelOptions.Controls.Add(Me.LabColore)
        Me.GroupSelOptions.Controls.Add(Me.labMisura)
        Me.GroupSelOptions.Controls.Add(Me.RadioEvaso)
        Me.GroupSelOptions.Controls.Add(Me.RadioDaEvadere)
        Me.GroupSelOptions.Controls.Add(Me.RadioAll)
        Me.GroupSelOptions.Controls.Add(Me.labPosizioni)
        Me.GroupSelOptions.Controls.Add(Me.labFornitore)
        Me.GroupSelOptions.Controls.Add(Me.labClienti)
        Me.GroupSelOptions.Controls.Add(Me.txbColID)
        Me.GroupSelOptions.Controls.Add(Me.txbMisID)
        Me.GroupSelOptions.Controls.Add(Me.txbModID)
        Me.GroupSelOptions.Controls.Add(Me.labArticolo)
        Me.GroupSelOptions.Controls.Add(Me.butEndQuery)
        Me.GroupSelOptions.Controls.Add(Me.ComboGruppo)
        Me.GroupSelOptions.Controls.Add(Me.ComboAgente)
        Me.GroupSelOptions.Controls.Add(Me.labGruppo)
        Me.GroupSelOptions.Controls.Add(Me.ComboFornitore)
        Me.GroupSelOptions.Controls.Add(Me.labAgente)
        Me.GroupSelOptions.Controls.Add(Me.ComboCliente)
        Me.GroupSelOptions.Controls.Add(Me.txbDescUnica)
        Me.GroupSelOptions.Controls.Add(Me.labDescUnica)
        Me.GroupSelOptions.Location = New System.Drawing.Point(208, 32)
        Me.GroupSelOptions.Name = "GroupSelOptions"
        Me.GroupSelOptions.Size = New System.Drawing.Size(776, 96)
        Me.GroupSelOptions.TabIndex = 2
        Me.GroupSelOptions.TabStop = False
        Me.GroupSelOptions.Text = "Allgemeine Abfrageoptionen"
        '
        'ComboNazioneCli
        '
        Me.ComboNazioneCli.DropDownWidth = 180
        Me.ComboNazioneCli.FormattingEnabled = True
        Me.ComboNazioneCli.Location = New System.Drawing.Point(617, 16)
        Me.ComboNazioneCli.Name = "ComboNazioneCli"
        Me.ComboNazioneCli.Size = New System.Drawing.Size(151, 21)
        Me.ComboNazioneCli.TabIndex = 23
        '
        'labNazioneCli
        '
        Me.labNazioneCli.AutoSize = True
        Me.labNazioneCli.Location = New System.Drawing.Point(565, 20)
        Me.labNazioneCli.Name = "labNazioneCli"
        Me.labNazioneCli.Size = New System.Drawing.Size(46, 13)
        Me.labNazioneCli.TabIndex = 22
        Me.labNazioneCli.Text = "K.Land"
        '
        'LabColore
        '
        Me.LabColore.Location = New System.Drawing.Point(677, 63)
        Me.LabColore.Name = "LabColore"
        Me.LabColore.Size = New System.Drawing.Size(40, 23)
        Me.LabColore.TabIndex = 21
        Me.LabColore.Text = "Ausf."
        Me.LabColore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMisura
        '
        Me.labMisura.Location = New System.Drawing.Point(592, 63)
        Me.labMisura.Name = "labMisura"
        Me.labMisura.Size = New System.Drawing.Size(40, 23)
        Me.labMisura.TabIndex = 20
        Me.labMisura.Text = "Mass"
        Me.labMisura.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioEvaso
        '
        Me.RadioEvaso.Location = New System.Drawing.Point(339, 69)
        Me.RadioEvaso.Name = "RadioEvaso"
        Me.RadioEvaso.Size = New System.Drawing.Size(72, 16)
        Me.RadioEvaso.TabIndex = 7
        Me.RadioEvaso.Text = "Erledigte"
        Me.RadioEvaso.UseCompatibleTextRendering = True
        '
        'RadioDaEvadere
        '
        Me.RadioDaEvadere.Location = New System.Drawing.Point(251, 69)
        Me.RadioDaEvadere.Name = "RadioDaEvadere"
        Me.RadioDaEvadere.Size = New System.Drawing.Size(64, 16)
        Me.RadioDaEvadere.TabIndex = 6
        Me.RadioDaEvadere.Text = "Offene"
        Me.RadioDaEvadere.UseCompatibleTextRendering = True
        '
        'RadioAll
        '
        Me.RadioAll.Location = New System.Drawing.Point(163, 69)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(56, 16)
        Me.RadioAll.TabIndex = 5
        Me.RadioAll.Text = "Alle"
        Me.RadioAll.UseCompatibleTextRendering = True
        '
        'labPosizioni
        '
        Me.labPosizioni.Location = New System.Drawing.Point(88, 66)
        Me.labPosizioni.Name = "labPosizioni"
        Me.labPosizioni.Size = New System.Drawing.Size(72, 16)
        Me.labPosizioni.TabIndex = 15
        Me.labPosizioni.Text = "Positionen"
        Me.labPosizioni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labPosizioni.UseCompatibleTextRendering = True
        '
        'labFornitore
        '
        Me.labFornitore.Location = New System.Drawing.Point(85, 42)
        Me.labFornitore.Name = "labFornitore"
        Me.labFornitore.Size = New System.Drawing.Size(69, 16)
        Me.labFornitore.TabIndex = 14
        Me.labFornitore.Text = "Lieferant"
        Me.labFornitore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labClienti
        '
        Me.labClienti.Location = New System.Drawing.Point(85, 18)
        Me.labClienti.Name = "labClienti"
        Me.labClienti.Size = New System.Drawing.Size(69, 16)
        Me.labClienti.TabIndex = 13
        Me.labClienti.Text = "Kunde"
        Me.labClienti.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbColID
        '
        Me.txbColID.Location = New System.Drawing.Point(720, 64)
        Me.txbColID.Name = "txbColID"
        Me.txbColID.Size = New System.Drawing.Size(48, 21)
        Me.txbColID.TabIndex = 11
        '
        'txbMisID
        '
        Me.txbMisID.Location = New System.Drawing.Point(632, 64)
        Me.txbMisID.Name = "txbMisID"
        Me.txbMisID.Size = New System.Drawing.Size(48, 21)
        Me.txbMisID.TabIndex = 10
        '
        'txbModID
        '
        Me.txbModID.Location = New System.Drawing.Point(504, 64)
        Me.txbModID.Name = "txbModID"
        Me.txbModID.Size = New System.Drawing.Size(74, 21)
        Me.txbModID.TabIndex = 9
        '
        'labArticolo
        '
        Me.labArticolo.Location = New System.Drawing.Point(440, 66)
        Me.labArticolo.Name = "labArticolo"
        Me.labArticolo.Size = New System.Drawing.Size(64, 16)
        Me.labArticolo.TabIndex = 9
        Me.labArticolo.Text = "Artikel"
        Me.labArticolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butEndQuery
        '
        Me.butEndQuery.Location = New System.Drawing.Point(6, 16)
        Me.butEndQuery.Name = "butEndQuery"
        Me.butEndQuery.Size = New System.Drawing.Size(72, 72)
        Me.butEndQuery.TabIndex = 4
        Me.butEndQuery.Text = "Zeitraum ändern"
        '
        'ComboGruppo
        '
        Me.ComboGruppo.DataSource = Me.DsStat1.TabArtGruppi
        Me.ComboGruppo.DisplayMember = "ID"
        Me.ComboGruppo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGruppo.DropDownWidth = 280
        Me.ComboGruppo.Location = New System.Drawing.Point(443, 39)
        Me.ComboGruppo.MaxDropDownItems = 32
        Me.ComboGruppo.Name = "ComboGruppo"
        Me.ComboGruppo.Size = New System.Drawing.Size(325, 21)
        Me.ComboGruppo.TabIndex = 3
        Me.ComboGruppo.ValueMember = "ID"
        '
        'DsStat1
        '
        Me.DsStat1.DataSetName = "dsStat"
        Me.DsStat1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsStat1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ComboAgente
        '
        Me.ComboAgente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAgente.DropDownWidth = 140
        Me.ComboAgente.Location = New System.Drawing.Point(443, 17)
        Me.ComboAgente.Name = "ComboAgente"
        Me.ComboAgente.Size = New System.Drawing.Size(117, 21)
        Me.ComboAgente.TabIndex = 2
        '
        'labGruppo
        '
        Me.labGruppo.Location = New System.Drawing.Point(381, 40)
        Me.labGruppo.Name = "labGruppo"
        Me.labGruppo.Size = New System.Drawing.Size(62, 16)
        Me.labGruppo.TabIndex = 3
        Me.labGruppo.Text = "Gruppe"
        Me.labGruppo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboFornitore
        '
        Me.ComboFornitore.DataSource = Me.DsStat1.Fornitori
        Me.ComboFornitore.DisplayMember = "RagioneSoc"
        Me.ComboFornitore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFornitore.DropDownWidth = 280
        Me.ComboFornitore.Location = New System.Drawing.Point(160, 40)
        Me.ComboFornitore.MaxDropDownItems = 16
        Me.ComboFornitore.Name = "ComboFornitore"
        Me.ComboFornitore.Size = New System.Drawing.Size(213, 21)
        Me.ComboFornitore.TabIndex = 1
        Me.ComboFornitore.ValueMember = "ID"
        '
        'labAgente
        '
        Me.labAgente.Location = New System.Drawing.Point(379, 20)
        Me.labAgente.Name = "labAgente"
        Me.labAgente.Size = New System.Drawing.Size(64, 16)
        Me.labAgente.TabIndex = 1
        Me.labAgente.Text = "Vertreter"
        Me.labAgente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboCliente
        '
        Me.ComboCliente.DataSource = Me.DsStat1.Clienti
        Me.ComboCliente.DisplayMember = "RagioneSoc"
        Me.ComboCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCliente.DropDownWidth = 280
        Me.ComboCliente.Location = New System.Drawing.Point(160, 16)
        Me.ComboCliente.MaxDropDownItems = 32
        Me.ComboCliente.Name = "ComboCliente"
        Me.ComboCliente.Size = New System.Drawing.Size(213, 21)
        Me.ComboCliente.TabIndex = 0
        Me.ComboCliente.ValueMember = "ID"
        '
        'txbDescUnica
        '
        Me.txbDescUnica.Location = New System.Drawing.Point(632, 64)
        Me.txbDescUnica.Name = "txbDescUnica"
        Me.txbDescUnica.Size = New System.Drawing.Size(136, 21)
        Me.txbDescUnica.TabIndex = 17
        '
        'labDescUnica
        '
        Me.labDescUnica.AutoSize = True
        Me.labDescUnica.Location = New System.Drawing.Point(582, 68)
        Me.labDescUnica.Name = "labDescUnica"
        Me.labDescUnica.Size = New System.Drawing.Size(48, 13)
        Me.labDescUnica.TabIndex = 16
        Me.labDescUnica.Text = "Beschr."
        '
        'DataGridOrdiniDetail
        '
        Me.DataGridOrdiniDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOrdiniDetail.DataMember = ""
        Me.DataGridOrdiniDetail.DataSource = Me.DataViewOrdiniDetail
        Me.DataGridOrdiniDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdiniDetail.Location = New System.Drawing.Point(8, 192)
        Me.DataGridOrdiniDetail.Name = "DataGridOrdiniDetail"
        Me.DataGridOrdiniDetail.Size = New System.Drawing.Size(976, 352)
        Me.DataGridOrdiniDetail.TabIndex = 5
        Me.DataGridOrdiniDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataViewOrdiniDetail
        '
        Me.DataViewOrdiniDetail.AllowDelete = False
        Me.DataViewOrdiniDetail.AllowEdit = False
        Me.DataViewOrdiniDetail.AllowNew = False
        Me.DataViewOrdiniDetail.Table = Me.DsStat1.SelOrdFornitori
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridTableStyle1.DataGrid = Me.DataGridOrdiniDetail
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn15, Me.DataGridComboBoxColumn1, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn13, Me.DataGridComboBoxColumn2, Me.DataGridTextBoxColumn29})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "SelOrdFornitori"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Zähler"
        Me.DataGridTextBoxColumn1.MappingName = "OrdineID"
        Me.DataGridTextBoxColumn1.Width = 60
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Datum"
        Me.DataGridTextBoxColumn2.MappingName = "OrdineData"
        Me.DataGridTextBoxColumn2.Width = 75
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn3.MappingName = "ModID"
        Me.DataGridTextBoxColumn3.Width = 65
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.MappingName = "MisID"
        Me.DataGridTextBoxColumn4.Width = 40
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
        Me.DataGridTextBoxColumn6.MappingName = "DescIta"
        Me.DataGridTextBoxColumn6.Width = 160
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Mass"
        Me.DataGridTextBoxColumn7.MappingName = "MisCm"
        Me.DataGridTextBoxColumn7.Width = 50
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Ausführung"
        Me.DataGridTextBoxColumn8.MappingName = "ColIta"
        Me.DataGridTextBoxColumn8.Width = 85
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Menge"
        Me.DataGridTextBoxColumn9.MappingName = "Quantita"
        Me.DataGridTextBoxColumn9.Width = 45
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = "0.00"
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Preis"
        Me.DataGridTextBoxColumn10.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn10.Width = 55
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = "0.00"
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Betrag"
        Me.DataGridTextBoxColumn11.MappingName = "Importo"
        Me.DataGridTextBoxColumn11.Width = 65
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = "0.0%"
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Skonto"
        Me.DataGridTextBoxColumn12.MappingName = "Sconto"
        Me.DataGridTextBoxColumn12.Width = 48
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "bereit"
        Me.DataGridTextBoxColumn18.MappingName = "QPreparato"
        Me.DataGridTextBoxColumn18.Width = 0
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "gelief"
        Me.DataGridTextBoxColumn15.MappingName = "QEvaso"
        Me.DataGridTextBoxColumn15.Width = 0
        '
        'DataGridComboBoxColumn1
        '
        Me.DataGridComboBoxColumn1.Format = ""
        Me.DataGridComboBoxColumn1.FormatInfo = Nothing
        Me.DataGridComboBoxColumn1.HeaderText = "Kunde"
        Me.DataGridComboBoxColumn1.MappingName = "CliID"
        Me.DataGridComboBoxColumn1.Width = 180
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.HeaderText = "Vertreter"
        Me.DataGridTextBoxColumn16.MappingName = "AgenteID"
        Me.DataGridTextBoxColumn16.Width = 95
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = "0.00"
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "Provision"
        Me.DataGridTextBoxColumn13.MappingName = "Provvigione"
        Me.DataGridTextBoxColumn13.Width = 65
        '
        'DataGridComboBoxColumn2
        '
        Me.DataGridComboBoxColumn2.Format = ""
        Me.DataGridComboBoxColumn2.FormatInfo = Nothing
        Me.DataGridComboBoxColumn2.HeaderText = "Lieferant"
        Me.DataGridComboBoxColumn2.MappingName = "ForID"
        Me.DataGridComboBoxColumn2.Width = 180
        '
        'DataGridTextBoxColumn29
        '
        Me.DataGridTextBoxColumn29.Format = ""
        Me.DataGridTextBoxColumn29.FormatInfo = Nothing
        Me.DataGridTextBoxColumn29.HeaderText = "Kunden Land"
        Me.DataGridTextBoxColumn29.MappingName = "NazioneCli"
        Me.DataGridTextBoxColumn29.Width = 140
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'daSelOrdFornitori
        '
        Me.daSelOrdFornitori.SelectCommand = Me.SqlSelectCommand1
        Me.daSelOrdFornitori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelOrdFornitori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("OrdineData", "OrdineData"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ForModID", "ForModID"), New System.Data.Common.DataColumnMapping("ForMisID", "ForMisID")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "OrdineData"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "OrdineData")})
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand2
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("CliForSiglaID", "CliForSiglaID"), New System.Data.Common.DataColumnMapping("Libero2ID", "Libero2ID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daFornitori
        '
        Me.daFornitori.SelectCommand = Me.SqlSelectCommand3
        Me.daFornitori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Fornitori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("CliForSiglaID", "CliForSiglaID"), New System.Data.Common.DataColumnMapping("Libero2ID", "Libero2ID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        Me.SqlSelectCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand4
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdIta, ProdDeu, ProdEng" & _
            ", ProdEsp, ProdFra FROM TabArtGruppi WHERE (ID = @ID)"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        Me.SqlSelectCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 50, "ID")})
        '
        'GroupPrtOptions
        '
        Me.GroupPrtOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPrtOptions.BackColor = System.Drawing.Color.Gold
        Me.GroupPrtOptions.Controls.Add(Me.butStandard)
        Me.GroupPrtOptions.Controls.Add(Me.RadioSoloRighe)
        Me.GroupPrtOptions.Controls.Add(Me.labNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.NumericNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.RadioRigheImporti)
        Me.GroupPrtOptions.Controls.Add(Me.RadioSoloImporti)
        Me.GroupPrtOptions.Controls.Add(Me.CheckPerCliente)
        Me.GroupPrtOptions.Location = New System.Drawing.Point(8, 576)
        Me.GroupPrtOptions.Name = "GroupPrtOptions"
        Me.GroupPrtOptions.Size = New System.Drawing.Size(760, 48)
        Me.GroupPrtOptions.TabIndex = 40
        Me.GroupPrtOptions.TabStop = False
        Me.GroupPrtOptions.Text = "Layout Optionen"
        '
        'butStandard
        '
        Me.butStandard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStandard.BackColor = System.Drawing.Color.LemonChiffon
        Me.butStandard.Location = New System.Drawing.Point(658, 16)
        Me.butStandard.Name = "butStandard"
        Me.butStandard.Size = New System.Drawing.Size(96, 23)
        Me.butStandard.TabIndex = 28
        Me.butStandard.Text = "als Standard"
        Me.butStandard.UseVisualStyleBackColor = False
        '
        'RadioSoloRighe
        '
        Me.RadioSoloRighe.Location = New System.Drawing.Point(472, 16)
        Me.RadioSoloRighe.Name = "RadioSoloRighe"
        Me.RadioSoloRighe.Size = New System.Drawing.Size(112, 24)
        Me.RadioSoloRighe.TabIndex = 27
        Me.RadioSoloRighe.Text = "nur Dok.Zeilen"
        '
        'labNbrOfCopies
        '
        Me.labNbrOfCopies.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNbrOfCopies.Location = New System.Drawing.Point(8, 16)
        Me.labNbrOfCopies.Name = "labNbrOfCopies"
        Me.labNbrOfCopies.Size = New System.Drawing.Size(56, 16)
        Me.labNbrOfCopies.TabIndex = 25
        Me.labNbrOfCopies.Text = "Kopien"
        Me.labNbrOfCopies.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericNbrOfCopies
        '
        Me.NumericNbrOfCopies.Location = New System.Drawing.Point(64, 16)
        Me.NumericNbrOfCopies.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNbrOfCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNbrOfCopies.Name = "NumericNbrOfCopies"
        Me.NumericNbrOfCopies.Size = New System.Drawing.Size(48, 21)
        Me.NumericNbrOfCopies.TabIndex = 26
        Me.NumericNbrOfCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioRigheImporti
        '
        Me.RadioRigheImporti.Location = New System.Drawing.Point(584, 16)
        Me.RadioRigheImporti.Name = "RadioRigheImporti"
        Me.RadioRigheImporti.Size = New System.Drawing.Size(64, 24)
        Me.RadioRigheImporti.TabIndex = 2
        Me.RadioRigheImporti.Text = "Alles"
        '
        'RadioSoloImporti
        '
        Me.RadioSoloImporti.Location = New System.Drawing.Point(360, 16)
        Me.RadioSoloImporti.Name = "RadioSoloImporti"
        Me.RadioSoloImporti.Size = New System.Drawing.Size(112, 24)
        Me.RadioSoloImporti.TabIndex = 1
        Me.RadioSoloImporti.Text = "nur Dok.Kopf"
        '
        'CheckPerCliente
        '
        Me.CheckPerCliente.Location = New System.Drawing.Point(128, 16)
        Me.CheckPerCliente.Name = "CheckPerCliente"
        Me.CheckPerCliente.Size = New System.Drawing.Size(166, 24)
        Me.CheckPerCliente.TabIndex = 0
        Me.CheckPerCliente.Text = "Auflistung per Kunde"
        '
        'GroupSetupPage
        '
        Me.GroupSetupPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSetupPage.BackColor = System.Drawing.Color.Gold
        Me.GroupSetupPage.Controls.Add(Me.butFontSetup)
        Me.GroupSetupPage.Controls.Add(Me.butPageSetup)
        Me.GroupSetupPage.Location = New System.Drawing.Point(768, 576)
        Me.GroupSetupPage.Name = "GroupSetupPage"
        Me.GroupSetupPage.Size = New System.Drawing.Size(216, 48)
        Me.GroupSetupPage.TabIndex = 41
        Me.GroupSetupPage.TabStop = False
        Me.GroupSetupPage.Text = "Seite einrichten"
        '
        'butFontSetup
        '
        Me.butFontSetup.BackColor = System.Drawing.Color.LemonChiffon
        Me.butFontSetup.Location = New System.Drawing.Point(120, 16)
        Me.butFontSetup.Name = "butFontSetup"
        Me.butFontSetup.Size = New System.Drawing.Size(88, 23)
        Me.butFontSetup.TabIndex = 33
        Me.butFontSetup.Text = "Schrift, Font"
        Me.butFontSetup.UseVisualStyleBackColor = False
        '
        'butPageSetup
        '
        Me.butPageSetup.BackColor = System.Drawing.Color.LemonChiffon
        Me.butPageSetup.Location = New System.Drawing.Point(8, 16)
        Me.butPageSetup.Name = "butPageSetup"
        Me.butPageSetup.Size = New System.Drawing.Size(104, 24)
        Me.butPageSetup.TabIndex = 32
        Me.butPageSetup.Text = "Papier, Ränder"
        Me.butPageSetup.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuOrdini, Me.MenuFatture, Me.MenuArchivio, Me.MenuExcelexport, Me.MenuImpostazioni})
        '
        'MenuOrdini
        '
        Me.MenuOrdini.Index = 0
        Me.MenuOrdini.Text = "Bestellt"
        '
        'MenuFatture
        '
        Me.MenuFatture.Index = 1
        Me.MenuFatture.Text = "Fakturiert"
        '
        'MenuArchivio
        '
        Me.MenuArchivio.Index = 2
        Me.MenuArchivio.Text = "Archiv"
        Me.MenuArchivio.Visible = False
        '
        'MenuExcelexport
        '
        Me.MenuExcelexport.Index = 3
        Me.MenuExcelexport.Text = "Excelexport"
        Me.MenuExcelexport.Visible = False
        '
        'MenuImpostazioni
        '
        Me.MenuImpostazioni.Index = 4
        Me.MenuImpostazioni.Text = "Einstellungen ..."
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(24, 22)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageTools
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(992, 34)
        Me.ToolBar1.TabIndex = 42
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 3
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 0
        Me.ToolBarButton2.Name = "ToolBarButton2"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 1
        Me.ToolBarButton3.Name = "ToolBarButton3"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 2
        Me.ToolBarButton4.Name = "ToolBarButton4"
        '
        'ImageTools
        '
        Me.ImageTools.ImageStream = CType(resources.GetObject("ImageTools.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageTools.Images.Count = 0 Then Me.ImageTools.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(24, 24), 7).ToArray())
        Me.ImageTools.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageTools.Images.SetKeyName(0, "Mostra_24.png")
        Me.ImageTools.Images.SetKeyName(1, "Stampa_24.png")
        Me.ImageTools.Images.SetKeyName(2, "Fine_24.png")
        Me.ImageTools.Images.SetKeyName(3, "")
        Me.ImageTools.Images.SetKeyName(4, "")
        Me.ImageTools.Images.SetKeyName(5, "")
        Me.ImageTools.Images.SetKeyName(6, "")
        '
        'DataGridFattureDetail
        '
        Me.DataGridFattureDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridFattureDetail.DataMember = ""
        Me.DataGridFattureDetail.DataSource = Me.DataViewFattureDetail
        Me.DataGridFattureDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridFattureDetail.Location = New System.Drawing.Point(8, 280)
        Me.DataGridFattureDetail.Name = "DataGridFattureDetail"
        Me.DataGridFattureDetail.Size = New System.Drawing.Size(976, 224)
        Me.DataGridFattureDetail.TabIndex = 6
        Me.DataGridFattureDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataViewFattureDetail
        '
        Me.DataViewFattureDetail.AllowDelete = False
        Me.DataViewFattureDetail.AllowEdit = False
        Me.DataViewFattureDetail.AllowNew = False
        Me.DataViewFattureDetail.Table = Me.DsStat1.SelStatFatture
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.LightCyan
        Me.DataGridTableStyle2.DataGrid = Me.DataGridFattureDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn20, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn22, Me.DataGridTextBoxColumn23, Me.DataGridTextBoxColumn24, Me.DataGridTextBoxColumn25, Me.DataGridTextBoxColumn26, Me.DataGridTextBoxColumn27, Me.DataGridTextBoxColumn28, Me.DataGridComboBoxColumn3, Me.DataGridTextBoxColumn30, Me.DataGridTextBoxColumn31, Me.DataGridComboBoxColumn4, Me.DataGridBoolColumn1, Me.DataGridTextBoxColumn33, Me.DataGridTextBoxColumn32})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "SelStatFatture"
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "Re.Nr."
        Me.DataGridTextBoxColumn14.MappingName = "Numero"
        Me.DataGridTextBoxColumn14.Width = 60
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "Datum"
        Me.DataGridTextBoxColumn17.MappingName = "Data"
        Me.DataGridTextBoxColumn17.Width = 75
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn19.MappingName = "ModID"
        Me.DataGridTextBoxColumn19.Width = 65
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.MappingName = "MisID"
        Me.DataGridTextBoxColumn20.Width = 40
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.MappingName = "ColID"
        Me.DataGridTextBoxColumn21.Width = 35
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn22.MappingName = "DescIta"
        Me.DataGridTextBoxColumn22.Width = 160
        '
        'DataGridTextBoxColumn23
        '
        Me.DataGridTextBoxColumn23.Format = ""
        Me.DataGridTextBoxColumn23.FormatInfo = Nothing
        Me.DataGridTextBoxColumn23.HeaderText = "Mass"
        Me.DataGridTextBoxColumn23.MappingName = "MisCm"
        Me.DataGridTextBoxColumn23.Width = 50
        '
        'DataGridTextBoxColumn24
        '
        Me.DataGridTextBoxColumn24.Format = ""
        Me.DataGridTextBoxColumn24.FormatInfo = Nothing
        Me.DataGridTextBoxColumn24.HeaderText = "Ausführung"
        Me.DataGridTextBoxColumn24.MappingName = "ColIta"
        Me.DataGridTextBoxColumn24.Width = 85
        '
        'DataGridTextBoxColumn25
        '
        Me.DataGridTextBoxColumn25.Format = ""
        Me.DataGridTextBoxColumn25.FormatInfo = Nothing
        Me.DataGridTextBoxColumn25.HeaderText = "Menge"
        Me.DataGridTextBoxColumn25.MappingName = "Quantita"
        Me.DataGridTextBoxColumn25.Width = 45
        '
        'DataGridTextBoxColumn26
        '
        Me.DataGridTextBoxColumn26.Format = "0.00"
        Me.DataGridTextBoxColumn26.FormatInfo = Nothing
        Me.DataGridTextBoxColumn26.HeaderText = "Preis"
        Me.DataGridTextBoxColumn26.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn26.Width = 55
        '
        'DataGridTextBoxColumn27
        '
        Me.DataGridTextBoxColumn27.Format = "0.00"
        Me.DataGridTextBoxColumn27.FormatInfo = Nothing
        Me.DataGridTextBoxColumn27.HeaderText = "Betrag"
        Me.DataGridTextBoxColumn27.MappingName = "Importo"
        Me.DataGridTextBoxColumn27.Width = 65
        '
        'DataGridTextBoxColumn28
        '
        Me.DataGridTextBoxColumn28.Format = ""
        Me.DataGridTextBoxColumn28.FormatInfo = Nothing
        Me.DataGridTextBoxColumn28.HeaderText = "Skonto"
        Me.DataGridTextBoxColumn28.MappingName = "Sconto"
        Me.DataGridTextBoxColumn28.Width = 48
        '
        'DataGridComboBoxColumn3
        '
        Me.DataGridComboBoxColumn3.Format = ""
        Me.DataGridComboBoxColumn3.FormatInfo = Nothing
        Me.DataGridComboBoxColumn3.HeaderText = "Kunde"
        Me.DataGridComboBoxColumn3.MappingName = "CliID"
        Me.DataGridComboBoxColumn3.Width = 180
        '
        'DataGridTextBoxColumn30
        '
        Me.DataGridTextBoxColumn30.Format = ""
        Me.DataGridTextBoxColumn30.FormatInfo = Nothing
        Me.DataGridTextBoxColumn30.HeaderText = "Vertreter"
        Me.DataGridTextBoxColumn30.MappingName = "AgenteID"
        Me.DataGridTextBoxColumn30.Width = 95
        '
        'DataGridTextBoxColumn31
        '
        Me.DataGridTextBoxColumn31.Format = "0.00"
        Me.DataGridTextBoxColumn31.FormatInfo = Nothing
        Me.DataGridTextBoxColumn31.HeaderText = "Provision"
        Me.DataGridTextBoxColumn31.MappingName = "Provvigione"
        Me.DataGridTextBoxColumn31.Width = 65
        '
        'DataGridComboBoxColumn4
        '
        Me.DataGridComboBoxColumn4.Format = ""
        Me.DataGridComboBoxColumn4.FormatInfo = Nothing
        Me.DataGridComboBoxColumn4.HeaderText = "Zahlungsbedingung"
        Me.DataGridComboBoxColumn4.MappingName = "PagamentoID"
        Me.DataGridComboBoxColumn4.Width = 95
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "erledigt"
        Me.DataGridBoolColumn1.MappingName = "Evaso"
        Me.DataGridBoolColumn1.Width = 45
        '
        'DataGridTextBoxColumn33
        '
        Me.DataGridTextBoxColumn33.Format = "0.00"
        Me.DataGridTextBoxColumn33.FormatInfo = Nothing
        Me.DataGridTextBoxColumn33.HeaderText = "Zahl.Skonto"
        Me.DataGridTextBoxColumn33.MappingName = "ScontoPag"
        Me.DataGridTextBoxColumn33.Width = 65
        '
        'DataGridTextBoxColumn32
        '
        Me.DataGridTextBoxColumn32.Format = ""
        Me.DataGridTextBoxColumn32.FormatInfo = Nothing
        Me.DataGridTextBoxColumn32.HeaderText = "Kunden Land"
        Me.DataGridTextBoxColumn32.MappingName = "NazioneCli"
        Me.DataGridTextBoxColumn32.Width = 140
        '
        'daSelStatFatture
        '
        Me.daSelStatFatture.SelectCommand = Me.SqlSelectCommand5
        Me.daSelStatFatture.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelStatFatture", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("FatturaID", "FatturaID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso"), New System.Data.Common.DataColumnMapping("ScontoPag", "ScontoPag"), New System.Data.Common.DataColumnMapping("PoolCliID", "PoolCliID"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("ForModID", "ForModID"), New System.Data.Common.DataColumnMapping("ForMisID", "ForMisID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ID", "ID")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = resources.GetString("SqlSelectCommand5.CommandText")
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        Me.SqlSelectCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Data", System.Data.DataRowVersion.Current, "01.01.2020"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Data", System.Data.DataRowVersion.Current, "31.12.2022")})
        '
        'daTabPagamenti
        '
        Me.daTabPagamenti.SelectCommand = Me.SqlSelectCommand6
        Me.daTabPagamenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPagamenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ScontoCond", "ScontoCond"), New System.Data.Common.DataColumnMapping("FineMese", "FineMese"), New System.Data.Common.DataColumnMapping("Bollo", "Bollo"), New System.Data.Common.DataColumnMapping("Scadenze#", "Scadenze#"), New System.Data.Common.DataColumnMapping("GiorniScad1", "GiorniScad1"), New System.Data.Common.DataColumnMapping("GiorniScad2", "GiorniScad2"), New System.Data.Common.DataColumnMapping("GiorniScad3", "GiorniScad3"), New System.Data.Common.DataColumnMapping("GiorniScad4", "GiorniScad4"), New System.Data.Common.DataColumnMapping("RicevutaID", "RicevutaID"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ID, DescIta, DescDeu, DescEng FROM TabPagamenti WHERE (ID = @ID)"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        Me.SqlSelectCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 10, "ID")})
        '
        'GroupSelFattOptions
        '
        Me.GroupSelFattOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSelFattOptions.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupSelFattOptions.Controls.Add(Me.labPagamenti)
        Me.GroupSelFattOptions.Controls.Add(Me.ComboPagamenti)
        Me.GroupSelFattOptions.Location = New System.Drawing.Point(432, 128)
        Me.GroupSelFattOptions.Name = "GroupSelFattOptions"
        Me.GroupSelFattOptions.Size = New System.Drawing.Size(552, 48)
        Me.GroupSelFattOptions.TabIndex = 4
        Me.GroupSelFattOptions.TabStop = False
        Me.GroupSelFattOptions.Text = "Fakturierung Abfrageoptionen"
        '
        'labPagamenti
        '
        Me.labPagamenti.Location = New System.Drawing.Point(8, 16)
        Me.labPagamenti.Name = "labPagamenti"
        Me.labPagamenti.Size = New System.Drawing.Size(80, 24)
        Me.labPagamenti.TabIndex = 15
        Me.labPagamenti.Text = "Z.Bedingung"
        Me.labPagamenti.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPagamenti
        '
        Me.ComboPagamenti.DataSource = Me.DsStat1.TabPagamenti
        Me.ComboPagamenti.DisplayMember = "DescIta"
        Me.ComboPagamenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPagamenti.Location = New System.Drawing.Point(88, 16)
        Me.ComboPagamenti.MaxDropDownItems = 32
        Me.ComboPagamenti.Name = "ComboPagamenti"
        Me.ComboPagamenti.Size = New System.Drawing.Size(192, 21)
        Me.ComboPagamenti.TabIndex = 0
        Me.ComboPagamenti.ValueMember = "ID"
        '
        'GroupSelOrdOptions
        '
        Me.GroupSelOrdOptions.BackColor = System.Drawing.Color.Plum
        Me.GroupSelOrdOptions.Controls.Add(Me.CheckPreparato)
        Me.GroupSelOrdOptions.Location = New System.Drawing.Point(8, 128)
        Me.GroupSelOrdOptions.Name = "GroupSelOrdOptions"
        Me.GroupSelOrdOptions.Size = New System.Drawing.Size(424, 48)
        Me.GroupSelOrdOptions.TabIndex = 3
        Me.GroupSelOrdOptions.TabStop = False
        Me.GroupSelOrdOptions.Text = "Bestellungen Abfrageoptionen"
        '
        'CheckPreparato
        '
        Me.CheckPreparato.Location = New System.Drawing.Point(8, 16)
        Me.CheckPreparato.Name = "CheckPreparato"
        Me.CheckPreparato.Size = New System.Drawing.Size(120, 24)
        Me.CheckPreparato.TabIndex = 1
        Me.CheckPreparato.Text = "Bereitgestellt"
        '
        'txbPwd
        '
        Me.txbPwd.Location = New System.Drawing.Point(280, 264)
        Me.txbPwd.Name = "txbPwd"
        Me.txbPwd.Size = New System.Drawing.Size(100, 21)
        Me.txbPwd.TabIndex = 0
        '
        'PanelTotali
        '
        Me.PanelTotali.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelTotali.BackColor = System.Drawing.Color.DodgerBlue
        Me.PanelTotali.Controls.Add(Me.labTotImportoSco)
        Me.PanelTotali.Controls.Add(Me.Label1)
        Me.PanelTotali.Controls.Add(Me.labTotInfo1)
        Me.PanelTotali.Controls.Add(Me.labTotProvvQEvaso)
        Me.PanelTotali.Controls.Add(Me.labTotImporto)
        Me.PanelTotali.Controls.Add(Me.labTotQuantita)
        Me.PanelTotali.Controls.Add(Me.labInfoTotProvvQE)
        Me.PanelTotali.Location = New System.Drawing.Point(8, 544)
        Me.PanelTotali.Name = "PanelTotali"
        Me.PanelTotali.Size = New System.Drawing.Size(976, 32)
        Me.PanelTotali.TabIndex = 43
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(252, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Valuta Beträge werden nicht umgewandelt!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labTotInfo1
        '
        Me.labTotInfo1.AutoSize = True
        Me.labTotInfo1.Location = New System.Drawing.Point(263, 10)
        Me.labTotInfo1.Name = "labTotInfo1"
        Me.labTotInfo1.Size = New System.Drawing.Size(168, 13)
        Me.labTotInfo1.TabIndex = 3
        Me.labTotInfo1.Text = "Summen:  Mengen, Beträge"
        Me.labTotInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTotProvvQEvaso
        '
        Me.labTotProvvQEvaso.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotProvvQEvaso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotProvvQEvaso.Location = New System.Drawing.Point(880, 5)
        Me.labTotProvvQEvaso.Name = "labTotProvvQEvaso"
        Me.labTotProvvQEvaso.Size = New System.Drawing.Size(92, 23)
        Me.labTotProvvQEvaso.TabIndex = 2
        Me.labTotProvvQEvaso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotImporto
        '
        Me.labTotImporto.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotImporto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotImporto.Location = New System.Drawing.Point(545, 5)
        Me.labTotImporto.Name = "labTotImporto"
        Me.labTotImporto.Size = New System.Drawing.Size(121, 23)
        Me.labTotImporto.TabIndex = 1
        Me.labTotImporto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotQuantita
        '
        Me.labTotQuantita.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotQuantita.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotQuantita.Location = New System.Drawing.Point(437, 5)
        Me.labTotQuantita.Name = "labTotQuantita"
        Me.labTotQuantita.Size = New System.Drawing.Size(105, 23)
        Me.labTotQuantita.TabIndex = 0
        Me.labTotQuantita.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labInfoTotProvvQE
        '
        Me.labInfoTotProvvQE.Location = New System.Drawing.Point(792, 5)
        Me.labInfoTotProvvQE.Name = "labInfoTotProvvQE"
        Me.labInfoTotProvvQE.Size = New System.Drawing.Size(88, 23)
        Me.labInfoTotProvvQE.TabIndex = 44
        Me.labInfoTotProvvQE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'daTabAgenti
        '
        Me.daTabAgenti.SelectCommand = Me.SqlSelectCommand7
        Me.daTabAgenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabAgenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Provvigione1", "Provvigione1"), New System.Data.Common.DataColumnMapping("Provvigione2", "Provvigione2"), New System.Data.Common.DataColumnMapping("Budget", "Budget"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2")})})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT ID, Cognome, Nome, Provvigione1, Provvigione2, Budget, Info1, Info2 FROM " & _
            "TabAgenti"
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        '
        'labTotImportoSco
        '
        Me.labTotImportoSco.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotImportoSco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotImportoSco.Location = New System.Drawing.Point(669, 5)
        Me.labTotImportoSco.Name = "labTotImportoSco"
        Me.labTotImportoSco.Size = New System.Drawing.Size(121, 23)
        Me.labTotImportoSco.TabIndex = 46
        Me.labTotImportoSco.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatDocForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(992, 633)
        Me.Controls.Add(Me.PanelTotali)
        Me.Controls.Add(Me.GroupSelOrdOptions)
        Me.Controls.Add(Me.GroupSelFattOptions)
        Me.Controls.Add(Me.DataGridFattureDetail)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupSetupPage)
        Me.Controls.Add(Me.GroupPrtOptions)
        Me.Controls.Add(Me.DataGridOrdiniDetail)
        Me.Controls.Add(Me.GroupSelOptions)
        Me.Controls.Add(Me.GroupPeriodo)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txbPwd)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "StatDocForm"
        Me.Text = "Auswertungen"
        Me.GroupPeriodo.ResumeLayout(False)
        Me.GroupSelOptions.ResumeLayout(False)
        Me.GroupSelOptions.PerformLayout()
        CType(Me.DsStat1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPrtOptions.ResumeLayout(False)
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSetupPage.ResumeLayout(False)
        CType(Me.DataGridFattureDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewFattureDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSelFattOptions.ResumeLayout(False)
        Me.GroupSelOrdOptions.ResumeLayout(False)
        CType(Me.DataViewStampa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTotali.ResumeLayout(False)
        Me.PanelTotali.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
