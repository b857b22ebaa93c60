Partial Class FattureStampa
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FattureStampa))
        Me.GroupOptions = New System.Windows.Forms.GroupBox()
        Me.butSelData = New System.Windows.Forms.Button()
        Me.txbSelFatNum = New System.Windows.Forms.TextBox()
        Me.labSelFatNum = New System.Windows.Forms.Label()
        Me.CheckCliente = New System.Windows.Forms.CheckBox()
        Me.DsFatture1 = New Fatture.dsFatture()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.GroupSpedizione = New System.Windows.Forms.GroupBox()
        Me.ComboSpedNaz = New System.Windows.Forms.ComboBox()
        Me.DataViewFatture = New System.Data.DataView()
        Me.lavSpedEmail = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.labSpedNaz = New System.Windows.Forms.Label()
        Me.txbSpedTel = New System.Windows.Forms.TextBox()
        Me.labSpedTel = New System.Windows.Forms.Label()
        Me.ComboAspettoColli = New System.Windows.Forms.ComboBox()
        Me.labAspettoColli = New System.Windows.Forms.Label()
        Me.txbInizioTrasp = New System.Windows.Forms.TextBox()
        Me.labInizioTrasp = New System.Windows.Forms.Label()
        Me.labSpedCap = New System.Windows.Forms.Label()
        Me.txbSpedProv = New System.Windows.Forms.TextBox()
        Me.labSpedProv = New System.Windows.Forms.Label()
        Me.txbSpedCap = New System.Windows.Forms.TextBox()
        Me.txbSpedLoc = New System.Windows.Forms.TextBox()
        Me.labSpedLoc = New System.Windows.Forms.Label()
        Me.txbSpedInd = New System.Windows.Forms.TextBox()
        Me.labSpedInd = New System.Windows.Forms.Label()
        Me.txbSpedNome = New System.Windows.Forms.TextBox()
        Me.labSpedNome = New System.Windows.Forms.Label()
        Me.ComboPorto = New System.Windows.Forms.ComboBox()
        Me.labPorto = New System.Windows.Forms.Label()
        Me.txbPeso = New System.Windows.Forms.TextBox()
        Me.labPeso = New System.Windows.Forms.Label()
        Me.txbColli = New System.Windows.Forms.TextBox()
        Me.labColli = New System.Windows.Forms.Label()
        Me.ComboVettore = New System.Windows.Forms.ComboBox()
        Me.labVettore = New System.Windows.Forms.Label()
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daFatture = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand = New System.Data.SqlClient.SqlCommand()
        Me.daFattureDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.DataGridFatture = New System.Windows.Forms.DataGrid()
        Me.ContextMenuFatture = New System.Windows.Forms.ContextMenu()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBoxColumn1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn26 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New FattureStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn3 = New FattureStampa.DataGridNoActiveCellColumn()
        Me.DataGridBoolColumn3 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridTextBoxColumn4 = New FattureStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn5 = New FattureStampa.DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn25 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn()
        Me.DataGridBoolColumn2 = New System.Windows.Forms.DataGridBoolColumn()
        Me.GroupPrtOptions = New System.Windows.Forms.GroupBox()
        Me.CheckArtInfo = New System.Windows.Forms.CheckBox()
        Me.NumericNbrOfCopies = New System.Windows.Forms.NumericUpDown()
        Me.CheckCliPosBusta = New System.Windows.Forms.CheckBox()
        Me.GroupSort = New System.Windows.Forms.GroupBox()
        Me.RadioSortGruppoMod = New System.Windows.Forms.RadioButton()
        Me.RadioSortGruppoCol = New System.Windows.Forms.RadioButton()
        Me.RadioNoSortRighe = New System.Windows.Forms.RadioButton()
        Me.labCopie = New System.Windows.Forms.Label()
        Me.GroupCompressione = New System.Windows.Forms.GroupBox()
        Me.RadioCompPrezzo = New System.Windows.Forms.RadioButton()
        Me.RadioCompSenzaMisCol = New System.Windows.Forms.RadioButton()
        Me.RadioCompConMisCol = New System.Windows.Forms.RadioButton()
        Me.CheckCompressione = New System.Windows.Forms.CheckBox()
        Me.CheckFattAcc = New System.Windows.Forms.CheckBox()
        Me.GroupPrtSfondo = New System.Windows.Forms.GroupBox()
        Me.RadioSfondoRighe = New System.Windows.Forms.RadioButton()
        Me.RadioSfondoWaterSign = New System.Windows.Forms.RadioButton()
        Me.RadioSfondoRetino = New System.Windows.Forms.RadioButton()
        Me.RadioSfondoBianco = New System.Windows.Forms.RadioButton()
        Me.GroupSetupPage = New System.Windows.Forms.GroupBox()
        Me.butFontSetup = New System.Windows.Forms.Button()
        Me.butPageSetup = New System.Windows.Forms.Button()
        Me.butPreview = New System.Windows.Forms.Button()
        Me.butStampa = New System.Windows.Forms.Button()
        Me.DataViewFattureDetail = New System.Data.DataView()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.daVettori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabPorto = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daTabIva = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daIntraStat = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.daTabPagamenti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.daTabCauParti = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.DataGridFattureDetail = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn23 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn24 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.daBanche = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.daTabTipoMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.butStampaIndirizzi = New System.Windows.Forms.Button()
        Me.butStampaEtichette = New System.Windows.Forms.Button()
        Me.GroupSelData = New System.Windows.Forms.GroupBox()
        Me.butSelDataOk = New System.Windows.Forms.Button()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butPdfMail = New System.Windows.Forms.Button()
        Me.butPacchiLista = New System.Windows.Forms.Button()
        Me.butPdfPdf = New System.Windows.Forms.Button()
        Me.butHelpStampa = New System.Windows.Forms.Button()
        Me.GroupOptions.SuspendLayout()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSpedizione.SuspendLayout()
        CType(Me.DataViewFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridFatture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPrtOptions.SuspendLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSort.SuspendLayout()
        Me.GroupCompressione.SuspendLayout()
        Me.GroupPrtSfondo.SuspendLayout()
        Me.GroupSetupPage.SuspendLayout()
        CType(Me.DataViewFattureDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridFattureDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSelData.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.Gold
        Me.GroupOptions.Controls.Add(Me.butSelData)
        Me.GroupOptions.Controls.Add(Me.txbSelFatNum)
        Me.GroupOptions.Controls.Add(Me.labSelFatNum)
        Me.GroupOptions.Controls.Add(Me.CheckCliente)
        Me.GroupOptions.Location = New System.Drawing.Point(320, 8)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(856, 48)
        Me.GroupOptions.TabIndex = 0
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Rechnung Auswahl"
        '
        'butSelData
        '
        Me.butSelData.BackColor = System.Drawing.Color.LemonChiffon
        Me.butSelData.Location = New System.Drawing.Point(8, 16)
        Me.butSelData.Name = "butSelData"
        Me.butSelData.Size = New System.Drawing.Size(80, 23)
        Me.butSelData.TabIndex = 0
        Me.butSelData.Text = "Zeitraum"
        Me.ToolTip1.SetToolTip(Me.butSelData, "Zeitraum ändern")
        Me.butSelData.UseVisualStyleBackColor = False
        '
        'txbSelFatNum
        '
        Me.txbSelFatNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbSelFatNum.Location = New System.Drawing.Point(795, 17)
        Me.txbSelFatNum.Name = "txbSelFatNum"
        Me.txbSelFatNum.Size = New System.Drawing.Size(50, 21)
        Me.txbSelFatNum.TabIndex = 1
        '
        'labSelFatNum
        '
        Me.labSelFatNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labSelFatNum.AutoSize = True
        Me.labSelFatNum.Location = New System.Drawing.Point(490, 20)
        Me.labSelFatNum.Name = "labSelFatNum"
        Me.labSelFatNum.Size = New System.Drawing.Size(297, 13)
        Me.labSelFatNum.TabIndex = 15
        Me.labSelFatNum.Text = "einzelne Rechnung im gewählten Zeitraum - Re.Nr."
        Me.labSelFatNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckCliente
        '
        Me.CheckCliente.AutoSize = True
        Me.CheckCliente.Location = New System.Drawing.Point(103, 20)
        Me.CheckCliente.Name = "CheckCliente"
        Me.CheckCliente.Size = New System.Drawing.Size(118, 17)
        Me.CheckCliente.TabIndex = 5
        Me.CheckCliente.Text = "einzelner Kunde"
        Me.ToolTip1.SetToolTip(Me.CheckCliente, "Es werden alle Dokumente des gewählten Kunden angezeigt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Zei" &
        "traumbegrenzung fällt weg)")
        '
        'DsFatture1
        '
        Me.DsFatture1.DataSetName = "dsFatture"
        Me.DsFatture1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsFatture1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'GroupSpedizione
        '
        Me.GroupSpedizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSpedizione.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupSpedizione.Controls.Add(Me.ComboSpedNaz)
        Me.GroupSpedizione.Controls.Add(Me.lavSpedEmail)
        Me.GroupSpedizione.Controls.Add(Me.TextBox1)
        Me.GroupSpedizione.Controls.Add(Me.labSpedNaz)
        Me.GroupSpedizione.Controls.Add(Me.txbSpedTel)
        Me.GroupSpedizione.Controls.Add(Me.labSpedTel)
        Me.GroupSpedizione.Controls.Add(Me.ComboAspettoColli)
        Me.GroupSpedizione.Controls.Add(Me.labAspettoColli)
        Me.GroupSpedizione.Controls.Add(Me.txbInizioTrasp)
        Me.GroupSpedizione.Controls.Add(Me.labInizioTrasp)
        Me.GroupSpedizione.Controls.Add(Me.labSpedCap)
        Me.GroupSpedizione.Controls.Add(Me.txbSpedProv)
        Me.GroupSpedizione.Controls.Add(Me.labSpedProv)
        Me.GroupSpedizione.Controls.Add(Me.txbSpedCap)
        Me.GroupSpedizione.Controls.Add(Me.txbSpedLoc)
        Me.GroupSpedizione.Controls.Add(Me.labSpedLoc)
        Me.GroupSpedizione.Controls.Add(Me.txbSpedInd)
        Me.GroupSpedizione.Controls.Add(Me.labSpedInd)
        Me.GroupSpedizione.Controls.Add(Me.txbSpedNome)
        Me.GroupSpedizione.Controls.Add(Me.labSpedNome)
        Me.GroupSpedizione.Controls.Add(Me.ComboPorto)
        Me.GroupSpedizione.Controls.Add(Me.labPorto)
        Me.GroupSpedizione.Controls.Add(Me.txbPeso)
        Me.GroupSpedizione.Controls.Add(Me.labPeso)
        Me.GroupSpedizione.Controls.Add(Me.txbColli)
        Me.GroupSpedizione.Controls.Add(Me.labColli)
        Me.GroupSpedizione.Controls.Add(Me.ComboVettore)
        Me.GroupSpedizione.Controls.Add(Me.labVettore)
        Me.GroupSpedizione.Enabled = False
        Me.GroupSpedizione.Location = New System.Drawing.Point(8, 509)
        Me.GroupSpedizione.Name = "GroupSpedizione"
        Me.GroupSpedizione.Size = New System.Drawing.Size(1168, 120)
        Me.GroupSpedizione.TabIndex = 15
        Me.GroupSpedizione.TabStop = False
        Me.GroupSpedizione.Text = "Spedition"
        Me.GroupSpedizione.Visible = False
        '
        'ComboSpedNaz
        '
        Me.ComboSpedNaz.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedNaz", True))
        Me.ComboSpedNaz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSpedNaz.FormattingEnabled = True
        Me.ComboSpedNaz.Location = New System.Drawing.Point(935, 88)
        Me.ComboSpedNaz.Name = "ComboSpedNaz"
        Me.ComboSpedNaz.Size = New System.Drawing.Size(222, 21)
        Me.ComboSpedNaz.TabIndex = 29
        '
        'DataViewFatture
        '
        Me.DataViewFatture.AllowDelete = False
        Me.DataViewFatture.AllowEdit = False
        Me.DataViewFatture.Table = Me.DsFatture1.Fatture
        '
        'lavSpedEmail
        '
        Me.lavSpedEmail.AutoSize = True
        Me.lavSpedEmail.Location = New System.Drawing.Point(432, 93)
        Me.lavSpedEmail.Name = "lavSpedEmail"
        Me.lavSpedEmail.Size = New System.Drawing.Size(67, 13)
        Me.lavSpedEmail.TabIndex = 28
        Me.lavSpedEmail.Text = "Best.Email"
        Me.lavSpedEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedEmail", True))
        Me.TextBox1.Location = New System.Drawing.Point(536, 88)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(340, 21)
        Me.TextBox1.TabIndex = 27
        '
        'labSpedNaz
        '
        Me.labSpedNaz.AutoSize = True
        Me.labSpedNaz.Location = New System.Drawing.Point(895, 93)
        Me.labSpedNaz.Name = "labSpedNaz"
        Me.labSpedNaz.Size = New System.Drawing.Size(34, 13)
        Me.labSpedNaz.TabIndex = 26
        Me.labSpedNaz.Text = "Land"
        Me.labSpedNaz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedTel
        '
        Me.txbSpedTel.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedTel", True))
        Me.txbSpedTel.Location = New System.Drawing.Point(1056, 16)
        Me.txbSpedTel.Name = "txbSpedTel"
        Me.txbSpedTel.Size = New System.Drawing.Size(101, 21)
        Me.txbSpedTel.TabIndex = 25
        '
        'labSpedTel
        '
        Me.labSpedTel.AutoSize = True
        Me.labSpedTel.Location = New System.Drawing.Point(1029, 22)
        Me.labSpedTel.Name = "labSpedTel"
        Me.labSpedTel.Size = New System.Drawing.Size(23, 13)
        Me.labSpedTel.TabIndex = 24
        Me.labSpedTel.Text = "Tel"
        Me.labSpedTel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboAspettoColli
        '
        Me.ComboAspettoColli.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "AspettoColli", True))
        Me.ComboAspettoColli.Location = New System.Drawing.Point(274, 64)
        Me.ComboAspettoColli.Name = "ComboAspettoColli"
        Me.ComboAspettoColli.Size = New System.Drawing.Size(126, 21)
        Me.ComboAspettoColli.TabIndex = 4
        '
        'labAspettoColli
        '
        Me.labAspettoColli.Location = New System.Drawing.Point(210, 64)
        Me.labAspettoColli.Name = "labAspettoColli"
        Me.labAspettoColli.Size = New System.Drawing.Size(60, 24)
        Me.labAspettoColli.TabIndex = 23
        Me.labAspettoColli.Text = "Verpack."
        Me.labAspettoColli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbInizioTrasp
        '
        Me.txbInizioTrasp.Location = New System.Drawing.Point(120, 88)
        Me.txbInizioTrasp.Name = "txbInizioTrasp"
        Me.txbInizioTrasp.Size = New System.Drawing.Size(84, 21)
        Me.txbInizioTrasp.TabIndex = 5
        '
        'labInizioTrasp
        '
        Me.labInizioTrasp.Location = New System.Drawing.Point(8, 88)
        Me.labInizioTrasp.Name = "labInizioTrasp"
        Me.labInizioTrasp.Size = New System.Drawing.Size(104, 23)
        Me.labInizioTrasp.TabIndex = 18
        Me.labInizioTrasp.Text = "Transportbeginn"
        Me.labInizioTrasp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labSpedCap
        '
        Me.labSpedCap.AutoSize = True
        Me.labSpedCap.Location = New System.Drawing.Point(1029, 46)
        Me.labSpedCap.Name = "labSpedCap"
        Me.labSpedCap.Size = New System.Drawing.Size(57, 13)
        Me.labSpedCap.TabIndex = 14
        Me.labSpedCap.Text = "Best.PLZ"
        Me.labSpedCap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedProv
        '
        Me.txbSpedProv.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedProv", True))
        Me.txbSpedProv.Location = New System.Drawing.Point(1067, 64)
        Me.txbSpedProv.Name = "txbSpedProv"
        Me.txbSpedProv.Size = New System.Drawing.Size(90, 21)
        Me.txbSpedProv.TabIndex = 10
        '
        'labSpedProv
        '
        Me.labSpedProv.AutoSize = True
        Me.labSpedProv.Location = New System.Drawing.Point(1029, 67)
        Me.labSpedProv.Name = "labSpedProv"
        Me.labSpedProv.Size = New System.Drawing.Size(33, 13)
        Me.labSpedProv.TabIndex = 17
        Me.labSpedProv.Text = "Prov"
        Me.labSpedProv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedCap
        '
        Me.txbSpedCap.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedCap", True))
        Me.txbSpedCap.Location = New System.Drawing.Point(1097, 40)
        Me.txbSpedCap.Name = "txbSpedCap"
        Me.txbSpedCap.Size = New System.Drawing.Size(60, 21)
        Me.txbSpedCap.TabIndex = 9
        '
        'txbSpedLoc
        '
        Me.txbSpedLoc.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedLoc", True))
        Me.txbSpedLoc.Location = New System.Drawing.Point(536, 64)
        Me.txbSpedLoc.Name = "txbSpedLoc"
        Me.txbSpedLoc.Size = New System.Drawing.Size(340, 21)
        Me.txbSpedLoc.TabIndex = 8
        '
        'labSpedLoc
        '
        Me.labSpedLoc.Location = New System.Drawing.Point(432, 61)
        Me.labSpedLoc.Name = "labSpedLoc"
        Me.labSpedLoc.Size = New System.Drawing.Size(90, 24)
        Me.labSpedLoc.TabIndex = 13
        Me.labSpedLoc.Text = "Best.Ortschaft"
        Me.labSpedLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedInd
        '
        Me.txbSpedInd.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedInd", True))
        Me.txbSpedInd.Location = New System.Drawing.Point(536, 40)
        Me.txbSpedInd.Name = "txbSpedInd"
        Me.txbSpedInd.Size = New System.Drawing.Size(340, 21)
        Me.txbSpedInd.TabIndex = 7
        '
        'labSpedInd
        '
        Me.labSpedInd.Location = New System.Drawing.Point(432, 37)
        Me.labSpedInd.Name = "labSpedInd"
        Me.labSpedInd.Size = New System.Drawing.Size(90, 24)
        Me.labSpedInd.TabIndex = 12
        Me.labSpedInd.Text = "Best.Adresse"
        Me.labSpedInd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbSpedNome
        '
        Me.txbSpedNome.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "SpedNome", True))
        Me.txbSpedNome.Location = New System.Drawing.Point(536, 16)
        Me.txbSpedNome.Name = "txbSpedNome"
        Me.txbSpedNome.Size = New System.Drawing.Size(340, 21)
        Me.txbSpedNome.TabIndex = 6
        '
        'labSpedNome
        '
        Me.labSpedNome.Location = New System.Drawing.Point(432, 13)
        Me.labSpedNome.Name = "labSpedNome"
        Me.labSpedNome.Size = New System.Drawing.Size(90, 24)
        Me.labSpedNome.TabIndex = 11
        Me.labSpedNome.Text = "Best.Name"
        Me.labSpedNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboPorto
        '
        Me.ComboPorto.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "Porto", True))
        Me.ComboPorto.DataSource = Me.DsFatture1.TabPorto
        Me.ComboPorto.DisplayMember = "ID"
        Me.ComboPorto.Location = New System.Drawing.Point(274, 40)
        Me.ComboPorto.Name = "ComboPorto"
        Me.ComboPorto.Size = New System.Drawing.Size(126, 21)
        Me.ComboPorto.TabIndex = 2
        Me.ComboPorto.ValueMember = "ID"
        '
        'labPorto
        '
        Me.labPorto.Location = New System.Drawing.Point(218, 40)
        Me.labPorto.Name = "labPorto"
        Me.labPorto.Size = New System.Drawing.Size(50, 24)
        Me.labPorto.TabIndex = 16
        Me.labPorto.Text = "Porto"
        Me.labPorto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbPeso
        '
        Me.txbPeso.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Peso", True))
        Me.txbPeso.Location = New System.Drawing.Point(120, 64)
        Me.txbPeso.Name = "txbPeso"
        Me.txbPeso.Size = New System.Drawing.Size(84, 21)
        Me.txbPeso.TabIndex = 3
        '
        'labPeso
        '
        Me.labPeso.Location = New System.Drawing.Point(8, 64)
        Me.labPeso.Name = "labPeso"
        Me.labPeso.Size = New System.Drawing.Size(104, 24)
        Me.labPeso.TabIndex = 15
        Me.labPeso.Text = "Gewicht in Kg."
        Me.labPeso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbColli
        '
        Me.txbColli.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DataViewFatture, "Colli", True))
        Me.txbColli.Location = New System.Drawing.Point(120, 40)
        Me.txbColli.Name = "txbColli"
        Me.txbColli.Size = New System.Drawing.Size(84, 21)
        Me.txbColli.TabIndex = 1
        '
        'labColli
        '
        Me.labColli.Location = New System.Drawing.Point(8, 40)
        Me.labColli.Name = "labColli"
        Me.labColli.Size = New System.Drawing.Size(104, 24)
        Me.labColli.TabIndex = 10
        Me.labColli.Text = "Kolli"
        Me.labColli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboVettore
        '
        Me.ComboVettore.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DataViewFatture, "VettoreID", True))
        Me.ComboVettore.DataSource = Me.DsFatture1.TabVettori
        Me.ComboVettore.DisplayMember = "RagioneSoc"
        Me.ComboVettore.Location = New System.Drawing.Point(120, 16)
        Me.ComboVettore.Name = "ComboVettore"
        Me.ComboVettore.Size = New System.Drawing.Size(280, 21)
        Me.ComboVettore.TabIndex = 0
        Me.ComboVettore.ValueMember = "ID"
        '
        'labVettore
        '
        Me.labVettore.Location = New System.Drawing.Point(8, 16)
        Me.labVettore.Name = "labVettore"
        Me.labVettore.Size = New System.Drawing.Size(104, 24)
        Me.labVettore.TabIndex = 9
        Me.labVettore.Text = "Transport durch"
        Me.labVettore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand1
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DittaID", "DittaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("Attivita", "Attivita"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Telefono1", "Telefono1"), New System.Data.Common.DataColumnMapping("NoteTel1", "NoteTel1"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare"), New System.Data.Common.DataColumnMapping("Cellulare1", "Cellulare1"), New System.Data.Common.DataColumnMapping("NoteCell1", "NoteCell1"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("EmailPrivato", "EmailPrivato"), New System.Data.Common.DataColumnMapping("Website", "Website"), New System.Data.Common.DataColumnMapping("Listino", "Listino"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Credito", "Credito"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("Pagamento", "Pagamento"), New System.Data.Common.DataColumnMapping("DichIntento", "DichIntento"), New System.Data.Common.DataColumnMapping("Attributo", "Attributo"), New System.Data.Common.DataColumnMapping("Lavorazione", "Lavorazione"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("Info1", "Info1"), New System.Data.Common.DataColumnMapping("Info2", "Info2"), New System.Data.Common.DataColumnMapping("Info3", "Info3"), New System.Data.Common.DataColumnMapping("Info4", "Info4"), New System.Data.Common.DataColumnMapping("Info5", "Info5"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daFatture
        '
        Me.daFatture.SelectCommand = Me.SqlSelectCommand2
        Me.daFatture.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("CauPartiID", "CauPartiID"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("PartiID", "PartiID"), New System.Data.Common.DataColumnMapping("Imponibile1", "Imponibile1"), New System.Data.Common.DataColumnMapping("Imponibile2", "Imponibile2"), New System.Data.Common.DataColumnMapping("Imponibile3", "Imponibile3"), New System.Data.Common.DataColumnMapping("Iva1", "Iva1"), New System.Data.Common.DataColumnMapping("Iva2", "Iva2"), New System.Data.Common.DataColumnMapping("Iva3", "Iva3"), New System.Data.Common.DataColumnMapping("IvaID1", "IvaID1"), New System.Data.Common.DataColumnMapping("IvaID2", "IvaID2"), New System.Data.Common.DataColumnMapping("IvaID3", "IvaID3"), New System.Data.Common.DataColumnMapping("Conto1", "Conto1"), New System.Data.Common.DataColumnMapping("Conto2", "Conto2"), New System.Data.Common.DataColumnMapping("Conto3", "Conto3"), New System.Data.Common.DataColumnMapping("ContoID1", "ContoID1"), New System.Data.Common.DataColumnMapping("ContoID2", "ContoID2"), New System.Data.Common.DataColumnMapping("ContoID3", "ContoID3"), New System.Data.Common.DataColumnMapping("Scad1", "Scad1"), New System.Data.Common.DataColumnMapping("Scad2", "Scad2"), New System.Data.Common.DataColumnMapping("Scad3", "Scad3"), New System.Data.Common.DataColumnMapping("ScadData1", "ScadData1"), New System.Data.Common.DataColumnMapping("ScadData2", "ScadData2"), New System.Data.Common.DataColumnMapping("ScadData3", "ScadData3"), New System.Data.Common.DataColumnMapping("RicBanca1", "RicBanca1"), New System.Data.Common.DataColumnMapping("RicBanca2", "RicBanca2"), New System.Data.Common.DataColumnMapping("RicBanca3", "RicBanca3"), New System.Data.Common.DataColumnMapping("RicevutaID", "RicevutaID"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("BancaID", "BancaID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("Porto", "Porto"), New System.Data.Common.DataColumnMapping("Colli", "Colli"), New System.Data.Common.DataColumnMapping("Peso", "Peso"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("Contabilizzato", "Contabilizzato"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("ScontoPagImp", "ScontoPagImp"), New System.Data.Common.DataColumnMapping("ScontoPag", "ScontoPag"), New System.Data.Common.DataColumnMapping("PoolCliID", "PoolCliID"), New System.Data.Common.DataColumnMapping("AspettoColli", "AspettoColli"), New System.Data.Common.DataColumnMapping("InizioTrasporto", "InizioTrasporto"), New System.Data.Common.DataColumnMapping("IsFattAcc", "IsFattAcc"), New System.Data.Common.DataColumnMapping("IsCompress", "IsCompress"), New System.Data.Common.DataColumnMapping("SpedNaz", "SpedNaz"), New System.Data.Common.DataColumnMapping("SpedTel", "SpedTel"), New System.Data.Common.DataColumnMapping("SpedEmail", "SpedEmail"), New System.Data.Common.DataColumnMapping("TestoDoc", "TestoDoc"), New System.Data.Common.DataColumnMapping("LayoutInsegna", "LayoutInsegna"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("FE_XmlNome", "FE_XmlNome"), New System.Data.Common.DataColumnMapping("FE_trasmesso", "FE_trasmesso"), New System.Data.Common.DataColumnMapping("FE_esito", "FE_esito"), New System.Data.Common.DataColumnMapping("OSS", "OSS")})})
        Me.daFatture.UpdateCommand = Me.SqlUpdateCommand
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "Data")})
        '
        'SqlUpdateCommand
        '
        Me.SqlUpdateCommand.CommandText = resources.GetString("SqlUpdateCommand.CommandText")
        Me.SqlUpdateCommand.Connection = Me.SqlConn
        Me.SqlUpdateCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@CauPartiID", System.Data.SqlDbType.NVarChar, 10, "CauPartiID"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 4, "Numero"), New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 8, "Data"), New System.Data.SqlClient.SqlParameter("@PartiID", System.Data.SqlDbType.Int, 4, "PartiID"), New System.Data.SqlClient.SqlParameter("@Imponibile1", System.Data.SqlDbType.Money, 8, "Imponibile1"), New System.Data.SqlClient.SqlParameter("@Imponibile2", System.Data.SqlDbType.Money, 8, "Imponibile2"), New System.Data.SqlClient.SqlParameter("@Imponibile3", System.Data.SqlDbType.Money, 8, "Imponibile3"), New System.Data.SqlClient.SqlParameter("@Iva1", System.Data.SqlDbType.Money, 8, "Iva1"), New System.Data.SqlClient.SqlParameter("@Iva2", System.Data.SqlDbType.Money, 8, "Iva2"), New System.Data.SqlClient.SqlParameter("@Iva3", System.Data.SqlDbType.Money, 8, "Iva3"), New System.Data.SqlClient.SqlParameter("@IvaID1", System.Data.SqlDbType.NVarChar, 10, "IvaID1"), New System.Data.SqlClient.SqlParameter("@IvaID2", System.Data.SqlDbType.NVarChar, 10, "IvaID2"), New System.Data.SqlClient.SqlParameter("@IvaID3", System.Data.SqlDbType.NVarChar, 10, "IvaID3"), New System.Data.SqlClient.SqlParameter("@Conto1", System.Data.SqlDbType.Money, 8, "Conto1"), New System.Data.SqlClient.SqlParameter("@Conto2", System.Data.SqlDbType.Money, 8, "Conto2"), New System.Data.SqlClient.SqlParameter("@Conto3", System.Data.SqlDbType.Money, 8, "Conto3"), New System.Data.SqlClient.SqlParameter("@ContoID1", System.Data.SqlDbType.NVarChar, 10, "ContoID1"), New System.Data.SqlClient.SqlParameter("@ContoID2", System.Data.SqlDbType.NVarChar, 10, "ContoID2"), New System.Data.SqlClient.SqlParameter("@ContoID3", System.Data.SqlDbType.NVarChar, 10, "ContoID3"), New System.Data.SqlClient.SqlParameter("@Scad1", System.Data.SqlDbType.Money, 8, "Scad1"), New System.Data.SqlClient.SqlParameter("@Scad2", System.Data.SqlDbType.Money, 8, "Scad2"), New System.Data.SqlClient.SqlParameter("@Scad3", System.Data.SqlDbType.Money, 8, "Scad3"), New System.Data.SqlClient.SqlParameter("@ScadData1", System.Data.SqlDbType.DateTime, 8, "ScadData1"), New System.Data.SqlClient.SqlParameter("@ScadData2", System.Data.SqlDbType.DateTime, 8, "ScadData2"), New System.Data.SqlClient.SqlParameter("@ScadData3", System.Data.SqlDbType.DateTime, 8, "ScadData3"), New System.Data.SqlClient.SqlParameter("@RicBanca1", System.Data.SqlDbType.TinyInt, 1, "RicBanca1"), New System.Data.SqlClient.SqlParameter("@RicBanca2", System.Data.SqlDbType.TinyInt, 1, "RicBanca2"), New System.Data.SqlClient.SqlParameter("@RicBanca3", System.Data.SqlDbType.TinyInt, 1, "RicBanca3"), New System.Data.SqlClient.SqlParameter("@RicevutaID", System.Data.SqlDbType.NVarChar, 10, "RicevutaID"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 10, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 10, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 10, "AgenteID"), New System.Data.SqlClient.SqlParameter("@BancaID", System.Data.SqlDbType.NVarChar, 10, "BancaID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 10, "VettoreID"), New System.Data.SqlClient.SqlParameter("@Porto", System.Data.SqlDbType.NVarChar, 10, "Porto"), New System.Data.SqlClient.SqlParameter("@Colli", System.Data.SqlDbType.NVarChar, 10, "Colli"), New System.Data.SqlClient.SqlParameter("@Peso", System.Data.SqlDbType.NVarChar, 10, "Peso"), New System.Data.SqlClient.SqlParameter("@SpedNome", System.Data.SqlDbType.NVarChar, 70, "SpedNome"), New System.Data.SqlClient.SqlParameter("@SpedInd", System.Data.SqlDbType.NVarChar, 70, "SpedInd"), New System.Data.SqlClient.SqlParameter("@SpedLoc", System.Data.SqlDbType.NVarChar, 50, "SpedLoc"), New System.Data.SqlClient.SqlParameter("@SpedCap", System.Data.SqlDbType.NVarChar, 10, "SpedCap"), New System.Data.SqlClient.SqlParameter("@SpedProv", System.Data.SqlDbType.NVarChar, 50, "SpedProv"), New System.Data.SqlClient.SqlParameter("@Contabilizzato", System.Data.SqlDbType.Bit, 1, "Contabilizzato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 1, "Evaso"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 4, "CliID"), New System.Data.SqlClient.SqlParameter("@ScontoPagImp", System.Data.SqlDbType.Money, 8, "ScontoPagImp"), New System.Data.SqlClient.SqlParameter("@ScontoPag", System.Data.SqlDbType.Money, 8, "ScontoPag"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 4, "PoolCliID"), New System.Data.SqlClient.SqlParameter("@AspettoColli", System.Data.SqlDbType.NVarChar, 50, "AspettoColli"), New System.Data.SqlClient.SqlParameter("@InizioTrasporto", System.Data.SqlDbType.DateTime, 8, "InizioTrasporto"), New System.Data.SqlClient.SqlParameter("@IsFattAcc", System.Data.SqlDbType.Bit, 1, "IsFattAcc"), New System.Data.SqlClient.SqlParameter("@IsCompress", System.Data.SqlDbType.Bit, 1, "IsCompress"), New System.Data.SqlClient.SqlParameter("@SpedNaz", System.Data.SqlDbType.NVarChar, 30, "SpedNaz"), New System.Data.SqlClient.SqlParameter("@SpedTel", System.Data.SqlDbType.NVarChar, 30, "SpedTel"), New System.Data.SqlClient.SqlParameter("@SpedEmail", System.Data.SqlDbType.NVarChar, 250, "SpedEmail"), New System.Data.SqlClient.SqlParameter("@TestoDoc", System.Data.SqlDbType.NVarChar, 4000, "TestoDoc"), New System.Data.SqlClient.SqlParameter("@LayoutInsegna", System.Data.SqlDbType.NVarChar, 32, "LayoutInsegna"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daFattureDetail
        '
        Me.daFattureDetail.SelectCommand = Me.SqlSelectCommand3
        Me.daFattureDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "FattureDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("FatturaID", "FatturaID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("CodCompress", "CodCompress"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        Me.SqlSelectCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "Data")})
        '
        'DataGridFatture
        '
        Me.DataGridFatture.AllowNavigation = False
        Me.DataGridFatture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridFatture.CaptionText = "Liste der Rechnungen"
        Me.DataGridFatture.ContextMenu = Me.ContextMenuFatture
        Me.DataGridFatture.DataMember = ""
        Me.DataGridFatture.DataSource = Me.DataViewFatture
        Me.DataGridFatture.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridFatture.Location = New System.Drawing.Point(8, 56)
        Me.DataGridFatture.Name = "DataGridFatture"
        Me.DataGridFatture.Size = New System.Drawing.Size(1168, 386)
        Me.DataGridFatture.TabIndex = 16
        Me.DataGridFatture.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.DataGridFatture, "Wähle ein oder mehrere Dokumente, um es(sie) zu drucken oder Adressen davon zu dr" &
        "ucken")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.LightCyan
        Me.DataGridTableStyle1.DataGrid = Me.DataGridFatture
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn11, Me.DataGridComboBoxColumn1, Me.DataGridTextBoxColumn26, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridBoolColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn25, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridBoolColumn1, Me.DataGridBoolColumn2})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "Fatture"
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.MappingName = "ID"
        Me.DataGridTextBoxColumn11.Width = 0
        '
        'DataGridComboBoxColumn1
        '
        Me.DataGridComboBoxColumn1.Format = ""
        Me.DataGridComboBoxColumn1.FormatInfo = Nothing
        Me.DataGridComboBoxColumn1.HeaderText = "Dokument"
        Me.DataGridComboBoxColumn1.MappingName = "CauPartiID"
        Me.DataGridComboBoxColumn1.Width = 90
        '
        'DataGridTextBoxColumn26
        '
        Me.DataGridTextBoxColumn26.Format = ""
        Me.DataGridTextBoxColumn26.FormatInfo = Nothing
        Me.DataGridTextBoxColumn26.HeaderText = "pf"
        Me.DataGridTextBoxColumn26.MappingName = "NumeroPrefix"
        Me.DataGridTextBoxColumn26.NullText = ""
        Me.DataGridTextBoxColumn26.Width = 20
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Nr."
        Me.DataGridTextBoxColumn2.MappingName = "Numero"
        Me.DataGridTextBoxColumn2.Width = 60
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Datum"
        Me.DataGridTextBoxColumn3.MappingName = "Data"
        Me.DataGridTextBoxColumn3.Width = 112
        '
        'DataGridBoolColumn3
        '
        Me.DataGridBoolColumn3.HeaderText = "BegleitRe"
        Me.DataGridBoolColumn3.MappingName = "IsFattAcc"
        Me.DataGridBoolColumn3.Width = 67
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "K.Nr."
        Me.DataGridTextBoxColumn4.MappingName = "CliID"
        Me.DataGridTextBoxColumn4.Width = 60
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Firma"
        Me.DataGridTextBoxColumn5.MappingName = "RagioneSoc"
        Me.DataGridTextBoxColumn5.Width = 262
        '
        'DataGridTextBoxColumn25
        '
        Me.DataGridTextBoxColumn25.Format = ""
        Me.DataGridTextBoxColumn25.FormatInfo = Nothing
        Me.DataGridTextBoxColumn25.HeaderText = "Poolkunde"
        Me.DataGridTextBoxColumn25.MappingName = "PoolCliDesc"
        Me.DataGridTextBoxColumn25.NullText = ""
        Me.DataGridTextBoxColumn25.Width = 80
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Betrag."
        Me.DataGridTextBoxColumn10.MappingName = "TotFattura"
        Me.DataGridTextBoxColumn10.Width = 86
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Frächter"
        Me.DataGridTextBoxColumn6.MappingName = "VettoreID"
        Me.DataGridTextBoxColumn6.Width = 86
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "1.Fälligkeit"
        Me.DataGridTextBoxColumn7.MappingName = "ScadData1"
        Me.DataGridTextBoxColumn7.NullText = ""
        Me.DataGridTextBoxColumn7.Width = 80
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.MappingName = "ScadData2"
        Me.DataGridTextBoxColumn8.NullText = ""
        Me.DataGridTextBoxColumn8.Width = 0
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.MappingName = "ScadData3"
        Me.DataGridTextBoxColumn9.NullText = ""
        Me.DataGridTextBoxColumn9.Width = 0
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "gebucht"
        Me.DataGridBoolColumn1.MappingName = "Contabilizzato"
        Me.DataGridBoolColumn1.Width = 58
        '
        'DataGridBoolColumn2
        '
        Me.DataGridBoolColumn2.HeaderText = "erledigt"
        Me.DataGridBoolColumn2.MappingName = "Evaso"
        Me.DataGridBoolColumn2.Width = 50
        '
        'GroupPrtOptions
        '
        Me.GroupPrtOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupPrtOptions.BackColor = System.Drawing.Color.Gold
        Me.GroupPrtOptions.Controls.Add(Me.CheckArtInfo)
        Me.GroupPrtOptions.Controls.Add(Me.NumericNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliPosBusta)
        Me.GroupPrtOptions.Controls.Add(Me.GroupSort)
        Me.GroupPrtOptions.Controls.Add(Me.labCopie)
        Me.GroupPrtOptions.Controls.Add(Me.GroupCompressione)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCompressione)
        Me.GroupPrtOptions.Controls.Add(Me.CheckFattAcc)
        Me.GroupPrtOptions.Controls.Add(Me.GroupPrtSfondo)
        Me.GroupPrtOptions.Location = New System.Drawing.Point(8, 629)
        Me.GroupPrtOptions.Name = "GroupPrtOptions"
        Me.GroupPrtOptions.Size = New System.Drawing.Size(882, 126)
        Me.GroupPrtOptions.TabIndex = 35
        Me.GroupPrtOptions.TabStop = False
        Me.GroupPrtOptions.Text = "Layout Optionen"
        '
        'CheckArtInfo
        '
        Me.CheckArtInfo.AutoSize = True
        Me.CheckArtInfo.Location = New System.Drawing.Point(741, 16)
        Me.CheckArtInfo.Name = "CheckArtInfo"
        Me.CheckArtInfo.Size = New System.Drawing.Size(90, 17)
        Me.CheckArtInfo.TabIndex = 7
        Me.CheckArtInfo.Text = "Artikelinfos"
        Me.ToolTip1.SetToolTip(Me.CheckArtInfo, "Druckt die Artikelinfos zusammen mit dem Artikelkodex")
        Me.CheckArtInfo.UseVisualStyleBackColor = True
        '
        'NumericNbrOfCopies
        '
        Me.NumericNbrOfCopies.Location = New System.Drawing.Point(72, 16)
        Me.NumericNbrOfCopies.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNbrOfCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNbrOfCopies.Name = "NumericNbrOfCopies"
        Me.NumericNbrOfCopies.Size = New System.Drawing.Size(48, 21)
        Me.NumericNbrOfCopies.TabIndex = 0
        Me.NumericNbrOfCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckCliPosBusta
        '
        Me.CheckCliPosBusta.AutoSize = True
        Me.CheckCliPosBusta.Location = New System.Drawing.Point(523, 16)
        Me.CheckCliPosBusta.Name = "CheckCliPosBusta"
        Me.CheckCliPosBusta.Size = New System.Drawing.Size(152, 17)
        Me.CheckCliPosBusta.TabIndex = 3
        Me.CheckCliPosBusta.Text = "Position Kuvertfenster"
        Me.ToolTip1.SetToolTip(Me.CheckCliPosBusta, "Kundenfensterposition Kuvertfenster")
        '
        'GroupSort
        '
        Me.GroupSort.Controls.Add(Me.RadioSortGruppoMod)
        Me.GroupSort.Controls.Add(Me.RadioSortGruppoCol)
        Me.GroupSort.Controls.Add(Me.RadioNoSortRighe)
        Me.GroupSort.Location = New System.Drawing.Point(8, 40)
        Me.GroupSort.Name = "GroupSort"
        Me.GroupSort.Size = New System.Drawing.Size(256, 78)
        Me.GroupSort.TabIndex = 4
        Me.GroupSort.TabStop = False
        Me.GroupSort.Text = "Zeilenreihenfolge"
        '
        'RadioSortGruppoMod
        '
        Me.RadioSortGruppoMod.Location = New System.Drawing.Point(8, 52)
        Me.RadioSortGruppoMod.Name = "RadioSortGruppoMod"
        Me.RadioSortGruppoMod.Size = New System.Drawing.Size(168, 18)
        Me.RadioSortGruppoMod.TabIndex = 2
        Me.RadioSortGruppoMod.Text = "nach Gruppe/Mod/Ausf"
        '
        'RadioSortGruppoCol
        '
        Me.RadioSortGruppoCol.Location = New System.Drawing.Point(8, 34)
        Me.RadioSortGruppoCol.Name = "RadioSortGruppoCol"
        Me.RadioSortGruppoCol.Size = New System.Drawing.Size(168, 18)
        Me.RadioSortGruppoCol.TabIndex = 1
        Me.RadioSortGruppoCol.Text = "nach Gruppe/Ausf/Mass"
        '
        'RadioNoSortRighe
        '
        Me.RadioNoSortRighe.Location = New System.Drawing.Point(8, 16)
        Me.RadioNoSortRighe.Name = "RadioNoSortRighe"
        Me.RadioNoSortRighe.Size = New System.Drawing.Size(168, 18)
        Me.RadioNoSortRighe.TabIndex = 0
        Me.RadioNoSortRighe.Text = "nach Eingabe"
        '
        'labCopie
        '
        Me.labCopie.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCopie.Location = New System.Drawing.Point(8, 16)
        Me.labCopie.Name = "labCopie"
        Me.labCopie.Size = New System.Drawing.Size(56, 23)
        Me.labCopie.TabIndex = 5
        Me.labCopie.Text = "Kopien"
        Me.labCopie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupCompressione
        '
        Me.GroupCompressione.Controls.Add(Me.RadioCompPrezzo)
        Me.GroupCompressione.Controls.Add(Me.RadioCompSenzaMisCol)
        Me.GroupCompressione.Controls.Add(Me.RadioCompConMisCol)
        Me.GroupCompressione.Location = New System.Drawing.Point(270, 40)
        Me.GroupCompressione.Name = "GroupCompressione"
        Me.GroupCompressione.Size = New System.Drawing.Size(327, 78)
        Me.GroupCompressione.TabIndex = 5
        Me.GroupCompressione.TabStop = False
        Me.GroupCompressione.Text = "Kompressionstyp"
        '
        'RadioCompPrezzo
        '
        Me.RadioCompPrezzo.Location = New System.Drawing.Point(8, 52)
        Me.RadioCompPrezzo.Name = "RadioCompPrezzo"
        Me.RadioCompPrezzo.Size = New System.Drawing.Size(216, 18)
        Me.RadioCompPrezzo.TabIndex = 2
        Me.RadioCompPrezzo.Text = "Artikel mit dem selben Preis"
        '
        'RadioCompSenzaMisCol
        '
        Me.RadioCompSenzaMisCol.Location = New System.Drawing.Point(8, 34)
        Me.RadioCompSenzaMisCol.Name = "RadioCompSenzaMisCol"
        Me.RadioCompSenzaMisCol.Size = New System.Drawing.Size(272, 18)
        Me.RadioCompSenzaMisCol.TabIndex = 1
        Me.RadioCompSenzaMisCol.Text = "nach Komp.Kodex (ohne Mass+Ausf)"
        '
        'RadioCompConMisCol
        '
        Me.RadioCompConMisCol.Location = New System.Drawing.Point(8, 16)
        Me.RadioCompConMisCol.Name = "RadioCompConMisCol"
        Me.RadioCompConMisCol.Size = New System.Drawing.Size(272, 18)
        Me.RadioCompConMisCol.TabIndex = 0
        Me.RadioCompConMisCol.Text = "nach Komp.Kodex (mit Mass+Ausf.)"
        '
        'CheckCompressione
        '
        Me.CheckCompressione.AutoSize = True
        Me.CheckCompressione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckCompressione.Location = New System.Drawing.Point(360, 17)
        Me.CheckCompressione.Name = "CheckCompressione"
        Me.CheckCompressione.Size = New System.Drawing.Size(100, 17)
        Me.CheckCompressione.TabIndex = 2
        Me.CheckCompressione.Text = "Kompression"
        '
        'CheckFattAcc
        '
        Me.CheckFattAcc.AutoSize = True
        Me.CheckFattAcc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFattAcc.Location = New System.Drawing.Point(130, 16)
        Me.CheckFattAcc.Name = "CheckFattAcc"
        Me.CheckFattAcc.Size = New System.Drawing.Size(174, 17)
        Me.CheckFattAcc.TabIndex = 1
        Me.CheckFattAcc.Text = "Warenbegleitrechnung"
        '
        'GroupPrtSfondo
        '
        Me.GroupPrtSfondo.Controls.Add(Me.RadioSfondoRighe)
        Me.GroupPrtSfondo.Controls.Add(Me.RadioSfondoWaterSign)
        Me.GroupPrtSfondo.Controls.Add(Me.RadioSfondoRetino)
        Me.GroupPrtSfondo.Controls.Add(Me.RadioSfondoBianco)
        Me.GroupPrtSfondo.Location = New System.Drawing.Point(603, 40)
        Me.GroupPrtSfondo.Name = "GroupPrtSfondo"
        Me.GroupPrtSfondo.Size = New System.Drawing.Size(273, 78)
        Me.GroupPrtSfondo.TabIndex = 6
        Me.GroupPrtSfondo.TabStop = False
        Me.GroupPrtSfondo.Text = "Hintergrund"
        '
        'RadioSfondoRighe
        '
        Me.RadioSfondoRighe.Location = New System.Drawing.Point(8, 34)
        Me.RadioSfondoRighe.Name = "RadioSfondoRighe"
        Me.RadioSfondoRighe.Size = New System.Drawing.Size(88, 18)
        Me.RadioSfondoRighe.TabIndex = 3
        Me.RadioSfondoRighe.Text = "Striche"
        '
        'RadioSfondoWaterSign
        '
        Me.RadioSfondoWaterSign.Location = New System.Drawing.Point(138, 16)
        Me.RadioSfondoWaterSign.Name = "RadioSfondoWaterSign"
        Me.RadioSfondoWaterSign.Size = New System.Drawing.Size(112, 18)
        Me.RadioSfondoWaterSign.TabIndex = 2
        Me.RadioSfondoWaterSign.Text = "Wasserzeichen"
        '
        'RadioSfondoRetino
        '
        Me.RadioSfondoRetino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioSfondoRetino.Location = New System.Drawing.Point(8, 52)
        Me.RadioSfondoRetino.Name = "RadioSfondoRetino"
        Me.RadioSfondoRetino.Size = New System.Drawing.Size(88, 18)
        Me.RadioSfondoRetino.TabIndex = 1
        Me.RadioSfondoRetino.Text = "Raster"
        '
        'RadioSfondoBianco
        '
        Me.RadioSfondoBianco.Location = New System.Drawing.Point(8, 16)
        Me.RadioSfondoBianco.Name = "RadioSfondoBianco"
        Me.RadioSfondoBianco.Size = New System.Drawing.Size(88, 18)
        Me.RadioSfondoBianco.TabIndex = 0
        Me.RadioSfondoBianco.Text = "Weiss"
        '
        'GroupSetupPage
        '
        Me.GroupSetupPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupSetupPage.BackColor = System.Drawing.Color.Gold
        Me.GroupSetupPage.Controls.Add(Me.butFontSetup)
        Me.GroupSetupPage.Controls.Add(Me.butPageSetup)
        Me.GroupSetupPage.Location = New System.Drawing.Point(890, 629)
        Me.GroupSetupPage.Name = "GroupSetupPage"
        Me.GroupSetupPage.Size = New System.Drawing.Size(166, 80)
        Me.GroupSetupPage.TabIndex = 36
        Me.GroupSetupPage.TabStop = False
        Me.GroupSetupPage.Text = "Seite einrichten"
        '
        'butFontSetup
        '
        Me.butFontSetup.BackColor = System.Drawing.Color.LemonChiffon
        Me.butFontSetup.Location = New System.Drawing.Point(8, 48)
        Me.butFontSetup.Name = "butFontSetup"
        Me.butFontSetup.Size = New System.Drawing.Size(149, 24)
        Me.butFontSetup.TabIndex = 33
        Me.butFontSetup.Text = "Schrift, Font"
        Me.butFontSetup.UseVisualStyleBackColor = False
        '
        'butPageSetup
        '
        Me.butPageSetup.BackColor = System.Drawing.Color.LemonChiffon
        Me.butPageSetup.Location = New System.Drawing.Point(8, 16)
        Me.butPageSetup.Name = "butPageSetup"
        Me.butPageSetup.Size = New System.Drawing.Size(149, 24)
        Me.butPageSetup.TabIndex = 32
        Me.butPageSetup.Text = "Papier, Ränder"
        Me.butPageSetup.UseVisualStyleBackColor = False
        '
        'butPreview
        '
        Me.butPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPreview.Image = CType(resources.GetObject("butPreview.Image"), System.Drawing.Image)
        Me.butPreview.Location = New System.Drawing.Point(1106, 721)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(32, 32)
        Me.butPreview.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.butPreview, "Vorschau der gewählten Rechnungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speditionsdaten der ersten" &
        " Rechnung - wenn vorhanden - werden hiermit gespeichert-aktualisiert")
        Me.butPreview.UseVisualStyleBackColor = False
        '
        'butStampa
        '
        Me.butStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butStampa.Image = CType(resources.GetObject("butStampa.Image"), System.Drawing.Image)
        Me.butStampa.Location = New System.Drawing.Point(1144, 721)
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(32, 32)
        Me.butStampa.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.butStampa, "Druckt die gewählten Rechnungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speditionsdaten der ersten R" &
        "echnung - wenn vorhanden - werden hiermit gespeichert-aktualisiert")
        Me.butStampa.UseVisualStyleBackColor = False
        '
        'DataViewFattureDetail
        '
        Me.DataViewFattureDetail.Table = Me.DsFatture1.FattureDetail
        '
        'daVettori
        '
        Me.daVettori.SelectCommand = Me.SqlSelectCommand4
        Me.daVettori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabVettori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Cellulare", "Cellulare")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID, RagioneSoc, Indirizzo, Localita, Cap, Nazione, Telefono, Cellulare FRO" &
    "M TabVettori"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daTabPorto
        '
        Me.daTabPorto.SelectCommand = Me.SqlSelectCommand5
        Me.daTabPorto.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPorto", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("Flag", "Flag")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, Flag FROM TabPorto"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'daTabIva
        '
        Me.daTabIva.SelectCommand = Me.SqlSelectCommand6
        Me.daTabIva.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabIva", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("IvaIta", "IvaIta"), New System.Data.Common.DataColumnMapping("IvaDeu", "IvaDeu"), New System.Data.Common.DataColumnMapping("IvaEng", "IvaEng"), New System.Data.Common.DataColumnMapping("Aliquota", "Aliquota"), New System.Data.Common.DataColumnMapping("PercIndetraibile", "PercIndetraibile")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile FROM TabIva"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'daIntraStat
        '
        Me.daIntraStat.SelectCommand = Me.SqlSelectCommand7
        Me.daIntraStat.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "IntraStat", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("FatturaID", "FatturaID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("Imponibile", "Imponibile"), New System.Data.Common.DataColumnMapping("NaturaTrans", "NaturaTrans"), New System.Data.Common.DataColumnMapping("NomencComb", "NomencComb"), New System.Data.Common.DataColumnMapping("MassaNetta", "MassaNetta"), New System.Data.Common.DataColumnMapping("UnitaMisura", "UnitaMisura"), New System.Data.Common.DataColumnMapping("ImponPiuSpese", "ImponPiuSpese"), New System.Data.Common.DataColumnMapping("CondConsegna", "CondConsegna"), New System.Data.Common.DataColumnMapping("ModalTrasp", "ModalTrasp"), New System.Data.Common.DataColumnMapping("PaeseDest", "PaeseDest"), New System.Data.Common.DataColumnMapping("ProvOrig", "ProvOrig"), New System.Data.Common.DataColumnMapping("DataFattura", "DataFattura"), New System.Data.Common.DataColumnMapping("Piva1", "Piva1"), New System.Data.Common.DataColumnMapping("Imponibile1", "Imponibile1"), New System.Data.Common.DataColumnMapping("NaturaTrans1", "NaturaTrans1"), New System.Data.Common.DataColumnMapping("NomencComb1", "NomencComb1"), New System.Data.Common.DataColumnMapping("MassaNetta1", "MassaNetta1"), New System.Data.Common.DataColumnMapping("UnitaMisura1", "UnitaMisura1"), New System.Data.Common.DataColumnMapping("ImponPiuSpese1", "ImponPiuSpese1"), New System.Data.Common.DataColumnMapping("CondConsegna1", "CondConsegna1"), New System.Data.Common.DataColumnMapping("ModalTrasp1", "ModalTrasp1"), New System.Data.Common.DataColumnMapping("PaeseDest1", "PaeseDest1"), New System.Data.Common.DataColumnMapping("ProvOrig1", "ProvOrig1"), New System.Data.Common.DataColumnMapping("DataFattura1", "DataFattura1")})})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = resources.GetString("SqlSelectCommand7.CommandText")
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        Me.SqlSelectCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "Data")})
        '
        'daTabPagamenti
        '
        Me.daTabPagamenti.SelectCommand = Me.SqlSelectCommand8
        Me.daTabPagamenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabPagamenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, ScontoCond, FineMese, Bol" &
    "lo, Scadenze#, GiorniScad1, GiorniScad2, GiorniScad3, GiorniScad4, RicevutaID, S" &
    "tatus FROM TabPagamenti"
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        '
        'daTabCauParti
        '
        Me.daTabCauParti.SelectCommand = Me.SqlSelectCommand9
        Me.daTabCauParti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabCauParti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("CauIta", "CauIta"), New System.Data.Common.DataColumnMapping("CauDeu", "CauDeu"), New System.Data.Common.DataColumnMapping("CauEng", "CauEng"), New System.Data.Common.DataColumnMapping("CauEsp", "CauEsp"), New System.Data.Common.DataColumnMapping("CauFra", "CauFra")})})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden FROM TabCau" &
    "Parti"
        Me.SqlSelectCommand9.Connection = Me.SqlConn
        '
        'DataGridFattureDetail
        '
        Me.DataGridFattureDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridFattureDetail.CaptionText = "Rechnungszeilen"
        Me.DataGridFattureDetail.DataMember = ""
        Me.DataGridFattureDetail.DataSource = Me.DataViewFattureDetail
        Me.DataGridFattureDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridFattureDetail.Location = New System.Drawing.Point(8, 442)
        Me.DataGridFattureDetail.Name = "DataGridFattureDetail"
        Me.DataGridFattureDetail.Size = New System.Drawing.Size(1168, 187)
        Me.DataGridFattureDetail.TabIndex = 40
        Me.DataGridFattureDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.DataGridFattureDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn20, Me.DataGridTextBoxColumn22, Me.DataGridTextBoxColumn23, Me.DataGridTextBoxColumn24})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "FattureDetail"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn1.MappingName = "ModID"
        Me.DataGridTextBoxColumn1.Width = 78
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.MappingName = "MisID"
        Me.DataGridTextBoxColumn12.Width = 35
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.MappingName = "ColID"
        Me.DataGridTextBoxColumn13.Width = 35
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn14.MappingName = "DescMod"
        Me.DataGridTextBoxColumn14.Width = 270
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.MappingName = "DescMis"
        Me.DataGridTextBoxColumn15.Width = 66
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.MappingName = "DescCol"
        Me.DataGridTextBoxColumn16.Width = 102
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "Menge"
        Me.DataGridTextBoxColumn17.MappingName = "Quantita"
        Me.DataGridTextBoxColumn17.Width = 45
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "Preis."
        Me.DataGridTextBoxColumn18.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn18.Width = 66
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Betrag."
        Me.DataGridTextBoxColumn19.MappingName = "Importo"
        Me.DataGridTextBoxColumn19.Width = 72
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = "0.00%"
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.HeaderText = "Skonto"
        Me.DataGridTextBoxColumn21.MappingName = "Sconto"
        Me.DataGridTextBoxColumn21.Width = 53
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.HeaderText = "Noten"
        Me.DataGridTextBoxColumn20.MappingName = "Note"
        Me.DataGridTextBoxColumn20.NullText = ""
        Me.DataGridTextBoxColumn20.Width = 140
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "Mwst"
        Me.DataGridTextBoxColumn22.MappingName = "IvaID"
        Me.DataGridTextBoxColumn22.Width = 40
        '
        'DataGridTextBoxColumn23
        '
        Me.DataGridTextBoxColumn23.Format = ""
        Me.DataGridTextBoxColumn23.FormatInfo = Nothing
        Me.DataGridTextBoxColumn23.HeaderText = "Konto"
        Me.DataGridTextBoxColumn23.MappingName = "ContoID"
        Me.DataGridTextBoxColumn23.NullText = ""
        Me.DataGridTextBoxColumn23.Width = 55
        '
        'DataGridTextBoxColumn24
        '
        Me.DataGridTextBoxColumn24.Format = ""
        Me.DataGridTextBoxColumn24.FormatInfo = Nothing
        Me.DataGridTextBoxColumn24.HeaderText = "Provis."
        Me.DataGridTextBoxColumn24.MappingName = "Provvigione"
        Me.DataGridTextBoxColumn24.Width = 54
        '
        'daBanche
        '
        Me.daBanche.SelectCommand = Me.SqlSelectCommand10
        Me.daBanche.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabBanche", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("BancaDesc", "BancaDesc"), New System.Data.Common.DataColumnMapping("BancaDom", "BancaDom"), New System.Data.Common.DataColumnMapping("BancaNaz", "BancaNaz"), New System.Data.Common.DataColumnMapping("BancaIBAN", "BancaIBAN"), New System.Data.Common.DataColumnMapping("BancaBIC", "BancaBIC"), New System.Data.Common.DataColumnMapping("RibaABI", "RibaABI"), New System.Data.Common.DataColumnMapping("RibaCAB", "RibaCAB"), New System.Data.Common.DataColumnMapping("RibaConto", "RibaConto"), New System.Data.Common.DataColumnMapping("RibaMittente", "RibaMittente")})})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT ID, BancaDesc, BancaDom, BancaNaz, BancaIBAN, BancaBIC, RibaABI, RibaCAB, " &
    "RibaConto, RibaMittente FROM TabBanche"
        Me.SqlSelectCommand10.Connection = Me.SqlConn
        '
        'daTabTipoMisure
        '
        Me.daTabTipoMisure.SelectCommand = Me.SqlSelectCommand11
        Me.daTabTipoMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabTipoMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("UMIta", "UMIta"), New System.Data.Common.DataColumnMapping("UMDeu", "UMDeu"), New System.Data.Common.DataColumnMapping("UMEng", "UMEng"), New System.Data.Common.DataColumnMapping("UMEsp", "UMEsp"), New System.Data.Common.DataColumnMapping("UMFra", "UMFra"), New System.Data.Common.DataColumnMapping("Mis1", "Mis1"), New System.Data.Common.DataColumnMapping("Mis2", "Mis2"), New System.Data.Common.DataColumnMapping("Mis3", "Mis3"), New System.Data.Common.DataColumnMapping("Mis4", "Mis4"), New System.Data.Common.DataColumnMapping("Mis5", "Mis5"), New System.Data.Common.DataColumnMapping("Mis6", "Mis6"), New System.Data.Common.DataColumnMapping("Mis7", "Mis7"), New System.Data.Common.DataColumnMapping("Mis8", "Mis8"), New System.Data.Common.DataColumnMapping("Mis9", "Mis9"), New System.Data.Common.DataColumnMapping("Mis10", "Mis10"), New System.Data.Common.DataColumnMapping("Mis11", "Mis11"), New System.Data.Common.DataColumnMapping("Mis12", "Mis12"), New System.Data.Common.DataColumnMapping("Mis13", "Mis13"), New System.Data.Common.DataColumnMapping("Mis14", "Mis14"), New System.Data.Common.DataColumnMapping("Mis15", "Mis15"), New System.Data.Common.DataColumnMapping("Mis16", "Mis16"), New System.Data.Common.DataColumnMapping("Mis17", "Mis17"), New System.Data.Common.DataColumnMapping("Mis18", "Mis18"), New System.Data.Common.DataColumnMapping("Mis19", "Mis19"), New System.Data.Common.DataColumnMapping("Mis20", "Mis20")})})
        '
        'SqlSelectCommand11
        '
        Me.SqlSelectCommand11.CommandText = "SELECT ID, UMIta, UMDeu, UMEng, UMEsp, UMFra, Mis1, Mis2, Mis3, Mis4, Mis5, Mis6," &
    " Mis7, Mis8, Mis9, Mis10, Mis11, Mis12, Mis13, Mis14, Mis15, Mis16, Mis17, Mis18," &
    " Mis19, Mis20 FROM TabTipoMisure"
        Me.SqlSelectCommand11.Connection = Me.SqlConn
        '
        'butStampaIndirizzi
        '
        Me.butStampaIndirizzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampaIndirizzi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butStampaIndirizzi.Image = CType(resources.GetObject("butStampaIndirizzi.Image"), System.Drawing.Image)
        Me.butStampaIndirizzi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butStampaIndirizzi.Location = New System.Drawing.Point(1072, 643)
        Me.butStampaIndirizzi.Name = "butStampaIndirizzi"
        Me.butStampaIndirizzi.Size = New System.Drawing.Size(104, 32)
        Me.butStampaIndirizzi.TabIndex = 41
        Me.butStampaIndirizzi.Text = "Adressen"
        Me.butStampaIndirizzi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butStampaIndirizzi.UseVisualStyleBackColor = False
        '
        'butStampaEtichette
        '
        Me.butStampaEtichette.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampaEtichette.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butStampaEtichette.Image = CType(resources.GetObject("butStampaEtichette.Image"), System.Drawing.Image)
        Me.butStampaEtichette.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butStampaEtichette.Location = New System.Drawing.Point(1072, 683)
        Me.butStampaEtichette.Name = "butStampaEtichette"
        Me.butStampaEtichette.Size = New System.Drawing.Size(104, 32)
        Me.butStampaEtichette.TabIndex = 42
        Me.butStampaEtichette.Text = "Etiketten"
        Me.butStampaEtichette.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butStampaEtichette.UseVisualStyleBackColor = False
        '
        'GroupSelData
        '
        Me.GroupSelData.BackColor = System.Drawing.Color.Gold
        Me.GroupSelData.Controls.Add(Me.butSelDataOk)
        Me.GroupSelData.Controls.Add(Me.DateTimeA)
        Me.GroupSelData.Controls.Add(Me.labDataDa)
        Me.GroupSelData.Controls.Add(Me.DateTimeDa)
        Me.GroupSelData.Controls.Add(Me.labData)
        Me.GroupSelData.Location = New System.Drawing.Point(8, 8)
        Me.GroupSelData.Name = "GroupSelData"
        Me.GroupSelData.Size = New System.Drawing.Size(312, 48)
        Me.GroupSelData.TabIndex = 48
        Me.GroupSelData.TabStop = False
        Me.GroupSelData.Text = "Zeitraum"
        '
        'butSelDataOk
        '
        Me.butSelDataOk.BackColor = System.Drawing.Color.LemonChiffon
        Me.butSelDataOk.Location = New System.Drawing.Point(264, 16)
        Me.butSelDataOk.Name = "butSelDataOk"
        Me.butSelDataOk.Size = New System.Drawing.Size(40, 23)
        Me.butSelDataOk.TabIndex = 2
        Me.butSelDataOk.Text = "OK"
        Me.butSelDataOk.UseVisualStyleBackColor = False
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(160, 16)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 1
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(5, 16)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 21)
        Me.labDataDa.TabIndex = 10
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
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(136, 16)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(24, 21)
        Me.labData.TabIndex = 6
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butPdfMail
        '
        Me.butPdfMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPdfMail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPdfMail.BackgroundImage = CType(resources.GetObject("butPdfMail.BackgroundImage"), System.Drawing.Image)
        Me.butPdfMail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPdfMail.Location = New System.Drawing.Point(1036, 721)
        Me.butPdfMail.Name = "butPdfMail"
        Me.butPdfMail.Size = New System.Drawing.Size(64, 32)
        Me.butPdfMail.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.butPdfMail, resources.GetString("butPdfMail.ToolTip"))
        Me.butPdfMail.UseVisualStyleBackColor = False
        '
        'butPacchiLista
        '
        Me.butPacchiLista.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPacchiLista.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPacchiLista.Image = CType(resources.GetObject("butPacchiLista.Image"), System.Drawing.Image)
        Me.butPacchiLista.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butPacchiLista.Location = New System.Drawing.Point(1026, 631)
        Me.butPacchiLista.Name = "butPacchiLista"
        Me.butPacchiLista.Size = New System.Drawing.Size(112, 32)
        Me.butPacchiLista.TabIndex = 50
        Me.butPacchiLista.Text = "Paketliste"
        Me.butPacchiLista.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.butPacchiLista, "Erstelle Paketliste (auch direkt im Kontextmenu)")
        Me.butPacchiLista.UseVisualStyleBackColor = False
        Me.butPacchiLista.Visible = False
        '
        'butPdfPdf
        '
        Me.butPdfPdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPdfPdf.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPdfPdf.BackgroundImage = CType(resources.GetObject("butPdfPdf.BackgroundImage"), System.Drawing.Image)
        Me.butPdfPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPdfPdf.Location = New System.Drawing.Point(936, 721)
        Me.butPdfPdf.Name = "butPdfPdf"
        Me.butPdfPdf.Size = New System.Drawing.Size(38, 32)
        Me.butPdfPdf.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.butPdfPdf, "Erstellt die PDF-Dateien der gewählten Rechnungen")
        Me.butPdfPdf.UseVisualStyleBackColor = False
        '
        'butHelpStampa
        '
        Me.butHelpStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHelpStampa.BackgroundImage = CType(resources.GetObject("butHelpStampa.BackgroundImage"), System.Drawing.Image)
        Me.butHelpStampa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butHelpStampa.Location = New System.Drawing.Point(898, 721)
        Me.butHelpStampa.Name = "butHelpStampa"
        Me.butHelpStampa.Size = New System.Drawing.Size(32, 32)
        Me.butHelpStampa.TabIndex = 52
        Me.butHelpStampa.UseVisualStyleBackColor = True
        '
        'FattureStampa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.butPdfPdf)
        Me.Controls.Add(Me.butHelpStampa)
        Me.Controls.Add(Me.butPdfMail)
        Me.Controls.Add(Me.GroupSpedizione)
        Me.Controls.Add(Me.GroupSelData)
        Me.Controls.Add(Me.DataGridFatture)
        Me.Controls.Add(Me.butStampaEtichette)
        Me.Controls.Add(Me.butStampaIndirizzi)
        Me.Controls.Add(Me.butPreview)
        Me.Controls.Add(Me.butStampa)
        Me.Controls.Add(Me.GroupSetupPage)
        Me.Controls.Add(Me.GroupPrtOptions)
        Me.Controls.Add(Me.GroupOptions)
        Me.Controls.Add(Me.DataGridFattureDetail)
        Me.Controls.Add(Me.butPacchiLista)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FattureStampa"
        Me.Text = "Rechnungen Abrufen & Drucken"
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        CType(Me.DsFatture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSpedizione.ResumeLayout(False)
        Me.GroupSpedizione.PerformLayout()
        CType(Me.DataViewFatture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridFatture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPrtOptions.ResumeLayout(False)
        Me.GroupPrtOptions.PerformLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSort.ResumeLayout(False)
        Me.GroupCompressione.ResumeLayout(False)
        Me.GroupPrtSfondo.ResumeLayout(False)
        Me.GroupSetupPage.ResumeLayout(False)
        CType(Me.DataViewFattureDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridFattureDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSelData.ResumeLayout(False)
        Me.ResumeLayout(False)
        MonoCompat.DataGridListReset.Attach(Me)

    End Sub

End Class
