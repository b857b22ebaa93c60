Partial Class FattureAutoForm
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FattureAutoForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabFattureAuto = New System.Windows.Forms.TabPage()
        Me.PanelWorkInProgress = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelHelp = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.butAutoFatthelp = New System.Windows.Forms.Button()
        Me.butFattureDirectTest = New System.Windows.Forms.Button()
        Me.CheckVisualizzaMsgTest = New System.Windows.Forms.CheckBox()
        Me.butFattureDirectExecute = New System.Windows.Forms.Button()
        Me.PanelNuovaDataEsecuzione = New System.Windows.Forms.Panel()
        Me.butNuovaDataEsecuzioneOk = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DateTimeNuovaDataEsecuzione = New System.Windows.Forms.DateTimePicker()
        Me.GroupNuoveFattureAuto = New System.Windows.Forms.GroupBox()
        Me.butUndoCreaNuoveFatt = New System.Windows.Forms.Button()
        Me.labFattAutoDaSalvare = New System.Windows.Forms.Label()
        Me.ComboNuoveScadenze = New System.Windows.Forms.ComboBox()
        Me.butCreaNuoveFattureAuto = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.butSalvaFattureAuto = New System.Windows.Forms.Button()
        Me.butCopiaClipboard = New System.Windows.Forms.Button()
        Me.ListBoxResult = New System.Windows.Forms.ListBox()
        Me.GroupSelectFattureAuto = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericMaxAutoFatture = New System.Windows.Forms.NumericUpDown()
        Me.RadioFattAutoAll = New System.Windows.Forms.RadioButton()
        Me.RadioFattAutoChiuse = New System.Windows.Forms.RadioButton()
        Me.RadioFattAutoAperte = New System.Windows.Forms.RadioButton()
        Me.butReloadData = New System.Windows.Forms.Button()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.ComboClienti = New System.Windows.Forms.ComboBox()
        Me.ClientiBindingSource2 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsFatture1 = New Fatture.dsFatture()
        Me.ComboScadenze = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LabListFattAutoCaption = New System.Windows.Forms.Label()
        Me.DataGridVFattureAuto = New System.Windows.Forms.DataGridView()
        Me.DataEsecuzioneDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FatturaNumeroDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDataGridVComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ClientiBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContrattoIDDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelezionatoDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FatturaIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartiCliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PeriodicitaDataGridVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextFattureAuto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AuftragLöschenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleAufträgeLöschenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RechnungsdatumÄndernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FattureAutoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPianoFatture = New System.Windows.Forms.TabPage()
        Me.GroupRicercaCliente = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txbRicercaCliNome = New System.Windows.Forms.TextBox()
        Me.labRicercaCliente = New System.Windows.Forms.Label()
        Me.butAnnRicerca = New System.Windows.Forms.Button()
        Me.txbRicercaCliNum = New System.Windows.Forms.TextBox()
        Me.labPianoFatturazioneDaSalvare = New System.Windows.Forms.Label()
        Me.labDataGridPiano = New System.Windows.Forms.Label()
        Me.LabPianoFatturazione = New System.Windows.Forms.Label()
        Me.butSalvaPiano = New System.Windows.Forms.Button()
        Me.labDataGridPianoDetail = New System.Windows.Forms.Label()
        Me.DataGridVPianoDetail = New System.Windows.Forms.DataGridView()
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContrattoIDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextPianoDetail = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RechnungszeileLöschenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PianoFattDetailBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridVPianoFatt = New System.Windows.Forms.DataGridView()
        Me.CliIDDataGridVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ClientiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContrattoIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataInizioDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContentImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.PeriodicitaDataGridViewComboBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GiorniNotificaDataGridVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsRIDDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.isAttivoDataGridVCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.RidInfoDataGridViewComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.NumOrdineAcqDataGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataOrdineAcqDataGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodiceCUPDataGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodiceCIGDataGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataUltimoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextPiano = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FakturierungsplanLöschenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorwTageUebertragenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PianoFatturazioneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabLogFattAuto = New System.Windows.Forms.TabPage()
        Me.GroupLogsSelect = New System.Windows.Forms.GroupBox()
        Me.RadioProtNoPdf = New System.Windows.Forms.RadioButton()
        Me.RadioProtTestate = New System.Windows.Forms.RadioButton()
        Me.labDataProtDa = New System.Windows.Forms.Label()
        Me.DateTimeProtDa = New System.Windows.Forms.DateTimePicker()
        Me.labDataProtA = New System.Windows.Forms.Label()
        Me.DateTimeProtA = New System.Windows.Forms.DateTimePicker()
        Me.RadioProtCustom = New System.Windows.Forms.RadioButton()
        Me.RadioProtWarnings = New System.Windows.Forms.RadioButton()
        Me.RadioProtErrors = New System.Windows.Forms.RadioButton()
        Me.RadioProtScadTestate = New System.Windows.Forms.RadioButton()
        Me.RadioProtScadEmesse = New System.Windows.Forms.RadioButton()
        Me.RadioProtEmesse = New System.Windows.Forms.RadioButton()
        Me.RadioProtAll = New System.Windows.Forms.RadioButton()
        Me.butLoadLogs = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ListBoxLogs = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabImpostAutoFatt = New System.Windows.Forms.TabPage()
        Me.GroupImpost = New System.Windows.Forms.GroupBox()
        Me.GroupImpostAutoFatt = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txbAutoFattCaricaPeriodo = New System.Windows.Forms.TextBox()
        Me.CheckAutoFattEsecuzioneAuto = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericAutoFattMaxGiorniAnti = New System.Windows.Forms.NumericUpDown()
        Me.CheckAutoFattEsecuzInTest = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckAutoFattEsecuzAnticipata = New System.Windows.Forms.CheckBox()
        Me.GroupImpostPiano = New System.Windows.Forms.GroupBox()
        Me.NumericAutoFattGiorniDopoScad = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.RadioKundeAlsVertrag = New System.Windows.Forms.RadioButton()
        Me.RadioKundePlusVertrag = New System.Windows.Forms.RadioButton()
        Me.txbAutoFattScadenze = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericAutoFattGiornoNotifica = New System.Windows.Forms.NumericUpDown()
        Me.GroupImpostRID = New System.Windows.Forms.GroupBox()
        Me.txbRidCaricaPeriodo = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txbRidRootDirectory = New System.Windows.Forms.TextBox()
        Me.butRidRootDirOk = New System.Windows.Forms.Button()
        Me.labRidRootDirectory = New System.Windows.Forms.Label()
        Me.NumericRidGiorniDataScadenza = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.butSalvaImpost = New System.Windows.Forms.Button()
        Me.butSetDefaultImpost = New System.Windows.Forms.Button()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.PianoFatturazioneTableAdapter = New Fatture.dsFattureTableAdapters.PianoFatturazioneTableAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter()
        Me.PianoFattDetailTableAdapter = New Fatture.dsFattureTableAdapters.PianoFattDetailTableAdapter()
        Me.ImageButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.daSelArt = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.FattureAutoTableAdapter = New Fatture.dsFattureTableAdapters.FattureAutoTableAdapter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabFattureAuto.SuspendLayout()
        Me.PanelWorkInProgress.SuspendLayout()
        Me.PanelHelp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelNuovaDataEsecuzione.SuspendLayout()
        Me.GroupNuoveFattureAuto.SuspendLayout()
        Me.GroupSelectFattureAuto.SuspendLayout()
        CType(Me.NumericMaxAutoFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientiBindingSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVFattureAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientiBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextFattureAuto.SuspendLayout()
        CType(Me.FattureAutoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPianoFatture.SuspendLayout()
        Me.GroupRicercaCliente.SuspendLayout()
        CType(Me.DataGridVPianoDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextPianoDetail.SuspendLayout()
        CType(Me.PianoFattDetailBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVPianoFatt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextPiano.SuspendLayout()
        CType(Me.PianoFatturazioneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLogFattAuto.SuspendLayout()
        Me.GroupLogsSelect.SuspendLayout()
        Me.TabImpostAutoFatt.SuspendLayout()
        Me.GroupImpost.SuspendLayout()
        Me.GroupImpostAutoFatt.SuspendLayout()
        CType(Me.NumericAutoFattMaxGiorniAnti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupImpostPiano.SuspendLayout()
        CType(Me.NumericAutoFattGiorniDopoScad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericAutoFattGiornoNotifica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupImpostRID.SuspendLayout()
        CType(Me.NumericRidGiorniDataScadenza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabFattureAuto)
        Me.TabControl1.Controls.Add(Me.TabPianoFatture)
        Me.TabControl1.Controls.Add(Me.TabLogFattAuto)
        Me.TabControl1.Controls.Add(Me.TabImpostAutoFatt)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1062, 703)
        Me.TabControl1.TabIndex = 0
        '
        'TabFattureAuto
        '
        Me.TabFattureAuto.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.TabFattureAuto.Controls.Add(Me.PanelWorkInProgress)
        Me.TabFattureAuto.Controls.Add(Me.PanelHelp)
        Me.TabFattureAuto.Controls.Add(Me.GroupBox1)
        Me.TabFattureAuto.Controls.Add(Me.PanelNuovaDataEsecuzione)
        Me.TabFattureAuto.Controls.Add(Me.GroupNuoveFattureAuto)
        Me.TabFattureAuto.Controls.Add(Me.butCopiaClipboard)
        Me.TabFattureAuto.Controls.Add(Me.ListBoxResult)
        Me.TabFattureAuto.Controls.Add(Me.GroupSelectFattureAuto)
        Me.TabFattureAuto.Controls.Add(Me.LabListFattAutoCaption)
        Me.TabFattureAuto.Controls.Add(Me.DataGridVFattureAuto)
        Me.TabFattureAuto.Controls.Add(Me.Label4)
        Me.TabFattureAuto.Location = New System.Drawing.Point(4, 22)
        Me.TabFattureAuto.Name = "TabFattureAuto"
        Me.TabFattureAuto.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFattureAuto.Size = New System.Drawing.Size(1054, 677)
        Me.TabFattureAuto.TabIndex = 0
        Me.TabFattureAuto.Text = "Fakturierungsaufträge"
        '
        'PanelWorkInProgress
        '
        Me.PanelWorkInProgress.Controls.Add(Me.Label5)
        Me.PanelWorkInProgress.Location = New System.Drawing.Point(204, 368)
        Me.PanelWorkInProgress.Name = "PanelWorkInProgress"
        Me.PanelWorkInProgress.Size = New System.Drawing.Size(660, 90)
        Me.PanelWorkInProgress.TabIndex = 20
        Me.PanelWorkInProgress.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(630, 60)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Automatische Fakturierung in Ausarbeitung ..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Dies" & _
            "e Operation kann länger dauern: bitte warten Sie, bis dieses Fenster geschlossen " & _
            "wird)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelHelp
        '
        Me.PanelHelp.Controls.Add(Me.Label15)
        Me.PanelHelp.Location = New System.Drawing.Point(20, 510)
        Me.PanelHelp.Name = "PanelHelp"
        Me.PanelHelp.Size = New System.Drawing.Size(788, 148)
        Me.PanelHelp.TabIndex = 19
        Me.PanelHelp.Visible = False
        '
        'Label15
        '
        Me.Label15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.LemonChiffon
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(14, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(759, 118)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = resources.GetString("Label15.Text")
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.butAutoFatthelp)
        Me.GroupBox1.Controls.Add(Me.butFattureDirectTest)
        Me.GroupBox1.Controls.Add(Me.CheckVisualizzaMsgTest)
        Me.GroupBox1.Controls.Add(Me.butFattureDirectExecute)
        Me.GroupBox1.Location = New System.Drawing.Point(827, 493)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(219, 143)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Manuelle Ausführung der Aufträge"
        '
        'butAutoFatthelp
        '
        Me.butAutoFatthelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butAutoFatthelp.Image = CType(resources.GetObject("butAutoFatthelp.Image"), System.Drawing.Image)
        Me.butAutoFatthelp.Location = New System.Drawing.Point(187, 66)
        Me.butAutoFatthelp.Name = "butAutoFatthelp"
        Me.butAutoFatthelp.Size = New System.Drawing.Size(26, 24)
        Me.butAutoFatthelp.TabIndex = 18
        Me.butAutoFatthelp.UseVisualStyleBackColor = True
        '
        'butFattureDirectTest
        '
        Me.butFattureDirectTest.Location = New System.Drawing.Point(6, 20)
        Me.butFattureDirectTest.Name = "butFattureDirectTest"
        Me.butFattureDirectTest.Size = New System.Drawing.Size(207, 44)
        Me.butFattureDirectTest.TabIndex = 11
        Me.butFattureDirectTest.Text = "Automatische Fakturierung testen"
        Me.ToolTip1.SetToolTip(Me.butFattureDirectTest, resources.GetString("butFattureDirectTest.ToolTip"))
        Me.butFattureDirectTest.UseVisualStyleBackColor = True
        '
        'CheckVisualizzaMsgTest
        '
        Me.CheckVisualizzaMsgTest.AutoSize = True
        Me.CheckVisualizzaMsgTest.Location = New System.Drawing.Point(6, 69)
        Me.CheckVisualizzaMsgTest.Name = "CheckVisualizzaMsgTest"
        Me.CheckVisualizzaMsgTest.Size = New System.Drawing.Size(167, 17)
        Me.CheckVisualizzaMsgTest.TabIndex = 17
        Me.CheckVisualizzaMsgTest.Text = "Testmeldungen anzeigen"
        Me.ToolTip1.SetToolTip(Me.CheckVisualizzaMsgTest, "Testmeldungen auch beim Ausführen der automatischen Fakturierung anzeigen/protoko" & _
                "llieren")
        Me.CheckVisualizzaMsgTest.UseVisualStyleBackColor = True
        '
        'butFattureDirectExecute
        '
        Me.butFattureDirectExecute.Location = New System.Drawing.Point(6, 92)
        Me.butFattureDirectExecute.Name = "butFattureDirectExecute"
        Me.butFattureDirectExecute.Size = New System.Drawing.Size(207, 44)
        Me.butFattureDirectExecute.TabIndex = 14
        Me.butFattureDirectExecute.Text = "Automatische Fakturierung ausführen"
        Me.ToolTip1.SetToolTip(Me.butFattureDirectExecute, resources.GetString("butFattureDirectExecute.ToolTip"))
        Me.butFattureDirectExecute.UseVisualStyleBackColor = True
        '
        'PanelNuovaDataEsecuzione
        '
        Me.PanelNuovaDataEsecuzione.Controls.Add(Me.butNuovaDataEsecuzioneOk)
        Me.PanelNuovaDataEsecuzione.Controls.Add(Me.Label11)
        Me.PanelNuovaDataEsecuzione.Controls.Add(Me.DateTimeNuovaDataEsecuzione)
        Me.PanelNuovaDataEsecuzione.Location = New System.Drawing.Point(415, 261)
        Me.PanelNuovaDataEsecuzione.Name = "PanelNuovaDataEsecuzione"
        Me.PanelNuovaDataEsecuzione.Size = New System.Drawing.Size(218, 114)
        Me.PanelNuovaDataEsecuzione.TabIndex = 16
        '
        'butNuovaDataEsecuzioneOk
        '
        Me.butNuovaDataEsecuzioneOk.Location = New System.Drawing.Point(158, 69)
        Me.butNuovaDataEsecuzioneOk.Name = "butNuovaDataEsecuzioneOk"
        Me.butNuovaDataEsecuzioneOk.Size = New System.Drawing.Size(36, 23)
        Me.butNuovaDataEsecuzioneOk.TabIndex = 13
        Me.butNuovaDataEsecuzioneOk.Text = "OK"
        Me.butNuovaDataEsecuzioneOk.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(23, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(171, 45)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Geben Sie hier das neue Fakturierungsdatum für alle gewählten Aufträge ein"
        '
        'DateTimeNuovaDataEsecuzione
        '
        Me.DateTimeNuovaDataEsecuzione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeNuovaDataEsecuzione.Location = New System.Drawing.Point(26, 71)
        Me.DateTimeNuovaDataEsecuzione.Name = "DateTimeNuovaDataEsecuzione"
        Me.DateTimeNuovaDataEsecuzione.Size = New System.Drawing.Size(114, 21)
        Me.DateTimeNuovaDataEsecuzione.TabIndex = 11
        '
        'GroupNuoveFattureAuto
        '
        Me.GroupNuoveFattureAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupNuoveFattureAuto.Controls.Add(Me.butUndoCreaNuoveFatt)
        Me.GroupNuoveFattureAuto.Controls.Add(Me.labFattAutoDaSalvare)
        Me.GroupNuoveFattureAuto.Controls.Add(Me.ComboNuoveScadenze)
        Me.GroupNuoveFattureAuto.Controls.Add(Me.butCreaNuoveFattureAuto)
        Me.GroupNuoveFattureAuto.Controls.Add(Me.Label8)
        Me.GroupNuoveFattureAuto.Controls.Add(Me.butSalvaFattureAuto)
        Me.GroupNuoveFattureAuto.Location = New System.Drawing.Point(604, 47)
        Me.GroupNuoveFattureAuto.Name = "GroupNuoveFattureAuto"
        Me.GroupNuoveFattureAuto.Size = New System.Drawing.Size(442, 101)
        Me.GroupNuoveFattureAuto.TabIndex = 15
        Me.GroupNuoveFattureAuto.TabStop = False
        Me.GroupNuoveFattureAuto.Text = "Neue Aufträge"
        '
        'butUndoCreaNuoveFatt
        '
        Me.butUndoCreaNuoveFatt.BackgroundImage = CType(resources.GetObject("butUndoCreaNuoveFatt.BackgroundImage"), System.Drawing.Image)
        Me.butUndoCreaNuoveFatt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butUndoCreaNuoveFatt.Location = New System.Drawing.Point(9, 44)
        Me.butUndoCreaNuoveFatt.Name = "butUndoCreaNuoveFatt"
        Me.butUndoCreaNuoveFatt.Size = New System.Drawing.Size(34, 32)
        Me.butUndoCreaNuoveFatt.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.butUndoCreaNuoveFatt, "Änderungen rückgängig machen")
        Me.butUndoCreaNuoveFatt.UseVisualStyleBackColor = True
        '
        'labFattAutoDaSalvare
        '
        Me.labFattAutoDaSalvare.BackColor = System.Drawing.Color.DarkOrange
        Me.labFattAutoDaSalvare.Location = New System.Drawing.Point(49, 72)
        Me.labFattAutoDaSalvare.Name = "labFattAutoDaSalvare"
        Me.labFattAutoDaSalvare.Size = New System.Drawing.Size(387, 21)
        Me.labFattAutoDaSalvare.TabIndex = 11
        Me.labFattAutoDaSalvare.Text = "Aufträge wurden geändert aber nicht gespeichert"
        Me.labFattAutoDaSalvare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.labFattAutoDaSalvare, "Änderungen müssen noch gespeichert werden")
        '
        'ComboNuoveScadenze
        '
        Me.ComboNuoveScadenze.FormattingEnabled = True
        ' The dates show as short dates (as .NET's date converter shows a date without time; Mono's
        ' combo box would add the time): the code compares the text with ToShortDateString.
        Me.ComboNuoveScadenze.FormatString = "d"
        Me.ComboNuoveScadenze.Location = New System.Drawing.Point(200, 17)
        Me.ComboNuoveScadenze.Name = "ComboNuoveScadenze"
        Me.ComboNuoveScadenze.Size = New System.Drawing.Size(100, 21)
        Me.ComboNuoveScadenze.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ComboNuoveScadenze, "Wähle das Datum, mit welchem die neuen Aufträge erstellt werden sollen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit 'Aufträg" & _
            "e neu erstellen und aktualisieren' werden die Aufträge erstellt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Anschl" & _
            "ießend müssen sie noch gespeichert werden.")
        '
        'butCreaNuoveFattureAuto
        '
        Me.butCreaNuoveFattureAuto.Location = New System.Drawing.Point(49, 44)
        Me.butCreaNuoveFattureAuto.Name = "butCreaNuoveFattureAuto"
        Me.butCreaNuoveFattureAuto.Size = New System.Drawing.Size(251, 23)
        Me.butCreaNuoveFattureAuto.TabIndex = 6
        Me.butCreaNuoveFattureAuto.Text = "Aufträge neu erstellen und aktualisieren"
        Me.ToolTip1.SetToolTip(Me.butCreaNuoveFattureAuto, "Diese Funktion erstellt Neue und zugleich aktualisiert sie vorhandene Aufträge." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die" & _
            " Änderungen werden nicht sofort gespeichert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speichern Sie die Liste nachd" & _
            "em Sie die Einträge kontrolliert haben.")
        Me.butCreaNuoveFattureAuto.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(159, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Nächste Aufträge Fälligkeit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'butSalvaFattureAuto
        '
        Me.butSalvaFattureAuto.Location = New System.Drawing.Point(306, 17)
        Me.butSalvaFattureAuto.Name = "butSalvaFattureAuto"
        Me.butSalvaFattureAuto.Size = New System.Drawing.Size(130, 50)
        Me.butSalvaFattureAuto.TabIndex = 10
        Me.butSalvaFattureAuto.Text = "Fakturierungs Aufträge speichern"
        Me.butSalvaFattureAuto.UseVisualStyleBackColor = True
        '
        'butCopiaClipboard
        '
        Me.butCopiaClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCopiaClipboard.Location = New System.Drawing.Point(827, 644)
        Me.butCopiaClipboard.Name = "butCopiaClipboard"
        Me.butCopiaClipboard.Size = New System.Drawing.Size(219, 23)
        Me.butCopiaClipboard.TabIndex = 13
        Me.butCopiaClipboard.Text = "Meldungen in Clipboard kopieren"
        Me.butCopiaClipboard.UseVisualStyleBackColor = True
        '
        'ListBoxResult
        '
        Me.ListBoxResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxResult.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxResult.FormattingEnabled = True
        Me.ListBoxResult.HorizontalScrollbar = True
        Me.ListBoxResult.Location = New System.Drawing.Point(8, 494)
        Me.ListBoxResult.Name = "ListBoxResult"
        Me.ListBoxResult.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxResult.Size = New System.Drawing.Size(813, 173)
        Me.ListBoxResult.TabIndex = 12
        '
        'GroupSelectFattureAuto
        '
        Me.GroupSelectFattureAuto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSelectFattureAuto.Controls.Add(Me.Label2)
        Me.GroupSelectFattureAuto.Controls.Add(Me.NumericMaxAutoFatture)
        Me.GroupSelectFattureAuto.Controls.Add(Me.RadioFattAutoAll)
        Me.GroupSelectFattureAuto.Controls.Add(Me.RadioFattAutoChiuse)
        Me.GroupSelectFattureAuto.Controls.Add(Me.RadioFattAutoAperte)
        Me.GroupSelectFattureAuto.Controls.Add(Me.butReloadData)
        Me.GroupSelectFattureAuto.Controls.Add(Me.labDataDa)
        Me.GroupSelectFattureAuto.Controls.Add(Me.DateTimeDa)
        Me.GroupSelectFattureAuto.Controls.Add(Me.ComboClienti)
        Me.GroupSelectFattureAuto.Controls.Add(Me.ComboScadenze)
        Me.GroupSelectFattureAuto.Controls.Add(Me.Label9)
        Me.GroupSelectFattureAuto.Controls.Add(Me.Label7)
        Me.GroupSelectFattureAuto.Location = New System.Drawing.Point(11, 47)
        Me.GroupSelectFattureAuto.Name = "GroupSelectFattureAuto"
        Me.GroupSelectFattureAuto.Size = New System.Drawing.Size(587, 101)
        Me.GroupSelectFattureAuto.TabIndex = 9
        Me.GroupSelectFattureAuto.TabStop = False
        Me.GroupSelectFattureAuto.Text = "Fakturierungsaufträge Auswahl"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(382, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Maximal Rechn. austellen"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'NumericMaxAutoFatture
        '
        Me.NumericMaxAutoFatture.Location = New System.Drawing.Point(536, 73)
        Me.NumericMaxAutoFatture.Name = "NumericMaxAutoFatture"
        Me.NumericMaxAutoFatture.Size = New System.Drawing.Size(45, 21)
        Me.NumericMaxAutoFatture.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.NumericMaxAutoFatture, resources.GetString("NumericMaxAutoFatture.ToolTip"))
        '
        'RadioFattAutoAll
        '
        Me.RadioFattAutoAll.AutoSize = True
        Me.RadioFattAutoAll.Location = New System.Drawing.Point(9, 74)
        Me.RadioFattAutoAll.Name = "RadioFattAutoAll"
        Me.RadioFattAutoAll.Size = New System.Drawing.Size(98, 17)
        Me.RadioFattAutoAll.TabIndex = 14
        Me.RadioFattAutoAll.TabStop = True
        Me.RadioFattAutoAll.Text = "alle Aufträge"
        Me.RadioFattAutoAll.UseVisualStyleBackColor = True
        '
        'RadioFattAutoChiuse
        '
        Me.RadioFattAutoChiuse.AutoSize = True
        Me.RadioFattAutoChiuse.Location = New System.Drawing.Point(233, 74)
        Me.RadioFattAutoChiuse.Name = "RadioFattAutoChiuse"
        Me.RadioFattAutoChiuse.Size = New System.Drawing.Size(138, 17)
        Me.RadioFattAutoChiuse.TabIndex = 13
        Me.RadioFattAutoChiuse.TabStop = True
        Me.RadioFattAutoChiuse.Text = "fakturierte Aufträge"
        Me.ToolTip1.SetToolTip(Me.RadioFattAutoChiuse, "entfernt andere Auswahl")
        Me.RadioFattAutoChiuse.UseVisualStyleBackColor = True
        '
        'RadioFattAutoAperte
        '
        Me.RadioFattAutoAperte.AutoSize = True
        Me.RadioFattAutoAperte.Location = New System.Drawing.Point(113, 74)
        Me.RadioFattAutoAperte.Name = "RadioFattAutoAperte"
        Me.RadioFattAutoAperte.Size = New System.Drawing.Size(114, 17)
        Me.RadioFattAutoAperte.TabIndex = 12
        Me.RadioFattAutoAperte.TabStop = True
        Me.RadioFattAutoAperte.Text = "offene Aufträge"
        Me.ToolTip1.SetToolTip(Me.RadioFattAutoAperte, "entfernt andere Auswahl")
        Me.RadioFattAutoAperte.UseVisualStyleBackColor = True
        '
        'butReloadData
        '
        Me.butReloadData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butReloadData.Location = New System.Drawing.Point(446, 18)
        Me.butReloadData.Name = "butReloadData"
        Me.butReloadData.Size = New System.Drawing.Size(135, 23)
        Me.butReloadData.TabIndex = 11
        Me.butReloadData.Text = "Aufträge neu laden"
        Me.butReloadData.UseVisualStyleBackColor = True
        '
        'labDataDa
        '
        Me.labDataDa.AutoSize = True
        Me.labDataDa.Location = New System.Drawing.Point(6, 23)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(150, 13)
        Me.labDataDa.TabIndex = 7
        Me.labDataDa.Text = "Fakturierungsaufträge ab"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(193, 18)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(101, 21)
        Me.DateTimeDa.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.DateTimeDa, "Lade Fakturierungsaufträge ab diesem Datum")
        '
        'ComboClienti
        '
        Me.ComboClienti.DataSource = Me.ClientiBindingSource2
        Me.ComboClienti.DisplayMember = "RagioneSoc"
        Me.ComboClienti.FormattingEnabled = True
        Me.ComboClienti.Location = New System.Drawing.Point(303, 46)
        Me.ComboClienti.Name = "ComboClienti"
        Me.ComboClienti.Size = New System.Drawing.Size(278, 21)
        Me.ComboClienti.TabIndex = 4
        Me.ComboClienti.ValueMember = "ID"
        '
        'ClientiBindingSource2
        '
        Me.ClientiBindingSource2.DataMember = "Clienti"
        Me.ClientiBindingSource2.DataSource = Me.DsFatture1
        '
        'DsFatture1
        '
        Me.DsFatture1.DataSetName = "dsFatture"
        Me.DsFatture1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsFatture1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ComboScadenze
        '
        Me.ComboScadenze.FormattingEnabled = True
        Me.ComboScadenze.FormatString = "d"
        Me.ComboScadenze.Location = New System.Drawing.Point(193, 46)
        Me.ComboScadenze.Name = "ComboScadenze"
        Me.ComboScadenze.Size = New System.Drawing.Size(101, 21)
        Me.ComboScadenze.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ComboScadenze, "Um Fakturierungsaufträge zu testen oder auszuführen, muss ein Datum gewählt werde" & _
                "n")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(300, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(127, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Aufträge des Kunden"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(180, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Wähle ein Fakturierungsdatum"
        Me.ToolTip1.SetToolTip(Me.Label7, "Um Fakturierungsaufträge zu testen oder auszuführen, muss ein Datum gewählt werde" & _
                "n")
        '
        'LabListFattAutoCaption
        '
        Me.LabListFattAutoCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabListFattAutoCaption.BackColor = System.Drawing.SystemColors.ControlDark
        Me.LabListFattAutoCaption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabListFattAutoCaption.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabListFattAutoCaption.Location = New System.Drawing.Point(8, 151)
        Me.LabListFattAutoCaption.Name = "LabListFattAutoCaption"
        Me.LabListFattAutoCaption.Size = New System.Drawing.Size(1038, 21)
        Me.LabListFattAutoCaption.TabIndex = 8
        Me.LabListFattAutoCaption.Text = "Liste der Fakturierungsaufträge"
        Me.LabListFattAutoCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridVFattureAuto
        '
        Me.DataGridVFattureAuto.AllowUserToAddRows = False
        Me.DataGridVFattureAuto.AllowUserToDeleteRows = False
        Me.DataGridVFattureAuto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVFattureAuto.AutoGenerateColumns = False
        Me.DataGridVFattureAuto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVFattureAuto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataEsecuzioneDataGridViewTextBoxColumn, Me.FatturaNumeroDataGridViewTextBoxColumn, Me.CliIDDataGridVComboBoxColumn1, Me.ContrattoIDDataGridViewTextBoxColumn2, Me.ImportoDataGridViewTextBoxColumn, Me.SelezionatoDataGridViewCheckBoxColumn, Me.FatturaIDDataGridViewTextBoxColumn, Me.PartiCliIDDataGridViewTextBoxColumn, Me.PeriodicitaDataGridVTextBoxColumn})
        Me.DataGridVFattureAuto.ContextMenuStrip = Me.ContextFattureAuto
        Me.DataGridVFattureAuto.DataSource = Me.FattureAutoBindingSource
        Me.DataGridVFattureAuto.Location = New System.Drawing.Point(8, 172)
        Me.DataGridVFattureAuto.Name = "DataGridVFattureAuto"
        Me.DataGridVFattureAuto.Size = New System.Drawing.Size(1038, 316)
        Me.DataGridVFattureAuto.TabIndex = 7
        '
        'DataEsecuzioneDataGridViewTextBoxColumn
        '
        Me.DataEsecuzioneDataGridViewTextBoxColumn.DataPropertyName = "DataEsecuzione"
        Me.DataEsecuzioneDataGridViewTextBoxColumn.HeaderText = "Fakturierung Datum"
        Me.DataEsecuzioneDataGridViewTextBoxColumn.Name = "DataEsecuzioneDataGridViewTextBoxColumn"
        Me.DataEsecuzioneDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataEsecuzioneDataGridViewTextBoxColumn.ToolTipText = "An diesem Datum wird die Rechnung ausgestellt"
        Me.DataEsecuzioneDataGridViewTextBoxColumn.Width = 86
        '
        'FatturaNumeroDataGridViewTextBoxColumn
        '
        Me.FatturaNumeroDataGridViewTextBoxColumn.DataPropertyName = "FatturaNumero"
        Me.FatturaNumeroDataGridViewTextBoxColumn.HeaderText = "Rechnung Nummer"
        Me.FatturaNumeroDataGridViewTextBoxColumn.Name = "FatturaNumeroDataGridViewTextBoxColumn"
        Me.FatturaNumeroDataGridViewTextBoxColumn.ReadOnly = True
        Me.FatturaNumeroDataGridViewTextBoxColumn.ToolTipText = "Die Rechnungsnummer wird erst nach Ausstellung der Rechnung angezeigt"
        '
        'CliIDDataGridVComboBoxColumn1
        '
        Me.CliIDDataGridVComboBoxColumn1.DataPropertyName = "CliID"
        Me.CliIDDataGridVComboBoxColumn1.DataSource = Me.ClientiBindingSource1
        Me.CliIDDataGridVComboBoxColumn1.DisplayMember = "RagioneSoc"
        Me.CliIDDataGridVComboBoxColumn1.HeaderText = "Kunde"
        Me.CliIDDataGridVComboBoxColumn1.Name = "CliIDDataGridVComboBoxColumn1"
        Me.CliIDDataGridVComboBoxColumn1.ReadOnly = True
        Me.CliIDDataGridVComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CliIDDataGridVComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CliIDDataGridVComboBoxColumn1.ValueMember = "ID"
        Me.CliIDDataGridVComboBoxColumn1.Width = 340
        '
        'ClientiBindingSource1
        '
        Me.ClientiBindingSource1.DataMember = "Clienti"
        Me.ClientiBindingSource1.DataSource = Me.DsFatture1
        '
        'ContrattoIDDataGridViewTextBoxColumn2
        '
        Me.ContrattoIDDataGridViewTextBoxColumn2.DataPropertyName = "ContrattoID"
        Me.ContrattoIDDataGridViewTextBoxColumn2.HeaderText = "Vertrag Nummer"
        Me.ContrattoIDDataGridViewTextBoxColumn2.Name = "ContrattoIDDataGridViewTextBoxColumn2"
        Me.ContrattoIDDataGridViewTextBoxColumn2.ReadOnly = True
        Me.ContrattoIDDataGridViewTextBoxColumn2.Width = 140
        '
        'ImportoDataGridViewTextBoxColumn
        '
        Me.ImportoDataGridViewTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "C2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.ImportoDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn.Name = "ImportoDataGridViewTextBoxColumn"
        Me.ImportoDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SelezionatoDataGridViewCheckBoxColumn
        '
        Me.SelezionatoDataGridViewCheckBoxColumn.DataPropertyName = "Selezionato"
        Me.SelezionatoDataGridViewCheckBoxColumn.HeaderText = "Auszustellen"
        Me.SelezionatoDataGridViewCheckBoxColumn.Name = "SelezionatoDataGridViewCheckBoxColumn"
        Me.SelezionatoDataGridViewCheckBoxColumn.ToolTipText = "Diesen Auftrag aktivieren oder ausschliessen"
        Me.SelezionatoDataGridViewCheckBoxColumn.Width = 90
        '
        'FatturaIDDataGridViewTextBoxColumn
        '
        Me.FatturaIDDataGridViewTextBoxColumn.DataPropertyName = "FatturaID"
        Me.FatturaIDDataGridViewTextBoxColumn.HeaderText = "RechungID"
        Me.FatturaIDDataGridViewTextBoxColumn.Name = "FatturaIDDataGridViewTextBoxColumn"
        Me.FatturaIDDataGridViewTextBoxColumn.Visible = False
        Me.FatturaIDDataGridViewTextBoxColumn.Width = 80
        '
        'PartiCliIDDataGridViewTextBoxColumn
        '
        Me.PartiCliIDDataGridViewTextBoxColumn.DataPropertyName = "PartiCliID"
        Me.PartiCliIDDataGridViewTextBoxColumn.HeaderText = "PartiCliID"
        Me.PartiCliIDDataGridViewTextBoxColumn.Name = "PartiCliIDDataGridViewTextBoxColumn"
        Me.PartiCliIDDataGridViewTextBoxColumn.Visible = False
        Me.PartiCliIDDataGridViewTextBoxColumn.Width = 80
        '
        'PeriodicitaDataGridVTextBoxColumn
        '
        Me.PeriodicitaDataGridVTextBoxColumn.DataPropertyName = "Periodicita"
        Me.PeriodicitaDataGridVTextBoxColumn.HeaderText = "Rechnung-Fälligkeiten"
        Me.PeriodicitaDataGridVTextBoxColumn.Name = "PeriodicitaDataGridVTextBoxColumn"
        Me.PeriodicitaDataGridVTextBoxColumn.ReadOnly = True
        Me.PeriodicitaDataGridVTextBoxColumn.Visible = False
        Me.PeriodicitaDataGridVTextBoxColumn.Width = 200
        '
        'ContextFattureAuto
        '
        Me.ContextFattureAuto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuftragLöschenMenuItem, Me.AlleAufträgeLöschenMenuItem, Me.RechnungsdatumÄndernMenuItem})
        Me.ContextFattureAuto.Name = "ContextFattureAuto"
        Me.ContextFattureAuto.Size = New System.Drawing.Size(246, 70)
        '
        'AuftragLöschenMenuItem
        '
        Me.AuftragLöschenMenuItem.Image = CType(resources.GetObject("AuftragLöschenMenuItem.Image"), System.Drawing.Image)
        Me.AuftragLöschenMenuItem.Name = "AuftragLöschenMenuItem"
        Me.AuftragLöschenMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.AuftragLöschenMenuItem.Text = "Diesen Auftrag löschen"
        '
        'AlleAufträgeLöschenMenuItem
        '
        Me.AlleAufträgeLöschenMenuItem.Image = CType(resources.GetObject("AlleAufträgeLöschenMenuItem.Image"), System.Drawing.Image)
        Me.AlleAufträgeLöschenMenuItem.Name = "AlleAufträgeLöschenMenuItem"
        Me.AlleAufträgeLöschenMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.AlleAufträgeLöschenMenuItem.Text = "Alle sichtbaren Aufträge löschen"
        '
        'RechnungsdatumÄndernMenuItem
        '
        Me.RechnungsdatumÄndernMenuItem.Image = CType(resources.GetObject("RechnungsdatumÄndernMenuItem.Image"), System.Drawing.Image)
        Me.RechnungsdatumÄndernMenuItem.Name = "RechnungsdatumÄndernMenuItem"
        Me.RechnungsdatumÄndernMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.RechnungsdatumÄndernMenuItem.Text = "Fakturierungsdatum ändern"
        '
        'FattureAutoBindingSource
        '
        Me.FattureAutoBindingSource.DataMember = "FattureAuto"
        Me.FattureAutoBindingSource.DataSource = Me.DsFatture1
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1048, 41)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPianoFatture
        '
        Me.TabPianoFatture.BackColor = System.Drawing.Color.Khaki
        Me.TabPianoFatture.Controls.Add(Me.GroupRicercaCliente)
        Me.TabPianoFatture.Controls.Add(Me.labPianoFatturazioneDaSalvare)
        Me.TabPianoFatture.Controls.Add(Me.labDataGridPiano)
        Me.TabPianoFatture.Controls.Add(Me.LabPianoFatturazione)
        Me.TabPianoFatture.Controls.Add(Me.butSalvaPiano)
        Me.TabPianoFatture.Controls.Add(Me.labDataGridPianoDetail)
        Me.TabPianoFatture.Controls.Add(Me.DataGridVPianoDetail)
        Me.TabPianoFatture.Controls.Add(Me.DataGridVPianoFatt)
        Me.TabPianoFatture.Location = New System.Drawing.Point(4, 22)
        Me.TabPianoFatture.Name = "TabPianoFatture"
        Me.TabPianoFatture.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPianoFatture.Size = New System.Drawing.Size(1054, 677)
        Me.TabPianoFatture.TabIndex = 1
        Me.TabPianoFatture.Text = "Fakturierungsplan"
        '
        'GroupRicercaCliente
        '
        Me.GroupRicercaCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupRicercaCliente.Controls.Add(Me.Label21)
        Me.GroupRicercaCliente.Controls.Add(Me.txbRicercaCliNome)
        Me.GroupRicercaCliente.Controls.Add(Me.labRicercaCliente)
        Me.GroupRicercaCliente.Controls.Add(Me.butAnnRicerca)
        Me.GroupRicercaCliente.Controls.Add(Me.txbRicercaCliNum)
        Me.GroupRicercaCliente.Location = New System.Drawing.Point(6, 430)
        Me.GroupRicercaCliente.Name = "GroupRicercaCliente"
        Me.GroupRicercaCliente.Size = New System.Drawing.Size(707, 38)
        Me.GroupRicercaCliente.TabIndex = 21
        Me.GroupRicercaCliente.TabStop = False
        Me.GroupRicercaCliente.Text = "Suche Kunde"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(222, 14)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 13)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Name (min. 3 Buchstaben)"
        '
        'txbRicercaCliNome
        '
        Me.txbRicercaCliNome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbRicercaCliNome.Location = New System.Drawing.Point(388, 11)
        Me.txbRicercaCliNome.Name = "txbRicercaCliNome"
        Me.txbRicercaCliNome.Size = New System.Drawing.Size(280, 21)
        Me.txbRicercaCliNome.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.txbRicercaCliNome, "Tippe mindesten 3 Zeichen")
        '
        'labRicercaCliente
        '
        Me.labRicercaCliente.AutoSize = True
        Me.labRicercaCliente.Location = New System.Drawing.Point(94, 14)
        Me.labRicercaCliente.Name = "labRicercaCliente"
        Me.labRicercaCliente.Size = New System.Drawing.Size(56, 13)
        Me.labRicercaCliente.TabIndex = 9
        Me.labRicercaCliente.Text = "Nummer"
        '
        'butAnnRicerca
        '
        Me.butAnnRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAnnRicerca.Location = New System.Drawing.Point(670, 10)
        Me.butAnnRicerca.Name = "butAnnRicerca"
        Me.butAnnRicerca.Size = New System.Drawing.Size(23, 23)
        Me.butAnnRicerca.TabIndex = 19
        Me.butAnnRicerca.Text = "X"
        Me.ToolTip1.SetToolTip(Me.butAnnRicerca, "lösche Suchbegriffe")
        Me.butAnnRicerca.UseVisualStyleBackColor = True
        '
        'txbRicercaCliNum
        '
        Me.txbRicercaCliNum.Location = New System.Drawing.Point(156, 11)
        Me.txbRicercaCliNum.Name = "txbRicercaCliNum"
        Me.txbRicercaCliNum.Size = New System.Drawing.Size(60, 21)
        Me.txbRicercaCliNum.TabIndex = 9
        '
        'labPianoFatturazioneDaSalvare
        '
        Me.labPianoFatturazioneDaSalvare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labPianoFatturazioneDaSalvare.BackColor = System.Drawing.Color.DarkOrange
        Me.labPianoFatturazioneDaSalvare.Location = New System.Drawing.Point(918, 547)
        Me.labPianoFatturazioneDaSalvare.Name = "labPianoFatturazioneDaSalvare"
        Me.labPianoFatturazioneDaSalvare.Size = New System.Drawing.Size(128, 51)
        Me.labPianoFatturazioneDaSalvare.TabIndex = 7
        Me.labPianoFatturazioneDaSalvare.Text = "Fakturierungsplan wurde geändert aber nicht gespeichert"
        Me.labPianoFatturazioneDaSalvare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labDataGridPiano
        '
        Me.labDataGridPiano.BackColor = System.Drawing.SystemColors.ControlDark
        Me.labDataGridPiano.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDataGridPiano.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.labDataGridPiano.Location = New System.Drawing.Point(8, 40)
        Me.labDataGridPiano.Name = "labDataGridPiano"
        Me.labDataGridPiano.Size = New System.Drawing.Size(1038, 21)
        Me.labDataGridPiano.TabIndex = 6
        Me.labDataGridPiano.Text = "Kundenpläne"
        Me.labDataGridPiano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabPianoFatturazione
        '
        Me.LabPianoFatturazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabPianoFatturazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPianoFatturazione.Location = New System.Drawing.Point(3, 3)
        Me.LabPianoFatturazione.Name = "LabPianoFatturazione"
        Me.LabPianoFatturazione.Size = New System.Drawing.Size(1048, 36)
        Me.LabPianoFatturazione.TabIndex = 5
        Me.LabPianoFatturazione.Text = "Im Fakturierungsplan werden alle Kunden eingetragen, von welchen regelmäßige Rechn" & _
            "ungen automatisch ausgestellt werden sollen."
        Me.LabPianoFatturazione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butSalvaPiano
        '
        Me.butSalvaPiano.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalvaPiano.Location = New System.Drawing.Point(918, 609)
        Me.butSalvaPiano.Name = "butSalvaPiano"
        Me.butSalvaPiano.Size = New System.Drawing.Size(128, 58)
        Me.butSalvaPiano.TabIndex = 4
        Me.butSalvaPiano.Text = "Gesamten Fakturierungsplan speichern"
        Me.butSalvaPiano.UseVisualStyleBackColor = True
        '
        'labDataGridPianoDetail
        '
        Me.labDataGridPianoDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labDataGridPianoDetail.BackColor = System.Drawing.SystemColors.ControlDark
        Me.labDataGridPianoDetail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDataGridPianoDetail.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.labDataGridPianoDetail.Location = New System.Drawing.Point(8, 470)
        Me.labDataGridPianoDetail.Name = "labDataGridPianoDetail"
        Me.labDataGridPianoDetail.Size = New System.Drawing.Size(902, 21)
        Me.labDataGridPianoDetail.TabIndex = 3
        Me.labDataGridPianoDetail.Text = "Rechnungszeilen"
        Me.labDataGridPianoDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridVPianoDetail
        '
        Me.DataGridVPianoDetail.AllowUserToDeleteRows = False
        Me.DataGridVPianoDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridVPianoDetail.AutoGenerateColumns = False
        Me.DataGridVPianoDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVPianoDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CliIDDataGridViewTextBoxColumn, Me.ContrattoIDDataGridViewTextBoxColumn1, Me.ModIDDataGridViewTextBoxColumn, Me.ModDesc, Me.QuantitaDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.ImportoDataGridViewTextBoxColumn1})
        Me.DataGridVPianoDetail.ContextMenuStrip = Me.ContextPianoDetail
        Me.DataGridVPianoDetail.DataSource = Me.PianoFattDetailBindingSource
        Me.DataGridVPianoDetail.Location = New System.Drawing.Point(8, 491)
        Me.DataGridVPianoDetail.Name = "DataGridVPianoDetail"
        Me.DataGridVPianoDetail.Size = New System.Drawing.Size(902, 176)
        Me.DataGridVPianoDetail.TabIndex = 1
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "Kundenr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 64
        '
        'ContrattoIDDataGridViewTextBoxColumn1
        '
        Me.ContrattoIDDataGridViewTextBoxColumn1.DataPropertyName = "ContrattoID"
        Me.ContrattoIDDataGridViewTextBoxColumn1.HeaderText = "Vertragsnummer"
        Me.ContrattoIDDataGridViewTextBoxColumn1.Name = "ContrattoIDDataGridViewTextBoxColumn1"
        Me.ContrattoIDDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ContrattoIDDataGridViewTextBoxColumn1.Width = 108
        '
        'ModIDDataGridViewTextBoxColumn
        '
        Me.ModIDDataGridViewTextBoxColumn.DataPropertyName = "ModID"
        Me.ModIDDataGridViewTextBoxColumn.HeaderText = "Artikelkodex"
        Me.ModIDDataGridViewTextBoxColumn.Name = "ModIDDataGridViewTextBoxColumn"
        '
        'ModDesc
        '
        Me.ModDesc.DataPropertyName = "ModDesc"
        Me.ModDesc.HeaderText = "Artikelbeschreibung"
        Me.ModDesc.Name = "ModDesc"
        Me.ModDesc.ReadOnly = True
        Me.ModDesc.Width = 320
        '
        'QuantitaDataGridViewTextBoxColumn
        '
        Me.QuantitaDataGridViewTextBoxColumn.DataPropertyName = "Quantita"
        Me.QuantitaDataGridViewTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDataGridViewTextBoxColumn.Name = "QuantitaDataGridViewTextBoxColumn"
        Me.QuantitaDataGridViewTextBoxColumn.Width = 56
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "C2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.Width = 86
        '
        'ImportoDataGridViewTextBoxColumn1
        '
        Me.ImportoDataGridViewTextBoxColumn1.DataPropertyName = "Importo"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.ImportoDataGridViewTextBoxColumn1.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn1.Name = "ImportoDataGridViewTextBoxColumn1"
        '
        'ContextPianoDetail
        '
        Me.ContextPianoDetail.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RechnungszeileLöschenMenuItem})
        Me.ContextPianoDetail.Name = "ContextPianoDetail"
        Me.ContextPianoDetail.Size = New System.Drawing.Size(232, 26)
        '
        'RechnungszeileLöschenMenuItem
        '
        Me.RechnungszeileLöschenMenuItem.Image = CType(resources.GetObject("RechnungszeileLöschenMenuItem.Image"), System.Drawing.Image)
        Me.RechnungszeileLöschenMenuItem.Name = "RechnungszeileLöschenMenuItem"
        Me.RechnungszeileLöschenMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.RechnungszeileLöschenMenuItem.Text = "Diese Rechnungszeile löschen"
        '
        'PianoFattDetailBindingSource
        '
        Me.PianoFattDetailBindingSource.DataMember = "PianoFattDetail"
        Me.PianoFattDetailBindingSource.DataSource = Me.DsFatture1
        '
        'DataGridVPianoFatt
        '
        Me.DataGridVPianoFatt.AllowUserToDeleteRows = False
        Me.DataGridVPianoFatt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVPianoFatt.AutoGenerateColumns = False
        Me.DataGridVPianoFatt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVPianoFatt.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CliIDDataGridVComboBoxColumn, Me.ContrattoIDDataGridViewTextBoxColumn, Me.DataInizioDataGridViewTextBoxColumn, Me.ContentImage, Me.PeriodicitaDataGridViewComboBoxColumn, Me.GiorniNotificaDataGridVTextBoxColumn, Me.IsRIDDataGridViewCheckBoxColumn, Me.isAttivoDataGridVCheckBoxColumn, Me.RidInfoDataGridViewComboBoxColumn, Me.NumOrdineAcqDataGVTextBoxColumn, Me.DataOrdineAcqDataGVTextBoxColumn, Me.CodiceCUPDataGVTextBoxColumn, Me.CodiceCIGDataGVTextBoxColumn, Me.DataUltimoDataGridViewTextBoxColumn})
        Me.DataGridVPianoFatt.ContextMenuStrip = Me.ContextPiano
        Me.DataGridVPianoFatt.DataSource = Me.PianoFatturazioneBindingSource
        Me.DataGridVPianoFatt.Location = New System.Drawing.Point(8, 61)
        Me.DataGridVPianoFatt.Name = "DataGridVPianoFatt"
        Me.DataGridVPianoFatt.RowHeadersWidth = 28
        Me.DataGridVPianoFatt.RowTemplate.Height = 24
        Me.DataGridVPianoFatt.Size = New System.Drawing.Size(1038, 368)
        Me.DataGridVPianoFatt.TabIndex = 0
        '
        'CliIDDataGridVComboBoxColumn
        '
        Me.CliIDDataGridVComboBoxColumn.DataPropertyName = "CliID"
        Me.CliIDDataGridVComboBoxColumn.DataSource = Me.ClientiBindingSource
        Me.CliIDDataGridVComboBoxColumn.DisplayMember = "RagioneSoc"
        Me.CliIDDataGridVComboBoxColumn.Frozen = True
        Me.CliIDDataGridVComboBoxColumn.HeaderText = "Kunde"
        Me.CliIDDataGridVComboBoxColumn.Name = "CliIDDataGridVComboBoxColumn"
        Me.CliIDDataGridVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CliIDDataGridVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CliIDDataGridVComboBoxColumn.ToolTipText = "Kunde und Vertragsnummer einmal erfasst, kann nicht mehr geändert werden!"
        Me.CliIDDataGridVComboBoxColumn.ValueMember = "ID"
        Me.CliIDDataGridVComboBoxColumn.Width = 292
        '
        'ClientiBindingSource
        '
        Me.ClientiBindingSource.DataMember = "Clienti"
        Me.ClientiBindingSource.DataSource = Me.DsFatture1
        Me.ClientiBindingSource.Filter = ""
        '
        'ContrattoIDDataGridViewTextBoxColumn
        '
        Me.ContrattoIDDataGridViewTextBoxColumn.DataPropertyName = "ContrattoID"
        Me.ContrattoIDDataGridViewTextBoxColumn.HeaderText = "Vertrag Nummer"
        Me.ContrattoIDDataGridViewTextBoxColumn.Name = "ContrattoIDDataGridViewTextBoxColumn"
        Me.ContrattoIDDataGridViewTextBoxColumn.ToolTipText = "Vertragsnummer (einmal erfasst, kann nicht mehr geändert werden!). Bei aktivem RI" & _
            "D, ist Mandatsnummer = Vertragsnummer"
        Me.ContrattoIDDataGridViewTextBoxColumn.Width = 104
        '
        'DataInizioDataGridViewTextBoxColumn
        '
        Me.DataInizioDataGridViewTextBoxColumn.DataPropertyName = "DataInizio"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataInizioDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataInizioDataGridViewTextBoxColumn.HeaderText = "Start Datum"
        Me.DataInizioDataGridViewTextBoxColumn.Name = "DataInizioDataGridViewTextBoxColumn"
        Me.DataInizioDataGridViewTextBoxColumn.ToolTipText = "Datum an dem der Vertrag startet"
        Me.DataInizioDataGridViewTextBoxColumn.Width = 92
        '
        'ContentImage
        '
        Me.ContentImage.DataPropertyName = "ContentImage"
        Me.ContentImage.HeaderText = ""
        Me.ContentImage.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.ContentImage.Name = "ContentImage"
        Me.ContentImage.ToolTipText = "klicken Sie auf die Ikone, um den Zeilen-Inhalt der Rechnung zu bearbeiten"
        Me.ContentImage.Width = 38
        '
        'PeriodicitaDataGridViewComboBoxColumn
        '
        Me.PeriodicitaDataGridViewComboBoxColumn.DataPropertyName = "Periodicita"
        Me.PeriodicitaDataGridViewComboBoxColumn.HeaderText = "Rechnung-Fälligkeiten (TTMM,TTMM ...)"
        Me.PeriodicitaDataGridViewComboBoxColumn.Name = "PeriodicitaDataGridViewComboBoxColumn"
        Me.PeriodicitaDataGridViewComboBoxColumn.ToolTipText = "Tag und Monat der Rechnung-Fälligkeiten im laufenden Jahr (mehrere Einträge werde" & _
            "n durch Komma getrennt)"
        Me.PeriodicitaDataGridViewComboBoxColumn.Width = 308
        '
        'GiorniNotificaDataGridVTextBoxColumn
        '
        Me.GiorniNotificaDataGridVTextBoxColumn.DataPropertyName = "GiorniNotifica"
        Me.GiorniNotificaDataGridVTextBoxColumn.HeaderText = "Vorwwarn. in Tage"
        Me.GiorniNotificaDataGridVTextBoxColumn.Name = "GiorniNotificaDataGridVTextBoxColumn"
        Me.GiorniNotificaDataGridVTextBoxColumn.ToolTipText = "Vorwarnung für die Erstellung von neuen Fakturierungs-Aufträgen in Tage"
        Me.GiorniNotificaDataGridVTextBoxColumn.Width = 72
        '
        'IsRIDDataGridViewCheckBoxColumn
        '
        Me.IsRIDDataGridViewCheckBoxColumn.DataPropertyName = "isRID"
        Me.IsRIDDataGridViewCheckBoxColumn.HeaderText = "RID"
        Me.IsRIDDataGridViewCheckBoxColumn.Name = "IsRIDDataGridViewCheckBoxColumn"
        Me.IsRIDDataGridViewCheckBoxColumn.ReadOnly = True
        Me.IsRIDDataGridViewCheckBoxColumn.ToolTipText = "RID-Daueraufträge Verwaltung (definiert in Kunden Stammdaten)"
        Me.IsRIDDataGridViewCheckBoxColumn.Width = 40
        '
        'isAttivoDataGridVCheckBoxColumn
        '
        Me.isAttivoDataGridVCheckBoxColumn.DataPropertyName = "isAttivo"
        Me.isAttivoDataGridVCheckBoxColumn.HeaderText = "Aktiviert"
        Me.isAttivoDataGridVCheckBoxColumn.Name = "isAttivoDataGridVCheckBoxColumn"
        Me.isAttivoDataGridVCheckBoxColumn.ToolTipText = "Diesen Plan aktivieren oder ausschliessen"
        Me.isAttivoDataGridVCheckBoxColumn.Width = 60
        '
        'RidInfoDataGridViewComboBoxColumn
        '
        Me.RidInfoDataGridViewComboBoxColumn.DataPropertyName = "RidInfo"
        Me.RidInfoDataGridViewComboBoxColumn.HeaderText = "RID Sequenz"
        Me.RidInfoDataGridViewComboBoxColumn.Name = "RidInfoDataGridViewComboBoxColumn"
        Me.RidInfoDataGridViewComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RidInfoDataGridViewComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.RidInfoDataGridViewComboBoxColumn.Width = 68
        '
        'NumOrdineAcqDataGVTextBoxColumn
        '
        Me.NumOrdineAcqDataGVTextBoxColumn.DataPropertyName = "NumOrdineAcq"
        Me.NumOrdineAcqDataGVTextBoxColumn.HeaderText = "Numero ordine PA"
        Me.NumOrdineAcqDataGVTextBoxColumn.Name = "NumOrdineAcqDataGVTextBoxColumn"
        Me.NumOrdineAcqDataGVTextBoxColumn.ToolTipText = "Elektronische Rechnung: Numero ordine di acquisto Pubblica Amministrazione"
        '
        'DataOrdineAcqDataGVTextBoxColumn
        '
        Me.DataOrdineAcqDataGVTextBoxColumn.DataPropertyName = "DataOrdineAcq"
        Me.DataOrdineAcqDataGVTextBoxColumn.HeaderText = "Data Ordine"
        Me.DataOrdineAcqDataGVTextBoxColumn.Name = "DataOrdineAcqDataGVTextBoxColumn"
        Me.DataOrdineAcqDataGVTextBoxColumn.ToolTipText = "Elektronische Rechnung: non implementato"
        Me.DataOrdineAcqDataGVTextBoxColumn.Visible = False
        '
        'CodiceCUPDataGVTextBoxColumn
        '
        Me.CodiceCUPDataGVTextBoxColumn.DataPropertyName = "CodiceCUP"
        Me.CodiceCUPDataGVTextBoxColumn.HeaderText = "Codice CUP PA"
        Me.CodiceCUPDataGVTextBoxColumn.Name = "CodiceCUPDataGVTextBoxColumn"
        Me.CodiceCUPDataGVTextBoxColumn.ToolTipText = "Elektronische Rechnung: Codice Unitario Proggetto Pubblica Amministrazione"
        Me.CodiceCUPDataGVTextBoxColumn.Width = 110
        '
        'CodiceCIGDataGVTextBoxColumn
        '
        Me.CodiceCIGDataGVTextBoxColumn.DataPropertyName = "CodiceCIG"
        Me.CodiceCIGDataGVTextBoxColumn.HeaderText = "Codice CIG PA"
        Me.CodiceCIGDataGVTextBoxColumn.Name = "CodiceCIGDataGVTextBoxColumn"
        Me.CodiceCIGDataGVTextBoxColumn.ToolTipText = "Elektronische Rechnung: Codice Identificativo della Gara Pubblica Amministrazione" & _
            ""
        Me.CodiceCIGDataGVTextBoxColumn.Width = 110
        '
        'DataUltimoDataGridViewTextBoxColumn
        '
        Me.DataUltimoDataGridViewTextBoxColumn.DataPropertyName = "DataUltimo"
        DataGridViewCellStyle5.Format = "d"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DataUltimoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataUltimoDataGridViewTextBoxColumn.HeaderText = "End Datum"
        Me.DataUltimoDataGridViewTextBoxColumn.Name = "DataUltimoDataGridViewTextBoxColumn"
        Me.DataUltimoDataGridViewTextBoxColumn.Width = 92
        '
        'ContextPiano
        '
        Me.ContextPiano.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FakturierungsplanLöschenMenuItem, Me.VorwTageUebertragenToolStripMenuItem})
        Me.ContextPiano.Name = "ContextPiano"
        Me.ContextPiano.Size = New System.Drawing.Size(344, 48)
        '
        'FakturierungsplanLöschenMenuItem
        '
        Me.FakturierungsplanLöschenMenuItem.Image = CType(resources.GetObject("FakturierungsplanLöschenMenuItem.Image"), System.Drawing.Image)
        Me.FakturierungsplanLöschenMenuItem.Name = "FakturierungsplanLöschenMenuItem"
        Me.FakturierungsplanLöschenMenuItem.Size = New System.Drawing.Size(343, 22)
        Me.FakturierungsplanLöschenMenuItem.Text = "Fakturierungsplan löschen"
        '
        'VorwTageUebertragenToolStripMenuItem
        '
        Me.VorwTageUebertragenToolStripMenuItem.Name = "VorwTageUebertragenToolStripMenuItem"
        Me.VorwTageUebertragenToolStripMenuItem.Size = New System.Drawing.Size(343, 22)
        Me.VorwTageUebertragenToolStripMenuItem.Text = "Vorwarnung Wert in Tage auf alle Zeilen übertragen"
        '
        'PianoFatturazioneBindingSource
        '
        Me.PianoFatturazioneBindingSource.DataMember = "PianoFatturazione"
        Me.PianoFatturazioneBindingSource.DataSource = Me.DsFatture1
        '
        'TabLogFattAuto
        '
        Me.TabLogFattAuto.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.TabLogFattAuto.Controls.Add(Me.GroupLogsSelect)
        Me.TabLogFattAuto.Controls.Add(Me.Label14)
        Me.TabLogFattAuto.Controls.Add(Me.ListBoxLogs)
        Me.TabLogFattAuto.Controls.Add(Me.Label13)
        Me.TabLogFattAuto.Location = New System.Drawing.Point(4, 22)
        Me.TabLogFattAuto.Name = "TabLogFattAuto"
        Me.TabLogFattAuto.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLogFattAuto.Size = New System.Drawing.Size(1054, 677)
        Me.TabLogFattAuto.TabIndex = 3
        Me.TabLogFattAuto.Text = "Protokolle"
        '
        'GroupLogsSelect
        '
        Me.GroupLogsSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupLogsSelect.BackColor = System.Drawing.Color.LightCyan
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtNoPdf)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtTestate)
        Me.GroupLogsSelect.Controls.Add(Me.labDataProtDa)
        Me.GroupLogsSelect.Controls.Add(Me.DateTimeProtDa)
        Me.GroupLogsSelect.Controls.Add(Me.labDataProtA)
        Me.GroupLogsSelect.Controls.Add(Me.DateTimeProtA)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtCustom)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtWarnings)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtErrors)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtScadTestate)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtScadEmesse)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtEmesse)
        Me.GroupLogsSelect.Controls.Add(Me.RadioProtAll)
        Me.GroupLogsSelect.Controls.Add(Me.butLoadLogs)
        Me.GroupLogsSelect.Location = New System.Drawing.Point(6, 47)
        Me.GroupLogsSelect.Name = "GroupLogsSelect"
        Me.GroupLogsSelect.Size = New System.Drawing.Size(1038, 84)
        Me.GroupLogsSelect.TabIndex = 15
        Me.GroupLogsSelect.TabStop = False
        Me.GroupLogsSelect.Text = "Protokollauswahl"
        '
        'RadioProtNoPdf
        '
        Me.RadioProtNoPdf.AutoSize = True
        Me.RadioProtNoPdf.Location = New System.Drawing.Point(476, 55)
        Me.RadioProtNoPdf.Name = "RadioProtNoPdf"
        Me.RadioProtNoPdf.Size = New System.Drawing.Size(116, 17)
        Me.RadioProtNoPdf.TabIndex = 15
        Me.RadioProtNoPdf.TabStop = True
        Me.RadioProtNoPdf.Text = "Ohne PDF-Datei"
        Me.RadioProtNoPdf.UseVisualStyleBackColor = True
        '
        'RadioProtTestate
        '
        Me.RadioProtTestate.AutoSize = True
        Me.RadioProtTestate.Location = New System.Drawing.Point(333, 55)
        Me.RadioProtTestate.Name = "RadioProtTestate"
        Me.RadioProtTestate.Size = New System.Drawing.Size(101, 17)
        Me.RadioProtTestate.TabIndex = 14
        Me.RadioProtTestate.TabStop = True
        Me.RadioProtTestate.Text = "getestete Re."
        Me.RadioProtTestate.UseVisualStyleBackColor = True
        '
        'labDataProtDa
        '
        Me.labDataProtDa.Location = New System.Drawing.Point(3, 24)
        Me.labDataProtDa.Name = "labDataProtDa"
        Me.labDataProtDa.Size = New System.Drawing.Size(40, 16)
        Me.labDataProtDa.TabIndex = 13
        Me.labDataProtDa.Text = "vom"
        Me.labDataProtDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeProtDa
        '
        Me.DateTimeProtDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeProtDa.Location = New System.Drawing.Point(43, 20)
        Me.DateTimeProtDa.Name = "DateTimeProtDa"
        Me.DateTimeProtDa.Size = New System.Drawing.Size(140, 21)
        Me.DateTimeProtDa.TabIndex = 10
        '
        'labDataProtA
        '
        Me.labDataProtA.Location = New System.Drawing.Point(13, 47)
        Me.labDataProtA.Name = "labDataProtA"
        Me.labDataProtA.Size = New System.Drawing.Size(24, 16)
        Me.labDataProtA.TabIndex = 12
        Me.labDataProtA.Text = "bis"
        Me.labDataProtA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateTimeProtA
        '
        Me.DateTimeProtA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeProtA.Location = New System.Drawing.Point(43, 47)
        Me.DateTimeProtA.Name = "DateTimeProtA"
        Me.DateTimeProtA.Size = New System.Drawing.Size(140, 21)
        Me.DateTimeProtA.TabIndex = 11
        '
        'RadioProtCustom
        '
        Me.RadioProtCustom.AutoSize = True
        Me.RadioProtCustom.Location = New System.Drawing.Point(650, 55)
        Me.RadioProtCustom.Name = "RadioProtCustom"
        Me.RadioProtCustom.Size = New System.Drawing.Size(102, 17)
        Me.RadioProtCustom.TabIndex = 9
        Me.RadioProtCustom.TabStop = True
        Me.RadioProtCustom.Text = "Custom-Filter"
        Me.RadioProtCustom.UseVisualStyleBackColor = True
        '
        'RadioProtWarnings
        '
        Me.RadioProtWarnings.AutoSize = True
        Me.RadioProtWarnings.Location = New System.Drawing.Point(650, 13)
        Me.RadioProtWarnings.Name = "RadioProtWarnings"
        Me.RadioProtWarnings.Size = New System.Drawing.Size(89, 17)
        Me.RadioProtWarnings.TabIndex = 8
        Me.RadioProtWarnings.TabStop = True
        Me.RadioProtWarnings.Text = "Warnungen"
        Me.RadioProtWarnings.UseVisualStyleBackColor = True
        '
        'RadioProtErrors
        '
        Me.RadioProtErrors.AutoSize = True
        Me.RadioProtErrors.Location = New System.Drawing.Point(650, 34)
        Me.RadioProtErrors.Name = "RadioProtErrors"
        Me.RadioProtErrors.Size = New System.Drawing.Size(123, 17)
        Me.RadioProtErrors.TabIndex = 7
        Me.RadioProtErrors.TabStop = True
        Me.RadioProtErrors.Text = "Fehlermeldungen"
        Me.RadioProtErrors.UseVisualStyleBackColor = True
        '
        'RadioProtScadTestate
        '
        Me.RadioProtScadTestate.AutoSize = True
        Me.RadioProtScadTestate.Location = New System.Drawing.Point(476, 34)
        Me.RadioProtScadTestate.Name = "RadioProtScadTestate"
        Me.RadioProtScadTestate.Size = New System.Drawing.Size(110, 17)
        Me.RadioProtScadTestate.TabIndex = 6
        Me.RadioProtScadTestate.TabStop = True
        Me.RadioProtScadTestate.Text = "Testfälligkeiten"
        Me.RadioProtScadTestate.UseVisualStyleBackColor = True
        '
        'RadioProtScadEmesse
        '
        Me.RadioProtScadEmesse.AutoSize = True
        Me.RadioProtScadEmesse.Location = New System.Drawing.Point(476, 13)
        Me.RadioProtScadEmesse.Name = "RadioProtScadEmesse"
        Me.RadioProtScadEmesse.Size = New System.Drawing.Size(158, 17)
        Me.RadioProtScadEmesse.TabIndex = 5
        Me.RadioProtScadEmesse.TabStop = True
        Me.RadioProtScadEmesse.Text = "Ausführungsfälligkeiten"
        Me.RadioProtScadEmesse.UseVisualStyleBackColor = True
        '
        'RadioProtEmesse
        '
        Me.RadioProtEmesse.AutoSize = True
        Me.RadioProtEmesse.Location = New System.Drawing.Point(333, 34)
        Me.RadioProtEmesse.Name = "RadioProtEmesse"
        Me.RadioProtEmesse.Size = New System.Drawing.Size(116, 17)
        Me.RadioProtEmesse.TabIndex = 4
        Me.RadioProtEmesse.TabStop = True
        Me.RadioProtEmesse.Text = "ausgestellte Re."
        Me.RadioProtEmesse.UseVisualStyleBackColor = True
        '
        'RadioProtAll
        '
        Me.RadioProtAll.AutoSize = True
        Me.RadioProtAll.Location = New System.Drawing.Point(333, 13)
        Me.RadioProtAll.Name = "RadioProtAll"
        Me.RadioProtAll.Size = New System.Drawing.Size(97, 17)
        Me.RadioProtAll.TabIndex = 3
        Me.RadioProtAll.TabStop = True
        Me.RadioProtAll.Text = "Alle Einträge"
        Me.RadioProtAll.UseVisualStyleBackColor = True
        '
        'butLoadLogs
        '
        Me.butLoadLogs.Location = New System.Drawing.Point(189, 20)
        Me.butLoadLogs.Name = "butLoadLogs"
        Me.butLoadLogs.Size = New System.Drawing.Size(127, 48)
        Me.butLoadLogs.TabIndex = 0
        Me.butLoadLogs.Text = "Protokoll laden"
        Me.ToolTip1.SetToolTip(Me.butLoadLogs, "Es werden nur die Protokolle im angegebenen Zeitraum geladen")
        Me.butLoadLogs.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label14.Location = New System.Drawing.Point(6, 134)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(1038, 21)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Protokoll der automatisch erstellten Rechnungen"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListBoxLogs
        '
        Me.ListBoxLogs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxLogs.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxLogs.FormattingEnabled = True
        Me.ListBoxLogs.HorizontalScrollbar = True
        Me.ListBoxLogs.Location = New System.Drawing.Point(6, 156)
        Me.ListBoxLogs.Name = "ListBoxLogs"
        Me.ListBoxLogs.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxLogs.Size = New System.Drawing.Size(1038, 511)
        Me.ListBoxLogs.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(1048, 41)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Die Rechnungen werden automatisch in einem Hintergrundprozess ausgestellt und prot" & _
            "okolliert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hier können Sie di" & _
            "eses Protokoll abrufen und filtern."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabImpostAutoFatt
        '
        Me.TabImpostAutoFatt.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.TabImpostAutoFatt.Controls.Add(Me.GroupImpost)
        Me.TabImpostAutoFatt.Location = New System.Drawing.Point(4, 22)
        Me.TabImpostAutoFatt.Name = "TabImpostAutoFatt"
        Me.TabImpostAutoFatt.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImpostAutoFatt.Size = New System.Drawing.Size(1054, 677)
        Me.TabImpostAutoFatt.TabIndex = 2
        Me.TabImpostAutoFatt.Text = "Einstellungen"
        '
        'GroupImpost
        '
        Me.GroupImpost.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupImpost.Controls.Add(Me.GroupImpostAutoFatt)
        Me.GroupImpost.Controls.Add(Me.GroupImpostPiano)
        Me.GroupImpost.Controls.Add(Me.GroupImpostRID)
        Me.GroupImpost.Controls.Add(Me.butSalvaImpost)
        Me.GroupImpost.Controls.Add(Me.butSetDefaultImpost)
        Me.GroupImpost.Location = New System.Drawing.Point(8, 8)
        Me.GroupImpost.Name = "GroupImpost"
        Me.GroupImpost.Size = New System.Drawing.Size(1038, 659)
        Me.GroupImpost.TabIndex = 0
        Me.GroupImpost.TabStop = False
        Me.GroupImpost.Text = "Einstellungen für die automatische Fakturierung"
        '
        'GroupImpostAutoFatt
        '
        Me.GroupImpostAutoFatt.Controls.Add(Me.Label10)
        Me.GroupImpostAutoFatt.Controls.Add(Me.txbAutoFattCaricaPeriodo)
        Me.GroupImpostAutoFatt.Controls.Add(Me.CheckAutoFattEsecuzioneAuto)
        Me.GroupImpostAutoFatt.Controls.Add(Me.Label6)
        Me.GroupImpostAutoFatt.Controls.Add(Me.NumericAutoFattMaxGiorniAnti)
        Me.GroupImpostAutoFatt.Controls.Add(Me.CheckAutoFattEsecuzInTest)
        Me.GroupImpostAutoFatt.Controls.Add(Me.Label12)
        Me.GroupImpostAutoFatt.Controls.Add(Me.CheckAutoFattEsecuzAnticipata)
        Me.GroupImpostAutoFatt.Location = New System.Drawing.Point(19, 225)
        Me.GroupImpostAutoFatt.Name = "GroupImpostAutoFatt"
        Me.GroupImpostAutoFatt.Size = New System.Drawing.Size(1000, 202)
        Me.GroupImpostAutoFatt.TabIndex = 26
        Me.GroupImpostAutoFatt.TabStop = False
        Me.GroupImpostAutoFatt.Text = "Fakturierungsaufträge Einstellungen"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(432, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Lade Fakturierungsaufträge: Zeitraum (Tage) - Standardwert 365 = 1 Jahr"
        '
        'txbAutoFattCaricaPeriodo
        '
        Me.txbAutoFattCaricaPeriodo.Location = New System.Drawing.Point(469, 23)
        Me.txbAutoFattCaricaPeriodo.Name = "txbAutoFattCaricaPeriodo"
        Me.txbAutoFattCaricaPeriodo.Size = New System.Drawing.Size(56, 21)
        Me.txbAutoFattCaricaPeriodo.TabIndex = 14
        '
        'CheckAutoFattEsecuzioneAuto
        '
        Me.CheckAutoFattEsecuzioneAuto.AutoSize = True
        Me.CheckAutoFattEsecuzioneAuto.Location = New System.Drawing.Point(154, 56)
        Me.CheckAutoFattEsecuzioneAuto.Name = "CheckAutoFattEsecuzioneAuto"
        Me.CheckAutoFattEsecuzioneAuto.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckAutoFattEsecuzioneAuto.Size = New System.Drawing.Size(330, 17)
        Me.CheckAutoFattEsecuzioneAuto.TabIndex = 4
        Me.CheckAutoFattEsecuzioneAuto.Text = "Automatische Ausstellung der Rechnungen aktivieren"
        Me.ToolTip1.SetToolTip(Me.CheckAutoFattEsecuzioneAuto, "Wenn Sie diese Einstellung nicht wählen, müssen Sie die Fakturierungsaufträge " & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "manuell mit der Funktion ""Automatische Fakturierung ausführen"" d" & _
                "urchführen")
        Me.CheckAutoFattEsecuzioneAuto.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(964, 70)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'NumericAutoFattMaxGiorniAnti
        '
        Me.NumericAutoFattMaxGiorniAnti.Location = New System.Drawing.Point(608, 85)
        Me.NumericAutoFattMaxGiorniAnti.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NumericAutoFattMaxGiorniAnti.Name = "NumericAutoFattMaxGiorniAnti"
        Me.NumericAutoFattMaxGiorniAnti.Size = New System.Drawing.Size(42, 21)
        Me.NumericAutoFattMaxGiorniAnti.TabIndex = 18
        Me.NumericAutoFattMaxGiorniAnti.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'CheckAutoFattEsecuzInTest
        '
        Me.CheckAutoFattEsecuzInTest.AutoSize = True
        Me.CheckAutoFattEsecuzInTest.Location = New System.Drawing.Point(512, 56)
        Me.CheckAutoFattEsecuzInTest.Name = "CheckAutoFattEsecuzInTest"
        Me.CheckAutoFattEsecuzInTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutoFattEsecuzInTest.Size = New System.Drawing.Size(413, 17)
        Me.CheckAutoFattEsecuzInTest.TabIndex = 19
        Me.CheckAutoFattEsecuzInTest.Text = "Automatische Ausstellung der Rechnungen im Testmodus ausführen"
        Me.ToolTip1.SetToolTip(Me.CheckAutoFattEsecuzInTest, "Diese Option hilft bei der Suche von Fehler bei der automatischen Ausstellung de" & _
                "r Rechnungen")
        Me.CheckAutoFattEsecuzInTest.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(493, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "um maximal Tage"
        '
        'CheckAutoFattEsecuzAnticipata
        '
        Me.CheckAutoFattEsecuzAnticipata.AutoSize = True
        Me.CheckAutoFattEsecuzAnticipata.Location = New System.Drawing.Point(15, 86)
        Me.CheckAutoFattEsecuzAnticipata.Name = "CheckAutoFattEsecuzAnticipata"
        Me.CheckAutoFattEsecuzAnticipata.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckAutoFattEsecuzAnticipata.Size = New System.Drawing.Size(469, 17)
        Me.CheckAutoFattEsecuzAnticipata.TabIndex = 15
        Me.CheckAutoFattEsecuzAnticipata.Text = "Ausstellung der Rechnungen kann mit zukünftigem Rechnungsdatum erfolgen"
        Me.ToolTip1.SetToolTip(Me.CheckAutoFattEsecuzAnticipata, "Die Rechnungen werden mit einem zukünftigem Ausführungsdatum erstellt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Das kann n" & _
            "ur mit einer manuellen Ausführung des Fakturierungsauftrags erfolgen.")
        Me.CheckAutoFattEsecuzAnticipata.UseVisualStyleBackColor = True
        '
        'GroupImpostPiano
        '
        Me.GroupImpostPiano.Controls.Add(Me.NumericAutoFattGiorniDopoScad)
        Me.GroupImpostPiano.Controls.Add(Me.Label20)
        Me.GroupImpostPiano.Controls.Add(Me.Label19)
        Me.GroupImpostPiano.Controls.Add(Me.RadioKundeAlsVertrag)
        Me.GroupImpostPiano.Controls.Add(Me.RadioKundePlusVertrag)
        Me.GroupImpostPiano.Controls.Add(Me.txbAutoFattScadenze)
        Me.GroupImpostPiano.Controls.Add(Me.Label1)
        Me.GroupImpostPiano.Controls.Add(Me.Label3)
        Me.GroupImpostPiano.Controls.Add(Me.NumericAutoFattGiornoNotifica)
        Me.GroupImpostPiano.Location = New System.Drawing.Point(19, 31)
        Me.GroupImpostPiano.Name = "GroupImpostPiano"
        Me.GroupImpostPiano.Size = New System.Drawing.Size(1000, 188)
        Me.GroupImpostPiano.TabIndex = 25
        Me.GroupImpostPiano.TabStop = False
        Me.GroupImpostPiano.Text = "Fakturierungsplan Einstellungen"
        '
        'NumericAutoFattGiorniDopoScad
        '
        Me.NumericAutoFattGiorniDopoScad.Location = New System.Drawing.Point(530, 74)
        Me.NumericAutoFattGiorniDopoScad.Name = "NumericAutoFattGiorniDopoScad"
        Me.NumericAutoFattGiorniDopoScad.Size = New System.Drawing.Size(47, 21)
        Me.NumericAutoFattGiorniDopoScad.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.NumericAutoFattGiorniDopoScad, "Benützen Sie diese Einstellung, wenn Sie eine Fälligkeit übersehen/vergessen habe" & _
                "n")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(492, 13)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Erstelle neue Fakturierungsaufträge maximal nn Tage nach der Fälligkeit (nachhole" & _
            "n)"
        Me.ToolTip1.SetToolTip(Me.Label20, "Benützen Sie diese Einstellung, wenn Sie eine Fälligkeit übersehen/vergessen habe" & _
                "n")
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.LightBlue
        Me.Label19.Location = New System.Drawing.Point(583, 103)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(399, 68)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = resources.GetString("Label19.Text")
        '
        'RadioKundeAlsVertrag
        '
        Me.RadioKundeAlsVertrag.AutoSize = True
        Me.RadioKundeAlsVertrag.Location = New System.Drawing.Point(235, 127)
        Me.RadioKundeAlsVertrag.Name = "RadioKundeAlsVertrag"
        Me.RadioKundeAlsVertrag.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioKundeAlsVertrag.Size = New System.Drawing.Size(342, 17)
        Me.RadioKundeAlsVertrag.TabIndex = 22
        Me.RadioKundeAlsVertrag.TabStop = True
        Me.RadioKundeAlsVertrag.Text = "Vertragsnummer soll nur aus Kundennummer bestehen"
        Me.RadioKundeAlsVertrag.UseVisualStyleBackColor = True
        '
        'RadioKundePlusVertrag
        '
        Me.RadioKundePlusVertrag.AutoSize = True
        Me.RadioKundePlusVertrag.Location = New System.Drawing.Point(81, 104)
        Me.RadioKundePlusVertrag.Name = "RadioKundePlusVertrag"
        Me.RadioKundePlusVertrag.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioKundePlusVertrag.Size = New System.Drawing.Size(496, 17)
        Me.RadioKundePlusVertrag.TabIndex = 21
        Me.RadioKundePlusVertrag.Text = "Vertragsnummer soll aus Kundennummer und Vertragsanzahl pro Kunde bestehen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RadioKundePlusVertrag.UseVisualStyleBackColor = True
        '
        'txbAutoFattScadenze
        '
        Me.txbAutoFattScadenze.Location = New System.Drawing.Point(579, 20)
        Me.txbAutoFattScadenze.Name = "txbAutoFattScadenze"
        Me.txbAutoFattScadenze.Size = New System.Drawing.Size(403, 21)
        Me.txbAutoFattScadenze.TabIndex = 5
        Me.txbAutoFattScadenze.Text = "1601,1602,1603,1604,1605,1606,1607,1608,1609,1610,1611,1612"
        Me.ToolTip1.SetToolTip(Me.txbAutoFattScadenze, "Zum Beispiel: 3101,2802,3103,3004,3105,3006,3107,3108,3009,3110,3011,3112")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(562, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Vorlage für Rechnung-Fälligkeiten - Standardwerte für neue Fakturierungspläne (TT" & _
            "MM,TTMM, ...)"
        Me.ToolTip1.SetToolTip(Me.Label1, "Zum Beispiel: 3101,2802,3103,3004,3105,3006,3107,3108,3009,3110,3011,3112")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(472, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Vorwarnung zur Erstellung neuer Fakturierungsaufträge nn Tage vor der Fälligkeit"
        Me.ToolTip1.SetToolTip(Me.Label3, "Die Warnungen für die Erstellung der Fakturierungsaufträge wird im " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fakturier" & _
            "ungsplan bestimmt und kann von Plan zu Plan unterschiedlich sein")
        '
        'NumericAutoFattGiornoNotifica
        '
        Me.NumericAutoFattGiornoNotifica.Location = New System.Drawing.Point(530, 47)
        Me.NumericAutoFattGiornoNotifica.Name = "NumericAutoFattGiornoNotifica"
        Me.NumericAutoFattGiornoNotifica.Size = New System.Drawing.Size(47, 21)
        Me.NumericAutoFattGiornoNotifica.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.NumericAutoFattGiornoNotifica, "Die Warnungen für die Erstellung der Fakturierungsaufträge wird im " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fakturierung" & _
            "splan bestimmt und kann von Plan zu Plan unterschiedlich sein" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'GroupImpostRID
        '
        Me.GroupImpostRID.Controls.Add(Me.txbRidCaricaPeriodo)
        Me.GroupImpostRID.Controls.Add(Me.Label18)
        Me.GroupImpostRID.Controls.Add(Me.txbRidRootDirectory)
        Me.GroupImpostRID.Controls.Add(Me.butRidRootDirOk)
        Me.GroupImpostRID.Controls.Add(Me.labRidRootDirectory)
        Me.GroupImpostRID.Controls.Add(Me.NumericRidGiorniDataScadenza)
        Me.GroupImpostRID.Controls.Add(Me.Label17)
        Me.GroupImpostRID.Controls.Add(Me.Label16)
        Me.GroupImpostRID.Location = New System.Drawing.Point(19, 433)
        Me.GroupImpostRID.Name = "GroupImpostRID"
        Me.GroupImpostRID.Size = New System.Drawing.Size(1000, 120)
        Me.GroupImpostRID.TabIndex = 24
        Me.GroupImpostRID.TabStop = False
        Me.GroupImpostRID.Text = "Fälligkeiten RID SDD-Lastschriften Einstellungen"
        '
        'txbRidCaricaPeriodo
        '
        Me.txbRidCaricaPeriodo.Location = New System.Drawing.Point(646, 83)
        Me.txbRidCaricaPeriodo.Name = "txbRidCaricaPeriodo"
        Me.txbRidCaricaPeriodo.Size = New System.Drawing.Size(56, 21)
        Me.txbRidCaricaPeriodo.TabIndex = 28
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(24, 86)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(571, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Lade Rechnungen mit RID SDD-Lastschriften: Zeitraum (Tage) - Standardwert 90 (zirk" & _
            "a 3 Monate)"
        '
        'txbRidRootDirectory
        '
        Me.txbRidRootDirectory.Location = New System.Drawing.Point(209, 53)
        Me.txbRidRootDirectory.Name = "txbRidRootDirectory"
        Me.txbRidRootDirectory.Size = New System.Drawing.Size(496, 21)
        Me.txbRidRootDirectory.TabIndex = 25
        '
        'butRidRootDirOk
        '
        Me.butRidRootDirOk.Location = New System.Drawing.Point(708, 51)
        Me.butRidRootDirOk.Name = "butRidRootDirOk"
        Me.butRidRootDirOk.Size = New System.Drawing.Size(36, 23)
        Me.butRidRootDirOk.TabIndex = 26
        Me.butRidRootDirOk.Text = "..."
        Me.butRidRootDirOk.UseVisualStyleBackColor = True
        '
        'labRidRootDirectory
        '
        Me.labRidRootDirectory.AutoSize = True
        Me.labRidRootDirectory.Location = New System.Drawing.Point(24, 56)
        Me.labRidRootDirectory.Name = "labRidRootDirectory"
        Me.labRidRootDirectory.Size = New System.Drawing.Size(179, 13)
        Me.labRidRootDirectory.TabIndex = 24
        Me.labRidRootDirectory.Text = "Ordner der RID Excel-Dateien"
        Me.ToolTip1.SetToolTip(Me.labRidRootDirectory, "Wählen Sie einen Ordner, wo die RID Excel-Dateien, die Sie der Bank übermitteln g" & _
                "espeichert werden sollen")
        '
        'NumericRidGiorniDataScadenza
        '
        Me.NumericRidGiorniDataScadenza.Location = New System.Drawing.Point(209, 24)
        Me.NumericRidGiorniDataScadenza.Name = "NumericRidGiorniDataScadenza"
        Me.NumericRidGiorniDataScadenza.Size = New System.Drawing.Size(56, 21)
        Me.NumericRidGiorniDataScadenza.TabIndex = 22
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(271, 26)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(154, 13)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Tage ab Rechnungsdatum"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(147, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "RID - Zahlung Fälligkeit:"
        '
        'butSalvaImpost
        '
        Me.butSalvaImpost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSalvaImpost.Location = New System.Drawing.Point(905, 559)
        Me.butSalvaImpost.Name = "butSalvaImpost"
        Me.butSalvaImpost.Size = New System.Drawing.Size(114, 40)
        Me.butSalvaImpost.TabIndex = 9
        Me.butSalvaImpost.Text = "speichern"
        Me.butSalvaImpost.UseVisualStyleBackColor = True
        '
        'butSetDefaultImpost
        '
        Me.butSetDefaultImpost.Location = New System.Drawing.Point(19, 559)
        Me.butSetDefaultImpost.Name = "butSetDefaultImpost"
        Me.butSetDefaultImpost.Size = New System.Drawing.Size(114, 48)
        Me.butSetDefaultImpost.TabIndex = 8
        Me.butSetDefaultImpost.Text = "Standardwerte erstellen"
        Me.butSetDefaultImpost.UseVisualStyleBackColor = True
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=sqlhost.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'PianoFatturazioneTableAdapter
        '
        Me.PianoFatturazioneTableAdapter.ClearBeforeFill = True
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand1
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'PianoFattDetailTableAdapter
        '
        Me.PianoFattDetailTableAdapter.ClearBeforeFill = True
        '
        'ImageButtons
        '
        Me.ImageButtons.ImageStream = CType(resources.GetObject("ImageButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The image strip is not in the repository: blank images stand in for it, so that the key names below have their images.
        If Me.ImageButtons.Images.Count = 0 Then Me.ImageButtons.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(35, 24), 2).ToArray())
        Me.ImageButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageButtons.Images.SetKeyName(0, "Vuoto35x24.png")
        Me.ImageButtons.Images.SetKeyName(1, "content35x24.png")
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.DataPropertyName = "ContentImage"
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Width = 38
        '
        'daSelArt
        '
        Me.daSelArt.SelectCommand = Me.SqlSelectCommand2
        Me.daSelArt.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArt", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoCol", "FotoCol"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("CodCompress", "CodCompress"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'FattureAutoTableAdapter
        '
        Me.FattureAutoTableAdapter.ClearBeforeFill = True
        '
        'FattureAutoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1062, 703)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FattureAutoForm"
        Me.Text = "Automatische Fakturierung"
        Me.TabControl1.ResumeLayout(False)
        Me.TabFattureAuto.ResumeLayout(False)
        Me.PanelWorkInProgress.ResumeLayout(False)
        Me.PanelHelp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelNuovaDataEsecuzione.ResumeLayout(False)
        Me.GroupNuoveFattureAuto.ResumeLayout(False)
        Me.GroupNuoveFattureAuto.PerformLayout()
        Me.GroupSelectFattureAuto.ResumeLayout(False)
        Me.GroupSelectFattureAuto.PerformLayout()
        CType(Me.NumericMaxAutoFatture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientiBindingSource2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVFattureAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientiBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextFattureAuto.ResumeLayout(False)
        CType(Me.FattureAutoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPianoFatture.ResumeLayout(False)
        Me.GroupRicercaCliente.ResumeLayout(False)
        Me.GroupRicercaCliente.PerformLayout()
        CType(Me.DataGridVPianoDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextPianoDetail.ResumeLayout(False)
        CType(Me.PianoFattDetailBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVPianoFatt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextPiano.ResumeLayout(False)
        CType(Me.PianoFatturazioneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLogFattAuto.ResumeLayout(False)
        Me.GroupLogsSelect.ResumeLayout(False)
        Me.GroupLogsSelect.PerformLayout()
        Me.TabImpostAutoFatt.ResumeLayout(False)
        Me.GroupImpost.ResumeLayout(False)
        Me.GroupImpostAutoFatt.ResumeLayout(False)
        Me.GroupImpostAutoFatt.PerformLayout()
        CType(Me.NumericAutoFattMaxGiorniAnti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupImpostPiano.ResumeLayout(False)
        Me.GroupImpostPiano.PerformLayout()
        CType(Me.NumericAutoFattGiorniDopoScad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericAutoFattGiornoNotifica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupImpostRID.ResumeLayout(False)
        Me.GroupImpostRID.PerformLayout()
        CType(Me.NumericRidGiorniDataScadenza, System.ComponentModel.ISupportInitialize).EndInit()
        ' The sorts are set once the data set and the binding sources are initialised: Mono's BindingSource rejects a sort before.
        Me.ClientiBindingSource2.Sort = "RagioneSoc"
        Me.ClientiBindingSource1.Sort = "RagioneSoc"
        Me.FattureAutoBindingSource.Sort = "DataEsecuzione"
        Me.ClientiBindingSource.Sort = "RagioneSoc"
        Me.PianoFatturazioneBindingSource.Sort = "DataInizio"
        Me.ResumeLayout(False)

    End Sub

End Class
