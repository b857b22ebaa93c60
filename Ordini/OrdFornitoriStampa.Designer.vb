Partial Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdFornitoriStampa))
        Me.GroupOptions = New System.Windows.Forms.GroupBox
        Me.butSetPeriodo = New System.Windows.Forms.Button
        Me.CheckFornitore = New System.Windows.Forms.CheckBox
        Me.RadioDaInviare = New System.Windows.Forms.RadioButton
        Me.RadioAll = New System.Windows.Forms.RadioButton
        Me.labDataDa = New System.Windows.Forms.Label
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker
        Me.labDataA = New System.Windows.Forms.Label
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker
        Me.DataGridOrdiniFor = New System.Windows.Forms.DataGrid
        Me.DataViewOrdiniFor = New System.Data.DataView
        Me.DsOrdiniFor1 = New Ordini.dsOrdiniFor
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn
        Me.DataGridOrdiniForDetail = New System.Windows.Forms.DataGrid
        Me.DataViewOrdiniForDetail = New System.Data.DataView
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.butPreview = New System.Windows.Forms.Button
        Me.butStampa = New System.Windows.Forms.Button
        Me.GroupPrtOptions = New System.Windows.Forms.GroupBox
        Me.GroupPerCliente = New System.Windows.Forms.GroupBox
        Me.CheckMagazzino = New System.Windows.Forms.CheckBox
        Me.CheckClientePiuPagine = New System.Windows.Forms.CheckBox
        Me.RadioOrdForPerCli = New System.Windows.Forms.RadioButton
        Me.RadioOrdForRaggrup = New System.Windows.Forms.RadioButton
        Me.CheckCliSoloNumero = New System.Windows.Forms.CheckBox
        Me.GroupCodiciArt = New System.Windows.Forms.GroupBox
        Me.RadioCodiceAll = New System.Windows.Forms.RadioButton
        Me.RadioCodiceFor = New System.Windows.Forms.RadioButton
        Me.RadioCodiceProp = New System.Windows.Forms.RadioButton
        Me.labNbrOfCopies = New System.Windows.Forms.Label
        Me.NumericNbrOfCopies = New System.Windows.Forms.NumericUpDown
        Me.GroupSortRighe = New System.Windows.Forms.GroupBox
        Me.butConfigSave = New System.Windows.Forms.Button
        Me.RadioSortGruppoColore = New System.Windows.Forms.RadioButton
        Me.RadioSortGruppi = New System.Windows.Forms.RadioButton
        Me.RadioSortColore = New System.Windows.Forms.RadioButton
        Me.RadioNoSortRighe = New System.Windows.Forms.RadioButton
        Me.CheckSavePaper = New System.Windows.Forms.CheckBox
        Me.CheckCliPosBusta = New System.Windows.Forms.CheckBox
        Me.CheckCliOnlyName = New System.Windows.Forms.CheckBox
        Me.CheckLogoDitta = New System.Windows.Forms.CheckBox
        Me.GroupSetupPage = New System.Windows.Forms.GroupBox
        Me.butFontSetup = New System.Windows.Forms.Button
        Me.butPageSetup = New System.Windows.Forms.Button
        Me.SqlConn = New System.Data.SqlClient.SqlConnection
        Me.daOrdiniFor = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand = New System.Data.SqlClient.SqlCommand
        Me.daOrdiniForDetail = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.daFornitori = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand
        Me.daTabTipoMisure = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.daClienti = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand
        Me.DsOrdini1 = New Ordini.dsOrdini
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand
        Me.SqlConnRemote = New System.Data.SqlClient.SqlConnection
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.daClientiWeb = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand
        Me.daOrdiniWeb = New System.Data.SqlClient.SqlDataAdapter
        Me.GroupSetPeriodo = New System.Windows.Forms.GroupBox
        Me.ButPeriodoOk = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butPDF = New System.Windows.Forms.Button
        Me.GroupStampa = New System.Windows.Forms.GroupBox
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand
        Me.daTabColori = New System.Data.SqlClient.SqlDataAdapter
        Me.ImportColoriTableAdapter1 = New Ordini.dsOrdiniForTableAdapters.ImportColoriTableAdapter
        Me.GroupOptions.SuspendLayout()
        CType(Me.DataGridOrdiniFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdiniFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrdiniFor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridOrdiniForDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewOrdiniForDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPrtOptions.SuspendLayout()
        Me.GroupPerCliente.SuspendLayout()
        Me.GroupCodiciArt.SuspendLayout()
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSortRighe.SuspendLayout()
        Me.GroupSetupPage.SuspendLayout()
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSetPeriodo.SuspendLayout()
        Me.GroupStampa.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupOptions
        '
        Me.GroupOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupOptions.BackColor = System.Drawing.Color.Khaki
        Me.GroupOptions.Controls.Add(Me.butSetPeriodo)
        Me.GroupOptions.Controls.Add(Me.CheckFornitore)
        Me.GroupOptions.Controls.Add(Me.RadioDaInviare)
        Me.GroupOptions.Controls.Add(Me.RadioAll)
        Me.GroupOptions.Location = New System.Drawing.Point(340, 8)
        Me.GroupOptions.Name = "GroupOptions"
        Me.GroupOptions.Size = New System.Drawing.Size(612, 48)
        Me.GroupOptions.TabIndex = 30
        Me.GroupOptions.TabStop = False
        Me.GroupOptions.Text = "Auswahl Optionen"
        '
        'butSetPeriodo
        '
        Me.butSetPeriodo.Location = New System.Drawing.Point(6, 17)
        Me.butSetPeriodo.Name = "butSetPeriodo"
        Me.butSetPeriodo.Size = New System.Drawing.Size(80, 23)
        Me.butSetPeriodo.TabIndex = 5
        Me.butSetPeriodo.Text = "Zeitraum"
        Me.butSetPeriodo.UseVisualStyleBackColor = True
        '
        'CheckFornitore
        '
        Me.CheckFornitore.AutoSize = True
        Me.CheckFornitore.Location = New System.Drawing.Point(245, 20)
        Me.CheckFornitore.Name = "CheckFornitore"
        Me.CheckFornitore.Size = New System.Drawing.Size(132, 17)
        Me.CheckFornitore.TabIndex = 4
        Me.CheckFornitore.Text = "einzelner Lieferant"
        '
        'RadioDaInviare
        '
        Me.RadioDaInviare.AutoSize = True
        Me.RadioDaInviare.Location = New System.Drawing.Point(457, 20)
        Me.RadioDaInviare.Name = "RadioDaInviare"
        Me.RadioDaInviare.Size = New System.Drawing.Size(134, 17)
        Me.RadioDaInviare.TabIndex = 1
        Me.RadioDaInviare.Text = "zu senden/drucken"
        '
        'RadioAll
        '
        Me.RadioAll.AutoSize = True
        Me.RadioAll.Checked = True
        Me.RadioAll.Location = New System.Drawing.Point(390, 19)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(46, 17)
        Me.RadioAll.TabIndex = 0
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "Alle"
        '
        'labDataDa
        '
        Me.labDataDa.AutoSize = True
        Me.labDataDa.Location = New System.Drawing.Point(11, 22)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(28, 13)
        Me.labDataDa.TabIndex = 35
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(48, 18)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.DateTimeDa, "Standardwert kann in den Einstellungen festgelegt werden")
        '
        'labDataA
        '
        Me.labDataA.AutoSize = True
        Me.labDataA.Location = New System.Drawing.Point(150, 22)
        Me.labDataA.Name = "labDataA"
        Me.labDataA.Size = New System.Drawing.Size(23, 13)
        Me.labDataA.TabIndex = 33
        Me.labDataA.Text = "bis"
        Me.labDataA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(174, 18)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 32
        '
        'DataGridOrdiniFor
        '
        Me.DataGridOrdiniFor.AllowNavigation = False
        Me.DataGridOrdiniFor.CaptionText = "Lieferantenbestellungen"
        Me.DataGridOrdiniFor.DataMember = ""
        Me.DataGridOrdiniFor.DataSource = Me.DataViewOrdiniFor
        Me.DataGridOrdiniFor.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdiniFor.Location = New System.Drawing.Point(8, 56)
        Me.DataGridOrdiniFor.Name = "DataGridOrdiniFor"
        Me.DataGridOrdiniFor.Size = New System.Drawing.Size(944, 216)
        Me.DataGridOrdiniFor.TabIndex = 31
        Me.DataGridOrdiniFor.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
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
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGridOrdiniFor
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridBoolColumn1})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "OrdiniFor"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Zähler"
        Me.DataGridTextBoxColumn1.MappingName = "ID"
        Me.DataGridTextBoxColumn1.Width = 60
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Datum"
        Me.DataGridTextBoxColumn2.MappingName = "Data"
        Me.DataGridTextBoxColumn2.Width = 75
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "L.Nr."
        Me.DataGridTextBoxColumn3.MappingName = "ForID"
        Me.DataGridTextBoxColumn3.Width = 45
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Firma"
        Me.DataGridTextBoxColumn4.MappingName = "RagioneSoc"
        Me.DataGridTextBoxColumn4.Width = 240
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Lief.Termin"
        Me.DataGridTextBoxColumn5.MappingName = "ConsegnaData"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.Width = 75
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Liefernoten"
        Me.DataGridTextBoxColumn6.MappingName = "ConsegnaNote"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.Width = 168
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Best.Betrag"
        Me.DataGridTextBoxColumn7.MappingName = "Totale"
        Me.DataGridTextBoxColumn7.Width = 85
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Operator"
        Me.DataGridTextBoxColumn8.MappingName = "OperatoreID"
        Me.DataGridTextBoxColumn8.Width = 80
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "gesendet"
        Me.DataGridBoolColumn1.MappingName = "Inviato"
        Me.DataGridBoolColumn1.Width = 60
        '
        'DataGridOrdiniForDetail
        '
        Me.DataGridOrdiniForDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridOrdiniForDetail.DataMember = ""
        Me.DataGridOrdiniForDetail.DataSource = Me.DataViewOrdiniForDetail
        Me.DataGridOrdiniForDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridOrdiniForDetail.Location = New System.Drawing.Point(8, 272)
        Me.DataGridOrdiniForDetail.Name = "DataGridOrdiniForDetail"
        Me.DataGridOrdiniForDetail.Size = New System.Drawing.Size(944, 286)
        Me.DataGridOrdiniForDetail.TabIndex = 32
        Me.DataGridOrdiniForDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataViewOrdiniForDetail
        '
        Me.DataViewOrdiniForDetail.Table = Me.DsOrdiniFor1.OrdiniForDetail
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.Beige
        Me.DataGridTableStyle2.DataGrid = Me.DataGridOrdiniForDetail
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn20, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn22})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "OrdiniForDetail"
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Kodex"
        Me.DataGridTextBoxColumn9.MappingName = "ModID"
        Me.DataGridTextBoxColumn9.Width = 90
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Mass"
        Me.DataGridTextBoxColumn10.MappingName = "MisID"
        Me.DataGridTextBoxColumn10.Width = 45
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.MappingName = "ColID"
        Me.DataGridTextBoxColumn11.Width = 35
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Lief.Kodex"
        Me.DataGridTextBoxColumn12.MappingName = "ForModID"
        Me.DataGridTextBoxColumn12.NullText = ""
        Me.DataGridTextBoxColumn12.Width = 85
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.MappingName = "ForMisID"
        Me.DataGridTextBoxColumn13.NullText = ""
        Me.DataGridTextBoxColumn13.Width = 45
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "Beschreibung"
        Me.DataGridTextBoxColumn15.MappingName = "DescMod"
        Me.DataGridTextBoxColumn15.Width = 175
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.MappingName = "DescMis"
        Me.DataGridTextBoxColumn16.Width = 45
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "Ausführung"
        Me.DataGridTextBoxColumn17.MappingName = "DescCol"
        Me.DataGridTextBoxColumn17.Width = 88
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "Menge"
        Me.DataGridTextBoxColumn18.MappingName = "Quantita"
        Me.DataGridTextBoxColumn18.Width = 50
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Preis"
        Me.DataGridTextBoxColumn19.MappingName = "Prezzo"
        Me.DataGridTextBoxColumn19.Width = 60
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.HeaderText = "Betrag"
        Me.DataGridTextBoxColumn20.MappingName = "Importo"
        Me.DataGridTextBoxColumn20.Width = 70
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.HeaderText = "Noten"
        Me.DataGridTextBoxColumn21.MappingName = "Note"
        Me.DataGridTextBoxColumn21.NullText = ""
        Me.DataGridTextBoxColumn21.Width = 75
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "K.Nr."
        Me.DataGridTextBoxColumn14.MappingName = "CliID"
        Me.DataGridTextBoxColumn14.NullText = ""
        Me.DataGridTextBoxColumn14.Width = 45
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "Gruppe"
        Me.DataGridTextBoxColumn22.MappingName = "Gruppo"
        Me.DataGridTextBoxColumn22.Width = 140
        '
        'butPreview
        '
        Me.butPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPreview.Image = CType(resources.GetObject("butPreview.Image"), System.Drawing.Image)
        Me.butPreview.Location = New System.Drawing.Point(881, 86)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(32, 32)
        Me.butPreview.TabIndex = 40
        Me.butPreview.UseVisualStyleBackColor = False
        '
        'butStampa
        '
        Me.butStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butStampa.Image = CType(resources.GetObject("butStampa.Image"), System.Drawing.Image)
        Me.butStampa.Location = New System.Drawing.Point(917, 86)
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(32, 32)
        Me.butStampa.TabIndex = 39
        Me.butStampa.UseVisualStyleBackColor = False
        '
        'GroupPrtOptions
        '
        Me.GroupPrtOptions.BackColor = System.Drawing.Color.Khaki
        Me.GroupPrtOptions.Controls.Add(Me.GroupPerCliente)
        Me.GroupPrtOptions.Controls.Add(Me.GroupCodiciArt)
        Me.GroupPrtOptions.Controls.Add(Me.labNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.NumericNbrOfCopies)
        Me.GroupPrtOptions.Controls.Add(Me.GroupSortRighe)
        Me.GroupPrtOptions.Controls.Add(Me.CheckSavePaper)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliPosBusta)
        Me.GroupPrtOptions.Controls.Add(Me.CheckCliOnlyName)
        Me.GroupPrtOptions.Controls.Add(Me.CheckLogoDitta)
        Me.GroupPrtOptions.Location = New System.Drawing.Point(8, 0)
        Me.GroupPrtOptions.Name = "GroupPrtOptions"
        Me.GroupPrtOptions.Size = New System.Drawing.Size(768, 120)
        Me.GroupPrtOptions.TabIndex = 42
        Me.GroupPrtOptions.TabStop = False
        Me.GroupPrtOptions.Text = "Layout Optionen"
        '
        'GroupPerCliente
        '
        Me.GroupPerCliente.Controls.Add(Me.CheckMagazzino)
        Me.GroupPerCliente.Controls.Add(Me.CheckClientePiuPagine)
        Me.GroupPerCliente.Controls.Add(Me.RadioOrdForPerCli)
        Me.GroupPerCliente.Controls.Add(Me.RadioOrdForRaggrup)
        Me.GroupPerCliente.Controls.Add(Me.CheckCliSoloNumero)
        Me.GroupPerCliente.Location = New System.Drawing.Point(160, 8)
        Me.GroupPerCliente.Name = "GroupPerCliente"
        Me.GroupPerCliente.Size = New System.Drawing.Size(192, 110)
        Me.GroupPerCliente.TabIndex = 26
        Me.GroupPerCliente.TabStop = False
        Me.GroupPerCliente.Text = "Lieferantenbestellung"
        '
        'CheckMagazzino
        '
        Me.CheckMagazzino.AutoSize = True
        Me.CheckMagazzino.Location = New System.Drawing.Point(8, 52)
        Me.CheckMagazzino.Name = "CheckMagazzino"
        Me.CheckMagazzino.Size = New System.Drawing.Size(110, 17)
        Me.CheckMagazzino.TabIndex = 28
        Me.CheckMagazzino.Text = "Lagerabhängig"
        '
        'CheckClientePiuPagine
        '
        Me.CheckClientePiuPagine.Location = New System.Drawing.Point(8, 68)
        Me.CheckClientePiuPagine.Name = "CheckClientePiuPagine"
        Me.CheckClientePiuPagine.Size = New System.Drawing.Size(176, 16)
        Me.CheckClientePiuPagine.TabIndex = 2
        Me.CheckClientePiuPagine.Text = "getrennte Best pro Kunde"
        Me.CheckClientePiuPagine.UseCompatibleTextRendering = True
        '
        'RadioOrdForPerCli
        '
        Me.RadioOrdForPerCli.AutoSize = True
        Me.RadioOrdForPerCli.Location = New System.Drawing.Point(8, 31)
        Me.RadioOrdForPerCli.Name = "RadioOrdForPerCli"
        Me.RadioOrdForPerCli.Size = New System.Drawing.Size(81, 19)
        Me.RadioOrdForPerCli.TabIndex = 1
        Me.RadioOrdForPerCli.Text = "pro Kunde"
        Me.RadioOrdForPerCli.UseCompatibleTextRendering = True
        '
        'RadioOrdForRaggrup
        '
        Me.RadioOrdForRaggrup.AutoSize = True
        Me.RadioOrdForRaggrup.Location = New System.Drawing.Point(8, 14)
        Me.RadioOrdForRaggrup.Name = "RadioOrdForRaggrup"
        Me.RadioOrdForRaggrup.Size = New System.Drawing.Size(125, 19)
        Me.RadioOrdForRaggrup.TabIndex = 0
        Me.RadioOrdForRaggrup.Text = "zusammengefasst"
        Me.RadioOrdForRaggrup.UseCompatibleTextRendering = True
        '
        'CheckCliSoloNumero
        '
        Me.CheckCliSoloNumero.Location = New System.Drawing.Point(8, 84)
        Me.CheckCliSoloNumero.Name = "CheckCliSoloNumero"
        Me.CheckCliSoloNumero.Size = New System.Drawing.Size(144, 16)
        Me.CheckCliSoloNumero.TabIndex = 27
        Me.CheckCliSoloNumero.Text = "nur Kundennummer"
        Me.CheckCliSoloNumero.UseCompatibleTextRendering = True
        '
        'GroupCodiciArt
        '
        Me.GroupCodiciArt.Controls.Add(Me.RadioCodiceAll)
        Me.GroupCodiciArt.Controls.Add(Me.RadioCodiceFor)
        Me.GroupCodiciArt.Controls.Add(Me.RadioCodiceProp)
        Me.GroupCodiciArt.Location = New System.Drawing.Point(352, 8)
        Me.GroupCodiciArt.Name = "GroupCodiciArt"
        Me.GroupCodiciArt.Size = New System.Drawing.Size(152, 110)
        Me.GroupCodiciArt.TabIndex = 25
        Me.GroupCodiciArt.TabStop = False
        Me.GroupCodiciArt.Text = "Artikelkodexe"
        '
        'RadioCodiceAll
        '
        Me.RadioCodiceAll.Location = New System.Drawing.Point(6, 49)
        Me.RadioCodiceAll.Name = "RadioCodiceAll"
        Me.RadioCodiceAll.Size = New System.Drawing.Size(136, 16)
        Me.RadioCodiceAll.TabIndex = 5
        Me.RadioCodiceAll.Text = "beide Kodexe"
        Me.RadioCodiceAll.UseCompatibleTextRendering = True
        '
        'RadioCodiceFor
        '
        Me.RadioCodiceFor.Location = New System.Drawing.Point(6, 32)
        Me.RadioCodiceFor.Name = "RadioCodiceFor"
        Me.RadioCodiceFor.Size = New System.Drawing.Size(136, 16)
        Me.RadioCodiceFor.TabIndex = 4
        Me.RadioCodiceFor.Text = "Lieferantenkodex"
        Me.RadioCodiceFor.UseCompatibleTextRendering = True
        '
        'RadioCodiceProp
        '
        Me.RadioCodiceProp.Location = New System.Drawing.Point(6, 15)
        Me.RadioCodiceProp.Name = "RadioCodiceProp"
        Me.RadioCodiceProp.Size = New System.Drawing.Size(136, 15)
        Me.RadioCodiceProp.TabIndex = 3
        Me.RadioCodiceProp.Text = "eigener Kodex"
        Me.RadioCodiceProp.UseCompatibleTextRendering = True
        '
        'labNbrOfCopies
        '
        Me.labNbrOfCopies.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNbrOfCopies.Location = New System.Drawing.Point(8, 16)
        Me.labNbrOfCopies.Name = "labNbrOfCopies"
        Me.labNbrOfCopies.Size = New System.Drawing.Size(72, 16)
        Me.labNbrOfCopies.TabIndex = 23
        Me.labNbrOfCopies.Text = "Kopien"
        Me.labNbrOfCopies.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericNbrOfCopies
        '
        Me.NumericNbrOfCopies.Location = New System.Drawing.Point(96, 16)
        Me.NumericNbrOfCopies.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNbrOfCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNbrOfCopies.Name = "NumericNbrOfCopies"
        Me.NumericNbrOfCopies.Size = New System.Drawing.Size(48, 21)
        Me.NumericNbrOfCopies.TabIndex = 24
        Me.NumericNbrOfCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupSortRighe
        '
        Me.GroupSortRighe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSortRighe.Controls.Add(Me.butConfigSave)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortGruppoColore)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortGruppi)
        Me.GroupSortRighe.Controls.Add(Me.RadioSortColore)
        Me.GroupSortRighe.Controls.Add(Me.RadioNoSortRighe)
        Me.GroupSortRighe.Location = New System.Drawing.Point(504, 8)
        Me.GroupSortRighe.Name = "GroupSortRighe"
        Me.GroupSortRighe.Size = New System.Drawing.Size(264, 110)
        Me.GroupSortRighe.TabIndex = 5
        Me.GroupSortRighe.TabStop = False
        Me.GroupSortRighe.Text = "Zeilenreihenfolge"
        '
        'butConfigSave
        '
        Me.butConfigSave.Location = New System.Drawing.Point(102, 85)
        Me.butConfigSave.Name = "butConfigSave"
        Me.butConfigSave.Size = New System.Drawing.Size(156, 23)
        Me.butConfigSave.TabIndex = 4
        Me.butConfigSave.Text = "als Standard speichern"
        Me.butConfigSave.UseVisualStyleBackColor = True
        '
        'RadioSortGruppoColore
        '
        Me.RadioSortGruppoColore.AutoSize = True
        Me.RadioSortGruppoColore.Location = New System.Drawing.Point(8, 66)
        Me.RadioSortGruppoColore.Name = "RadioSortGruppoColore"
        Me.RadioSortGruppoColore.Size = New System.Drawing.Size(237, 17)
        Me.RadioSortGruppoColore.TabIndex = 3
        Me.RadioSortGruppoColore.TabStop = True
        Me.RadioSortGruppoColore.Text = "nach Gruppe/Ausführung/Maß/Modell"
        Me.RadioSortGruppoColore.UseVisualStyleBackColor = True
        '
        'RadioSortGruppi
        '
        Me.RadioSortGruppi.AutoSize = True
        Me.RadioSortGruppi.Location = New System.Drawing.Point(8, 49)
        Me.RadioSortGruppi.Name = "RadioSortGruppi"
        Me.RadioSortGruppi.Size = New System.Drawing.Size(237, 17)
        Me.RadioSortGruppi.TabIndex = 2
        Me.RadioSortGruppi.Text = "nach Ausführung/Gruppe/Modell/Maß"
        '
        'RadioSortColore
        '
        Me.RadioSortColore.AutoSize = True
        Me.RadioSortColore.CausesValidation = False
        Me.RadioSortColore.Location = New System.Drawing.Point(8, 32)
        Me.RadioSortColore.Name = "RadioSortColore"
        Me.RadioSortColore.Size = New System.Drawing.Size(190, 17)
        Me.RadioSortColore.TabIndex = 1
        Me.RadioSortColore.Text = "nach Ausführung/Modell/Maß"
        '
        'RadioNoSortRighe
        '
        Me.RadioNoSortRighe.AutoSize = True
        Me.RadioNoSortRighe.Location = New System.Drawing.Point(8, 15)
        Me.RadioNoSortRighe.Name = "RadioNoSortRighe"
        Me.RadioNoSortRighe.Size = New System.Drawing.Size(120, 17)
        Me.RadioNoSortRighe.TabIndex = 0
        Me.RadioNoSortRighe.Text = "keine Sortierung"
        '
        'CheckSavePaper
        '
        Me.CheckSavePaper.Location = New System.Drawing.Point(8, 96)
        Me.CheckSavePaper.Name = "CheckSavePaper"
        Me.CheckSavePaper.Size = New System.Drawing.Size(128, 15)
        Me.CheckSavePaper.TabIndex = 4
        Me.CheckSavePaper.Text = "Papiersparmodus"
        Me.CheckSavePaper.UseCompatibleTextRendering = True
        '
        'CheckCliPosBusta
        '
        Me.CheckCliPosBusta.Location = New System.Drawing.Point(8, 80)
        Me.CheckCliPosBusta.Name = "CheckCliPosBusta"
        Me.CheckCliPosBusta.Size = New System.Drawing.Size(136, 16)
        Me.CheckCliPosBusta.TabIndex = 3
        Me.CheckCliPosBusta.Text = "Pos.Kuvertfenster"
        Me.CheckCliPosBusta.UseCompatibleTextRendering = True
        '
        'CheckCliOnlyName
        '
        Me.CheckCliOnlyName.Location = New System.Drawing.Point(8, 64)
        Me.CheckCliOnlyName.Name = "CheckCliOnlyName"
        Me.CheckCliOnlyName.Size = New System.Drawing.Size(136, 16)
        Me.CheckCliOnlyName.TabIndex = 2
        Me.CheckCliOnlyName.Text = "nur Kunden Name"
        Me.CheckCliOnlyName.UseCompatibleTextRendering = True
        '
        'CheckLogoDitta
        '
        Me.CheckLogoDitta.Location = New System.Drawing.Point(8, 48)
        Me.CheckLogoDitta.Name = "CheckLogoDitta"
        Me.CheckLogoDitta.Size = New System.Drawing.Size(136, 16)
        Me.CheckLogoDitta.TabIndex = 0
        Me.CheckLogoDitta.Text = "Firmenlogo"
        Me.CheckLogoDitta.UseCompatibleTextRendering = True
        '
        'GroupSetupPage
        '
        Me.GroupSetupPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSetupPage.BackColor = System.Drawing.Color.Khaki
        Me.GroupSetupPage.Controls.Add(Me.butFontSetup)
        Me.GroupSetupPage.Controls.Add(Me.butPageSetup)
        Me.GroupSetupPage.Location = New System.Drawing.Point(776, 0)
        Me.GroupSetupPage.Name = "GroupSetupPage"
        Me.GroupSetupPage.Size = New System.Drawing.Size(173, 66)
        Me.GroupSetupPage.TabIndex = 43
        Me.GroupSetupPage.TabStop = False
        Me.GroupSetupPage.Text = "Seite einrichten"
        '
        'butFontSetup
        '
        Me.butFontSetup.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.butFontSetup.Location = New System.Drawing.Point(94, 16)
        Me.butFontSetup.Name = "butFontSetup"
        Me.butFontSetup.Size = New System.Drawing.Size(72, 36)
        Me.butFontSetup.TabIndex = 33
        Me.butFontSetup.Text = "Schrift Font"
        Me.butFontSetup.UseVisualStyleBackColor = False
        '
        'butPageSetup
        '
        Me.butPageSetup.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.butPageSetup.Location = New System.Drawing.Point(8, 16)
        Me.butPageSetup.Name = "butPageSetup"
        Me.butPageSetup.Size = New System.Drawing.Size(80, 36)
        Me.butPageSetup.TabIndex = 32
        Me.butPageSetup.Text = "Papier Ränder"
        Me.butPageSetup.UseVisualStyleBackColor = False
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'daOrdiniFor
        '
        Me.daOrdiniFor.DeleteCommand = Me.SqlDeleteCommand
        Me.daOrdiniFor.InsertCommand = Me.SqlInsertCommand
        Me.daOrdiniFor.SelectCommand = Me.SqlSelectCommand1
        Me.daOrdiniFor.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniFor", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("MagID", "MagID"), New System.Data.Common.DataColumnMapping("ConsegnaData", "ConsegnaData"), New System.Data.Common.DataColumnMapping("ConsegnaNote", "ConsegnaNote"), New System.Data.Common.DataColumnMapping("OperatoreID", "OperatoreID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("Totale", "Totale"), New System.Data.Common.DataColumnMapping("IsOrdPerCli", "IsOrdPerCli"), New System.Data.Common.DataColumnMapping("Inviato", "Inviato"), New System.Data.Common.DataColumnMapping("Evaso", "Evaso"), New System.Data.Common.DataColumnMapping("TestoDoc", "TestoDoc"), New System.Data.Common.DataColumnMapping("LayoutInsegna", "LayoutInsegna")})})
        Me.daOrdiniFor.UpdateCommand = Me.SqlUpdateCommand
        '
        'SqlDeleteCommand
        '
        Me.SqlDeleteCommand.CommandText = "DELETE FROM [OrdiniFor] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand.Connection = Me.SqlConn
        Me.SqlDeleteCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand
        '
        Me.SqlInsertCommand.CommandText = resources.GetString("SqlInsertCommand.CommandText")
        Me.SqlInsertCommand.Connection = Me.SqlConn
        Me.SqlInsertCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 0, "MagID"), New System.Data.SqlClient.SqlParameter("@ConsegnaData", System.Data.SqlDbType.DateTime, 0, "ConsegnaData"), New System.Data.SqlClient.SqlParameter("@ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, "ConsegnaNote"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 0, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@Totale", System.Data.SqlDbType.Money, 0, "Totale"), New System.Data.SqlClient.SqlParameter("@IsOrdPerCli", System.Data.SqlDbType.Bit, 0, "IsOrdPerCli"), New System.Data.SqlClient.SqlParameter("@Inviato", System.Data.SqlDbType.Bit, 0, "Inviato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 0, "Evaso"), New System.Data.SqlClient.SqlParameter("@TestoDoc", System.Data.SqlDbType.NVarChar, 0, "TestoDoc"), New System.Data.SqlClient.SqlParameter("@LayoutInsegna", System.Data.SqlDbType.NVarChar, 0, "LayoutInsegna")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "Data"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "Data")})
        '
        'SqlUpdateCommand
        '
        Me.SqlUpdateCommand.CommandText = resources.GetString("SqlUpdateCommand.CommandText")
        Me.SqlUpdateCommand.Connection = Me.SqlConn
        Me.SqlUpdateCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@ForID", System.Data.SqlDbType.Int, 0, "ForID"), New System.Data.SqlClient.SqlParameter("@MagID", System.Data.SqlDbType.NVarChar, 0, "MagID"), New System.Data.SqlClient.SqlParameter("@ConsegnaData", System.Data.SqlDbType.DateTime, 0, "ConsegnaData"), New System.Data.SqlClient.SqlParameter("@ConsegnaNote", System.Data.SqlDbType.NVarChar, 0, "ConsegnaNote"), New System.Data.SqlClient.SqlParameter("@OperatoreID", System.Data.SqlDbType.NVarChar, 0, "OperatoreID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@Totale", System.Data.SqlDbType.Money, 0, "Totale"), New System.Data.SqlClient.SqlParameter("@IsOrdPerCli", System.Data.SqlDbType.Bit, 0, "IsOrdPerCli"), New System.Data.SqlClient.SqlParameter("@Inviato", System.Data.SqlDbType.Bit, 0, "Inviato"), New System.Data.SqlClient.SqlParameter("@Evaso", System.Data.SqlDbType.Bit, 0, "Evaso"), New System.Data.SqlClient.SqlParameter("@TestoDoc", System.Data.SqlDbType.NVarChar, 0, "TestoDoc"), New System.Data.SqlClient.SqlParameter("@LayoutInsegna", System.Data.SqlDbType.NVarChar, 0, "LayoutInsegna"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'daOrdiniForDetail
        '
        Me.daOrdiniForDetail.SelectCommand = Me.SqlSelectCommand2
        Me.daOrdiniForDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniForDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("OrdineForID", "OrdineForID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("QEvaso", "QEvaso"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("ForModID", "ForModID"), New System.Data.Common.DataColumnMapping("ForMisID", "ForMisID"), New System.Data.Common.DataColumnMapping("OrdineID", "OrdineID"), New System.Data.Common.DataColumnMapping("OrdineData", "OrdineData")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        Me.SqlSelectCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "OrdineData"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "OrdineData")})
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
        'daTabTipoMisure
        '
        Me.daTabTipoMisure.SelectCommand = Me.SqlSelectCommand4
        Me.daTabTipoMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabTipoMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("UMIta", "UMIta"), New System.Data.Common.DataColumnMapping("UMDeu", "UMDeu"), New System.Data.Common.DataColumnMapping("UMEng", "UMEng"), New System.Data.Common.DataColumnMapping("UMEsp", "UMEsp"), New System.Data.Common.DataColumnMapping("UMFra", "UMFra"), New System.Data.Common.DataColumnMapping("Mis1", "Mis1"), New System.Data.Common.DataColumnMapping("Mis2", "Mis2"), New System.Data.Common.DataColumnMapping("Mis3", "Mis3"), New System.Data.Common.DataColumnMapping("Mis4", "Mis4"), New System.Data.Common.DataColumnMapping("Mis5", "Mis5"), New System.Data.Common.DataColumnMapping("Mis6", "Mis6"), New System.Data.Common.DataColumnMapping("Mis7", "Mis7"), New System.Data.Common.DataColumnMapping("Mis8", "Mis8"), New System.Data.Common.DataColumnMapping("Mis9", "Mis9"), New System.Data.Common.DataColumnMapping("Mis10", "Mis10"), New System.Data.Common.DataColumnMapping("Mis11", "Mis11"), New System.Data.Common.DataColumnMapping("Mis12", "Mis12"), New System.Data.Common.DataColumnMapping("Mis13", "Mis13"), New System.Data.Common.DataColumnMapping("Mis14", "Mis14"), New System.Data.Common.DataColumnMapping("Mis15", "Mis15"), New System.Data.Common.DataColumnMapping("Mis16", "Mis16"), New System.Data.Common.DataColumnMapping("Mis17", "Mis17"), New System.Data.Common.DataColumnMapping("Mis18", "Mis18"), New System.Data.Common.DataColumnMapping("Mis19", "Mis19"), New System.Data.Common.DataColumnMapping("Mis20", "Mis20")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID, UMIta, UMDeu, UMEng, UMEsp, UMFra, Mis1, Mis2, Mis3, Mis4, Mis5, Mis6, " & _
            "Mis7, Mis8, Mis9, Mis10, Mis11, Mis12, Mis13, Mis14, Mis15, Mis16, Mis17, Mis18, " & _
            "Mis19, Mis20 FROM TabTipoMisure"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daClienti
        '
        Me.daClienti.SelectCommand = Me.SqlSelectCommand5
        Me.daClienti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Clienti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = resources.GetString("SqlSelectCommand5.CommandText")
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        Me.SqlSelectCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'DsOrdini1
        '
        Me.DsOrdini1.DataSetName = "dsOrdini"
        Me.DsOrdini1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsOrdini1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = resources.GetString("SqlSelectCommand6.CommandText")
        Me.SqlSelectCommand6.Connection = Me.SqlConnRemote
        '
        'SqlConnRemote
        '
        Me.SqlConnRemote.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConnRemote.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConnRemote
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Piva", System.Data.SqlDbType.NVarChar, 0, "Piva"), New System.Data.SqlClient.SqlParameter("@RagioneSoc", System.Data.SqlDbType.NVarChar, 0, "RagioneSoc"), New System.Data.SqlClient.SqlParameter("@Cognome", System.Data.SqlDbType.NVarChar, 0, "Cognome"), New System.Data.SqlClient.SqlParameter("@Nome", System.Data.SqlDbType.NVarChar, 0, "Nome"), New System.Data.SqlClient.SqlParameter("@Indirizzo", System.Data.SqlDbType.NVarChar, 0, "Indirizzo"), New System.Data.SqlClient.SqlParameter("@Localita", System.Data.SqlDbType.NVarChar, 0, "Localita"), New System.Data.SqlClient.SqlParameter("@Cap", System.Data.SqlDbType.NVarChar, 0, "Cap"), New System.Data.SqlClient.SqlParameter("@Nazione", System.Data.SqlDbType.NVarChar, 0, "Nazione"), New System.Data.SqlClient.SqlParameter("@Lingua", System.Data.SqlDbType.NChar, 0, "Lingua"), New System.Data.SqlClient.SqlParameter("@EmailDitta", System.Data.SqlDbType.NVarChar, 0, "EmailDitta"), New System.Data.SqlClient.SqlParameter("@Telefono", System.Data.SqlDbType.NVarChar, 0, "Telefono"), New System.Data.SqlClient.SqlParameter("@Fax", System.Data.SqlDbType.NVarChar, 0, "Fax"), New System.Data.SqlClient.SqlParameter("@Commenti", System.Data.SqlDbType.NVarChar, 0, "Commenti"), New System.Data.SqlClient.SqlParameter("@Trasferito", System.Data.SqlDbType.Bit, 0, "Trasferito"), New System.Data.SqlClient.SqlParameter("@SpedNome", System.Data.SqlDbType.NVarChar, 0, "SpedNome"), New System.Data.SqlClient.SqlParameter("@SpedInd", System.Data.SqlDbType.NVarChar, 0, "SpedInd"), New System.Data.SqlClient.SqlParameter("@SpedLoc", System.Data.SqlDbType.NVarChar, 0, "SpedLoc"), New System.Data.SqlClient.SqlParameter("@SpedCap", System.Data.SqlDbType.NVarChar, 0, "SpedCap"), New System.Data.SqlClient.SqlParameter("@SpedProv", System.Data.SqlDbType.NVarChar, 0, "SpedProv"), New System.Data.SqlClient.SqlParameter("@CodFiscale", System.Data.SqlDbType.NVarChar, 0, "CodFiscale"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 0, "AgenteID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 0, "VettoreID"), New System.Data.SqlClient.SqlParameter("@UserName", System.Data.SqlDbType.NVarChar, 0, "UserName"), New System.Data.SqlClient.SqlParameter("@Password", System.Data.SqlDbType.NVarChar, 0, "Password"), New System.Data.SqlClient.SqlParameter("@Intestazione", System.Data.SqlDbType.NVarChar, 0, "Intestazione"), New System.Data.SqlClient.SqlParameter("@SpedNaz", System.Data.SqlDbType.NVarChar, 0, "SpedNaz"), New System.Data.SqlClient.SqlParameter("@SpedTel", System.Data.SqlDbType.NVarChar, 0, "SpedTel"), New System.Data.SqlClient.SqlParameter("@SpedEmail", System.Data.SqlDbType.NVarChar, 0, "SpedEmail")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnRemote
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Piva", System.Data.SqlDbType.NVarChar, 0, "Piva"), New System.Data.SqlClient.SqlParameter("@RagioneSoc", System.Data.SqlDbType.NVarChar, 0, "RagioneSoc"), New System.Data.SqlClient.SqlParameter("@Cognome", System.Data.SqlDbType.NVarChar, 0, "Cognome"), New System.Data.SqlClient.SqlParameter("@Nome", System.Data.SqlDbType.NVarChar, 0, "Nome"), New System.Data.SqlClient.SqlParameter("@Indirizzo", System.Data.SqlDbType.NVarChar, 0, "Indirizzo"), New System.Data.SqlClient.SqlParameter("@Localita", System.Data.SqlDbType.NVarChar, 0, "Localita"), New System.Data.SqlClient.SqlParameter("@Cap", System.Data.SqlDbType.NVarChar, 0, "Cap"), New System.Data.SqlClient.SqlParameter("@Nazione", System.Data.SqlDbType.NVarChar, 0, "Nazione"), New System.Data.SqlClient.SqlParameter("@Lingua", System.Data.SqlDbType.NChar, 0, "Lingua"), New System.Data.SqlClient.SqlParameter("@EmailDitta", System.Data.SqlDbType.NVarChar, 0, "EmailDitta"), New System.Data.SqlClient.SqlParameter("@Telefono", System.Data.SqlDbType.NVarChar, 0, "Telefono"), New System.Data.SqlClient.SqlParameter("@Fax", System.Data.SqlDbType.NVarChar, 0, "Fax"), New System.Data.SqlClient.SqlParameter("@Commenti", System.Data.SqlDbType.NVarChar, 0, "Commenti"), New System.Data.SqlClient.SqlParameter("@Trasferito", System.Data.SqlDbType.Bit, 0, "Trasferito"), New System.Data.SqlClient.SqlParameter("@SpedNome", System.Data.SqlDbType.NVarChar, 0, "SpedNome"), New System.Data.SqlClient.SqlParameter("@SpedInd", System.Data.SqlDbType.NVarChar, 0, "SpedInd"), New System.Data.SqlClient.SqlParameter("@SpedLoc", System.Data.SqlDbType.NVarChar, 0, "SpedLoc"), New System.Data.SqlClient.SqlParameter("@SpedCap", System.Data.SqlDbType.NVarChar, 0, "SpedCap"), New System.Data.SqlClient.SqlParameter("@SpedProv", System.Data.SqlDbType.NVarChar, 0, "SpedProv"), New System.Data.SqlClient.SqlParameter("@CodFiscale", System.Data.SqlDbType.NVarChar, 0, "CodFiscale"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 0, "AgenteID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 0, "VettoreID"), New System.Data.SqlClient.SqlParameter("@UserName", System.Data.SqlDbType.NVarChar, 0, "UserName"), New System.Data.SqlClient.SqlParameter("@Password", System.Data.SqlDbType.NVarChar, 0, "Password"), New System.Data.SqlClient.SqlParameter("@Intestazione", System.Data.SqlDbType.NVarChar, 0, "Intestazione"), New System.Data.SqlClient.SqlParameter("@SpedNaz", System.Data.SqlDbType.NVarChar, 0, "SpedNaz"), New System.Data.SqlClient.SqlParameter("@SpedTel", System.Data.SqlDbType.NVarChar, 0, "SpedTel"), New System.Data.SqlClient.SqlParameter("@SpedEmail", System.Data.SqlDbType.NVarChar, 0, "SpedEmail"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [ClientiWeb] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConnRemote
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daClientiWeb
        '
        Me.daClientiWeb.DeleteCommand = Me.SqlDeleteCommand1
        Me.daClientiWeb.InsertCommand = Me.SqlInsertCommand1
        Me.daClientiWeb.SelectCommand = Me.SqlSelectCommand6
        Me.daClientiWeb.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ClientiWeb", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Piva", "Piva"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("Cognome", "Cognome"), New System.Data.Common.DataColumnMapping("Nome", "Nome"), New System.Data.Common.DataColumnMapping("Indirizzo", "Indirizzo"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione"), New System.Data.Common.DataColumnMapping("Lingua", "Lingua"), New System.Data.Common.DataColumnMapping("EmailDitta", "EmailDitta"), New System.Data.Common.DataColumnMapping("Telefono", "Telefono"), New System.Data.Common.DataColumnMapping("Fax", "Fax"), New System.Data.Common.DataColumnMapping("Commenti", "Commenti"), New System.Data.Common.DataColumnMapping("Trasferito", "Trasferito"), New System.Data.Common.DataColumnMapping("SpedNome", "SpedNome"), New System.Data.Common.DataColumnMapping("SpedInd", "SpedInd"), New System.Data.Common.DataColumnMapping("SpedLoc", "SpedLoc"), New System.Data.Common.DataColumnMapping("SpedCap", "SpedCap"), New System.Data.Common.DataColumnMapping("SpedProv", "SpedProv"), New System.Data.Common.DataColumnMapping("CodFiscale", "CodFiscale"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("UserName", "UserName"), New System.Data.Common.DataColumnMapping("Password", "Password"), New System.Data.Common.DataColumnMapping("Intestazione", "Intestazione"), New System.Data.Common.DataColumnMapping("SpedNaz", "SpedNaz"), New System.Data.Common.DataColumnMapping("SpedTel", "SpedTel"), New System.Data.Common.DataColumnMapping("SpedEmail", "SpedEmail")})})
        Me.daClientiWeb.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = resources.GetString("SqlSelectCommand7.CommandText")
        Me.SqlSelectCommand7.Connection = Me.SqlConnRemote
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConnRemote
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@CliWebID", System.Data.SqlDbType.Int, 0, "CliWebID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@Qord", System.Data.SqlDbType.Real, 0, "Qord"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 0, "TabID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 0, "AgenteID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 0, "VettoreID"), New System.Data.SqlClient.SqlParameter("@DataConsegna", System.Data.SqlDbType.DateTime, 0, "DataConsegna"), New System.Data.SqlClient.SqlParameter("@OrdinatoDa", System.Data.SqlDbType.NVarChar, 0, "OrdinatoDa"), New System.Data.SqlClient.SqlParameter("@Trasferito", System.Data.SqlDbType.Bit, 0, "Trasferito"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 0, "PoolCliID"), New System.Data.SqlClient.SqlParameter("@NoteRiga", System.Data.SqlDbType.NVarChar, 0, "NoteRiga"), New System.Data.SqlClient.SqlParameter("@NoteOrdine", System.Data.SqlDbType.NVarChar, 0, "NoteOrdine"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo")})
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConnRemote
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Data", System.Data.SqlDbType.DateTime, 0, "Data"), New System.Data.SqlClient.SqlParameter("@Numero", System.Data.SqlDbType.Int, 0, "Numero"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@CliWebID", System.Data.SqlDbType.Int, 0, "CliWebID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@Qord", System.Data.SqlDbType.Real, 0, "Qord"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 0, "TabID"), New System.Data.SqlClient.SqlParameter("@PagamentoID", System.Data.SqlDbType.NVarChar, 0, "PagamentoID"), New System.Data.SqlClient.SqlParameter("@AgenteID", System.Data.SqlDbType.NVarChar, 0, "AgenteID"), New System.Data.SqlClient.SqlParameter("@VettoreID", System.Data.SqlDbType.NVarChar, 0, "VettoreID"), New System.Data.SqlClient.SqlParameter("@DataConsegna", System.Data.SqlDbType.DateTime, 0, "DataConsegna"), New System.Data.SqlClient.SqlParameter("@OrdinatoDa", System.Data.SqlDbType.NVarChar, 0, "OrdinatoDa"), New System.Data.SqlClient.SqlParameter("@Trasferito", System.Data.SqlDbType.Bit, 0, "Trasferito"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 0, "PoolCliID"), New System.Data.SqlClient.SqlParameter("@NoteRiga", System.Data.SqlDbType.NVarChar, 0, "NoteRiga"), New System.Data.SqlClient.SqlParameter("@NoteOrdine", System.Data.SqlDbType.NVarChar, 0, "NoteOrdine"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Int, 4, "ID")})
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [OrdiniWeb] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConnRemote
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daOrdiniWeb
        '
        Me.daOrdiniWeb.DeleteCommand = Me.SqlDeleteCommand2
        Me.daOrdiniWeb.InsertCommand = Me.SqlInsertCommand2
        Me.daOrdiniWeb.SelectCommand = Me.SqlSelectCommand7
        Me.daOrdiniWeb.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "OrdiniWeb", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Data", "Data"), New System.Data.Common.DataColumnMapping("Numero", "Numero"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("CliWebID", "CliWebID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("Qord", "Qord"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("PagamentoID", "PagamentoID"), New System.Data.Common.DataColumnMapping("AgenteID", "AgenteID"), New System.Data.Common.DataColumnMapping("VettoreID", "VettoreID"), New System.Data.Common.DataColumnMapping("DataConsegna", "DataConsegna"), New System.Data.Common.DataColumnMapping("OrdinatoDa", "OrdinatoDa"), New System.Data.Common.DataColumnMapping("Trasferito", "Trasferito"), New System.Data.Common.DataColumnMapping("PoolCliID", "PoolCliID"), New System.Data.Common.DataColumnMapping("NoteRiga", "NoteRiga"), New System.Data.Common.DataColumnMapping("NoteOrdine", "NoteOrdine"), New System.Data.Common.DataColumnMapping("Importo", "Importo")})})
        Me.daOrdiniWeb.UpdateCommand = Me.SqlUpdateCommand2
        '
        'GroupSetPeriodo
        '
        Me.GroupSetPeriodo.BackColor = System.Drawing.Color.Khaki
        Me.GroupSetPeriodo.Controls.Add(Me.ButPeriodoOk)
        Me.GroupSetPeriodo.Controls.Add(Me.labDataDa)
        Me.GroupSetPeriodo.Controls.Add(Me.DateTimeDa)
        Me.GroupSetPeriodo.Controls.Add(Me.DateTimeA)
        Me.GroupSetPeriodo.Controls.Add(Me.labDataA)
        Me.GroupSetPeriodo.Enabled = False
        Me.GroupSetPeriodo.Location = New System.Drawing.Point(8, 8)
        Me.GroupSetPeriodo.Name = "GroupSetPeriodo"
        Me.GroupSetPeriodo.Size = New System.Drawing.Size(331, 48)
        Me.GroupSetPeriodo.TabIndex = 46
        Me.GroupSetPeriodo.TabStop = False
        Me.GroupSetPeriodo.Text = "Zeitraum"
        '
        'ButPeriodoOk
        '
        Me.ButPeriodoOk.Location = New System.Drawing.Point(276, 17)
        Me.ButPeriodoOk.Name = "ButPeriodoOk"
        Me.ButPeriodoOk.Size = New System.Drawing.Size(46, 23)
        Me.ButPeriodoOk.TabIndex = 36
        Me.ButPeriodoOk.Text = "OK"
        Me.ButPeriodoOk.UseVisualStyleBackColor = True
        '
        'butPDF
        '
        Me.butPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPDF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.butPDF.BackgroundImage = CType(resources.GetObject("butPDF.BackgroundImage"), System.Drawing.Image)
        Me.butPDF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPDF.Location = New System.Drawing.Point(782, 86)
        Me.butPDF.Name = "butPDF"
        Me.butPDF.Size = New System.Drawing.Size(96, 32)
        Me.butPDF.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.butPDF, "benötigt PDFCreator." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Aktiviere den Emailversand in den Email Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butPDF.UseVisualStyleBackColor = False
        '
        'GroupStampa
        '
        Me.GroupStampa.Controls.Add(Me.GroupSetupPage)
        Me.GroupStampa.Controls.Add(Me.butPDF)
        Me.GroupStampa.Controls.Add(Me.GroupPrtOptions)
        Me.GroupStampa.Controls.Add(Me.butStampa)
        Me.GroupStampa.Controls.Add(Me.butPreview)
        Me.GroupStampa.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupStampa.Location = New System.Drawing.Point(0, 558)
        Me.GroupStampa.Name = "GroupStampa"
        Me.GroupStampa.Size = New System.Drawing.Size(960, 128)
        Me.GroupStampa.TabIndex = 47
        Me.GroupStampa.TabStop = False
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT        TabColori.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            TabColori"
        Me.SqlSelectCommand9.Connection = Me.SqlConn
        '
        'daTabColori
        '
        Me.daTabColori.SelectCommand = Me.SqlSelectCommand9
        Me.daTabColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("LongDescIta", "LongDescIta"), New System.Data.Common.DataColumnMapping("LongDescDeu", "LongDescDeu"), New System.Data.Common.DataColumnMapping("LongDescEng", "LongDescEng"), New System.Data.Common.DataColumnMapping("LongDescEsp", "LongDescEsp"), New System.Data.Common.DataColumnMapping("LongDescFra", "LongDescFra")})})
        '
        'ImportColoriTableAdapter1
        '
        Me.ImportColoriTableAdapter1.ClearBeforeFill = True
        '
        'OrdFornitoriStampa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(960, 686)
        Me.Controls.Add(Me.GroupStampa)
        Me.Controls.Add(Me.GroupSetPeriodo)
        Me.Controls.Add(Me.DataGridOrdiniForDetail)
        Me.Controls.Add(Me.DataGridOrdiniFor)
        Me.Controls.Add(Me.GroupOptions)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OrdFornitoriStampa"
        Me.Text = "Lieferantenbestellungen Abrufen & Drucken"
        Me.GroupOptions.ResumeLayout(False)
        Me.GroupOptions.PerformLayout()
        CType(Me.DataGridOrdiniFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdiniFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrdiniFor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridOrdiniForDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewOrdiniForDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPrtOptions.ResumeLayout(False)
        Me.GroupPerCliente.ResumeLayout(False)
        Me.GroupPerCliente.PerformLayout()
        Me.GroupCodiciArt.ResumeLayout(False)
        CType(Me.NumericNbrOfCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSortRighe.ResumeLayout(False)
        Me.GroupSortRighe.PerformLayout()
        Me.GroupSetupPage.ResumeLayout(False)
        CType(Me.DsOrdini1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSetPeriodo.ResumeLayout(False)
        Me.GroupSetPeriodo.PerformLayout()
        Me.GroupStampa.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
