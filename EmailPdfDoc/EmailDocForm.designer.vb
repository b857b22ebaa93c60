<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailDocForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailDocForm))
        Me.GroupSeleziona = New System.Windows.Forms.GroupBox()
        Me.butReload = New System.Windows.Forms.Button()
        Me.labInfo1 = New System.Windows.Forms.Label()
        Me.ComboA = New System.Windows.Forms.ComboBox()
        Me.NominativiABindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsEmail1 = New EmailPdfDoc.dsEmail()
        Me.labA = New System.Windows.Forms.Label()
        Me.ComboCausale = New System.Windows.Forms.ComboBox()
        Me.TabCauPartiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.labCausale = New System.Windows.Forms.Label()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.GroupEmailList = New System.Windows.Forms.GroupBox()
        Me.PanelEmailDetail = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.CheckSollecitiAddPdfFatture = New System.Windows.Forms.CheckBox()
        Me.labInfoMoreRecipient = New System.Windows.Forms.Label()
        Me.CheckNotificationRequest = New System.Windows.Forms.CheckBox()
        Me.txbSubject = New System.Windows.Forms.TextBox()
        Me.labDataTrasmesso = New System.Windows.Forms.Label()
        Me.LabAllegato = New System.Windows.Forms.Label()
        Me.butShowPdf = New System.Windows.Forms.Button()
        Me.butCloseEmailDetail = New System.Windows.Forms.Button()
        Me.butEmailSend = New System.Windows.Forms.Button()
        Me.txbCurrentText = New System.Windows.Forms.TextBox()
        Me.txbIndirizzoA = New System.Windows.Forms.TextBox()
        Me.labIndirizzoA = New System.Windows.Forms.Label()
        Me.ListViewEmails = New System.Windows.Forms.ListView()
        Me.DataTrasmesso = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Destinatario = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Oggetto = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AllegatoPath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IndirizzoDa = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuEmails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuCancella = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuApri = New System.Windows.Forms.ToolStripMenuItem()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.EmailDocTableAdapter1 = New EmailPdfDoc.dsEmailTableAdapters.EmailDocTableAdapter()
        Me.TabCauPartiTableAdapter1 = New EmailPdfDoc.dsEmailTableAdapters.TabCauPartiTableAdapter()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.GroupSeleziona.SuspendLayout()
        CType(Me.NominativiABindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabCauPartiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupEmailList.SuspendLayout()
        Me.PanelEmailDetail.SuspendLayout()
        Me.ContextMenuEmails.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupSeleziona
        '
        Me.GroupSeleziona.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSeleziona.BackColor = System.Drawing.Color.Orange
        Me.GroupSeleziona.Controls.Add(Me.butReload)
        Me.GroupSeleziona.Controls.Add(Me.labInfo1)
        Me.GroupSeleziona.Controls.Add(Me.ComboA)
        Me.GroupSeleziona.Controls.Add(Me.labA)
        Me.GroupSeleziona.Controls.Add(Me.ComboCausale)
        Me.GroupSeleziona.Controls.Add(Me.labCausale)
        Me.GroupSeleziona.Controls.Add(Me.DateTimeA)
        Me.GroupSeleziona.Controls.Add(Me.labDataDa)
        Me.GroupSeleziona.Controls.Add(Me.DateTimeDa)
        Me.GroupSeleziona.Controls.Add(Me.labData)
        Me.GroupSeleziona.Location = New System.Drawing.Point(0, 30)
        Me.GroupSeleziona.Name = "GroupSeleziona"
        Me.GroupSeleziona.Size = New System.Drawing.Size(1004, 77)
        Me.GroupSeleziona.TabIndex = 1
        Me.GroupSeleziona.TabStop = False
        Me.GroupSeleziona.Text = "Email Auswahl"
        '
        'butReload
        '
        Me.butReload.Location = New System.Drawing.Point(264, 19)
        Me.butReload.Name = "butReload"
        Me.butReload.Size = New System.Drawing.Size(85, 23)
        Me.butReload.TabIndex = 20
        Me.butReload.Text = "neu laden"
        Me.butReload.UseVisualStyleBackColor = True
        '
        'labInfo1
        '
        Me.labInfo1.AutoSize = True
        Me.labInfo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo1.Location = New System.Drawing.Point(12, 55)
        Me.labInfo1.Name = "labInfo1"
        Me.labInfo1.Size = New System.Drawing.Size(231, 13)
        Me.labInfo1.TabIndex = 19
        Me.labInfo1.Text = "Doppleklick auf Eintrag öffnet die Email"
        '
        'ComboA
        '
        Me.ComboA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboA.DataSource = Me.NominativiABindingSource
        Me.ComboA.DisplayMember = "IDRagioneSoc"
        Me.ComboA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboA.FormattingEnabled = True
        Me.ComboA.Location = New System.Drawing.Point(650, 20)
        Me.ComboA.Name = "ComboA"
        Me.ComboA.Size = New System.Drawing.Size(342, 21)
        Me.ComboA.TabIndex = 2
        Me.ComboA.ValueMember = "RagioneSoc"
        '
        'NominativiABindingSource
        '
        Me.NominativiABindingSource.DataMember = "NominativiA"
        Me.NominativiABindingSource.DataSource = Me.DsEmail1
        Me.NominativiABindingSource.Filter = ""
        '
        'DsEmail1
        '
        Me.DsEmail1.DataSetName = "dsEmail"
        Me.DsEmail1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsEmail1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'labA
        '
        Me.labA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labA.AutoSize = True
        Me.labA.Location = New System.Drawing.Point(622, 24)
        Me.labA.Name = "labA"
        Me.labA.Size = New System.Drawing.Size(22, 13)
        Me.labA.TabIndex = 18
        Me.labA.Text = "An"
        '
        'ComboCausale
        '
        Me.ComboCausale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboCausale.DataSource = Me.TabCauPartiBindingSource
        Me.ComboCausale.DisplayMember = "CauIta"
        Me.ComboCausale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCausale.FormattingEnabled = True
        Me.ComboCausale.Location = New System.Drawing.Point(738, 47)
        Me.ComboCausale.Name = "ComboCausale"
        Me.ComboCausale.Size = New System.Drawing.Size(254, 21)
        Me.ComboCausale.TabIndex = 3
        Me.ComboCausale.ValueMember = "ID"
        '
        'TabCauPartiBindingSource
        '
        Me.TabCauPartiBindingSource.DataMember = "TabCauParti"
        Me.TabCauPartiBindingSource.DataSource = Me.DsEmail1
        '
        'labCausale
        '
        Me.labCausale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labCausale.AutoSize = True
        Me.labCausale.Location = New System.Drawing.Point(647, 50)
        Me.labCausale.Name = "labCausale"
        Me.labCausale.Size = New System.Drawing.Size(84, 13)
        Me.labCausale.TabIndex = 15
        Me.labCausale.Text = "Dokumenttyp"
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(162, 20)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 1
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(10, 20)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 21)
        Me.labDataDa.TabIndex = 14
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(42, 20)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 0
        '
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(138, 20)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(24, 21)
        Me.labData.TabIndex = 12
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupEmailList
        '
        Me.GroupEmailList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupEmailList.BackColor = System.Drawing.Color.Orange
        Me.GroupEmailList.Controls.Add(Me.PanelEmailDetail)
        Me.GroupEmailList.Controls.Add(Me.ListViewEmails)
        Me.GroupEmailList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupEmailList.Location = New System.Drawing.Point(0, 107)
        Me.GroupEmailList.Name = "GroupEmailList"
        Me.GroupEmailList.Size = New System.Drawing.Size(1004, 574)
        Me.GroupEmailList.TabIndex = 0
        Me.GroupEmailList.TabStop = False
        Me.GroupEmailList.Text = "Gesendete Emails"
        '
        'PanelEmailDetail
        '
        Me.PanelEmailDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEmailDetail.BackColor = System.Drawing.Color.Orange
        Me.PanelEmailDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelEmailDetail.Controls.Add(Me.WebBrowser1)
        Me.PanelEmailDetail.Controls.Add(Me.CheckSollecitiAddPdfFatture)
        Me.PanelEmailDetail.Controls.Add(Me.labInfoMoreRecipient)
        Me.PanelEmailDetail.Controls.Add(Me.CheckNotificationRequest)
        Me.PanelEmailDetail.Controls.Add(Me.txbSubject)
        Me.PanelEmailDetail.Controls.Add(Me.labDataTrasmesso)
        Me.PanelEmailDetail.Controls.Add(Me.LabAllegato)
        Me.PanelEmailDetail.Controls.Add(Me.butShowPdf)
        Me.PanelEmailDetail.Controls.Add(Me.butCloseEmailDetail)
        Me.PanelEmailDetail.Controls.Add(Me.butEmailSend)
        Me.PanelEmailDetail.Controls.Add(Me.txbCurrentText)
        Me.PanelEmailDetail.Controls.Add(Me.txbIndirizzoA)
        Me.PanelEmailDetail.Controls.Add(Me.labIndirizzoA)
        Me.PanelEmailDetail.Location = New System.Drawing.Point(97, 45)
        Me.PanelEmailDetail.Name = "PanelEmailDetail"
        Me.PanelEmailDetail.Size = New System.Drawing.Size(895, 517)
        Me.PanelEmailDetail.TabIndex = 0
        Me.PanelEmailDetail.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(15, 61)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(863, 420)
        Me.WebBrowser1.TabIndex = 23
        '
        'CheckSollecitiAddPdfFatture
        '
        Me.CheckSollecitiAddPdfFatture.AutoSize = True
        Me.CheckSollecitiAddPdfFatture.Enabled = False
        Me.CheckSollecitiAddPdfFatture.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckSollecitiAddPdfFatture.Location = New System.Drawing.Point(407, 38)
        Me.CheckSollecitiAddPdfFatture.Name = "CheckSollecitiAddPdfFatture"
        Me.CheckSollecitiAddPdfFatture.Size = New System.Drawing.Size(314, 17)
        Me.CheckSollecitiAddPdfFatture.TabIndex = 22
        Me.CheckSollecitiAddPdfFatture.Text = "In Mahnungen Rechnungen als Anhang hinzufügen"
        Me.CheckSollecitiAddPdfFatture.UseVisualStyleBackColor = True
        '
        'labInfoMoreRecipient
        '
        Me.labInfoMoreRecipient.AutoSize = True
        Me.labInfoMoreRecipient.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoMoreRecipient.Location = New System.Drawing.Point(12, 38)
        Me.labInfoMoreRecipient.Name = "labInfoMoreRecipient"
        Me.labInfoMoreRecipient.Size = New System.Drawing.Size(282, 13)
        Me.labInfoMoreRecipient.TabIndex = 15
        Me.labInfoMoreRecipient.Text = "mehre Empfänger durch Strichpunkt (;) trennen"
        '
        'CheckNotificationRequest
        '
        Me.CheckNotificationRequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNotificationRequest.AutoSize = True
        Me.CheckNotificationRequest.Location = New System.Drawing.Point(463, 490)
        Me.CheckNotificationRequest.Name = "CheckNotificationRequest"
        Me.CheckNotificationRequest.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckNotificationRequest.Size = New System.Drawing.Size(198, 18)
        Me.CheckNotificationRequest.TabIndex = 14
        Me.CheckNotificationRequest.Text = "Lesebestätigung anfordern"
        Me.CheckNotificationRequest.UseVisualStyleBackColor = True
        '
        'txbSubject
        '
        Me.txbSubject.Location = New System.Drawing.Point(513, 9)
        Me.txbSubject.Name = "txbSubject"
        Me.txbSubject.Size = New System.Drawing.Size(250, 22)
        Me.txbSubject.TabIndex = 13
        '
        'labDataTrasmesso
        '
        Me.labDataTrasmesso.BackColor = System.Drawing.SystemColors.Window
        Me.labDataTrasmesso.Location = New System.Drawing.Point(15, 9)
        Me.labDataTrasmesso.Name = "labDataTrasmesso"
        Me.labDataTrasmesso.Size = New System.Drawing.Size(80, 21)
        Me.labDataTrasmesso.TabIndex = 8
        Me.labDataTrasmesso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabAllegato
        '
        Me.LabAllegato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabAllegato.AutoSize = True
        Me.LabAllegato.Location = New System.Drawing.Point(769, 13)
        Me.LabAllegato.Name = "LabAllegato"
        Me.LabAllegato.Size = New System.Drawing.Size(55, 14)
        Me.LabAllegato.TabIndex = 7
        Me.LabAllegato.Text = "Anhang"
        '
        'butShowPdf
        '
        Me.butShowPdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butShowPdf.BackgroundImage = CType(resources.GetObject("butShowPdf.BackgroundImage"), System.Drawing.Image)
        Me.butShowPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butShowPdf.Location = New System.Drawing.Point(830, 3)
        Me.butShowPdf.Name = "butShowPdf"
        Me.butShowPdf.Size = New System.Drawing.Size(32, 32)
        Me.butShowPdf.TabIndex = 2
        Me.butShowPdf.UseVisualStyleBackColor = True
        '
        'butCloseEmailDetail
        '
        Me.butCloseEmailDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCloseEmailDetail.BackgroundImage = CType(resources.GetObject("butCloseEmailDetail.BackgroundImage"), System.Drawing.Image)
        Me.butCloseEmailDetail.Location = New System.Drawing.Point(865, 3)
        Me.butCloseEmailDetail.Name = "butCloseEmailDetail"
        Me.butCloseEmailDetail.Size = New System.Drawing.Size(25, 24)
        Me.butCloseEmailDetail.TabIndex = 0
        Me.butCloseEmailDetail.UseVisualStyleBackColor = True
        '
        'butEmailSend
        '
        Me.butEmailSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butEmailSend.Location = New System.Drawing.Point(667, 487)
        Me.butEmailSend.Name = "butEmailSend"
        Me.butEmailSend.Size = New System.Drawing.Size(211, 23)
        Me.butEmailSend.TabIndex = 3
        Me.butEmailSend.Text = "Email mit diesem Text senden"
        Me.butEmailSend.UseVisualStyleBackColor = True
        '
        'txbCurrentText
        '
        Me.txbCurrentText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbCurrentText.Location = New System.Drawing.Point(15, 61)
        Me.txbCurrentText.Multiline = True
        Me.txbCurrentText.Name = "txbCurrentText"
        Me.txbCurrentText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbCurrentText.Size = New System.Drawing.Size(646, 447)
        Me.txbCurrentText.TabIndex = 2
        Me.txbCurrentText.Visible = False
        '
        'txbIndirizzoA
        '
        Me.txbIndirizzoA.Location = New System.Drawing.Point(126, 9)
        Me.txbIndirizzoA.Name = "txbIndirizzoA"
        Me.txbIndirizzoA.Size = New System.Drawing.Size(381, 22)
        Me.txbIndirizzoA.TabIndex = 1
        '
        'labIndirizzoA
        '
        Me.labIndirizzoA.AutoSize = True
        Me.labIndirizzoA.Location = New System.Drawing.Point(100, 13)
        Me.labIndirizzoA.Name = "labIndirizzoA"
        Me.labIndirizzoA.Size = New System.Drawing.Size(23, 14)
        Me.labIndirizzoA.TabIndex = 0
        Me.labIndirizzoA.Text = "an"
        '
        'ListViewEmails
        '
        Me.ListViewEmails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DataTrasmesso, Me.Destinatario, Me.Oggetto, Me.AllegatoPath, Me.IndirizzoDa, Me.ID})
        Me.ListViewEmails.ContextMenuStrip = Me.ContextMenuEmails
        Me.ListViewEmails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewEmails.FullRowSelect = True
        Me.ListViewEmails.HideSelection = False
        Me.ListViewEmails.Location = New System.Drawing.Point(3, 18)
        Me.ListViewEmails.Name = "ListViewEmails"
        Me.ListViewEmails.Size = New System.Drawing.Size(998, 553)
        Me.ListViewEmails.TabIndex = 0
        Me.ListViewEmails.UseCompatibleStateImageBehavior = False
        Me.ListViewEmails.View = System.Windows.Forms.View.Details
        '
        'DataTrasmesso
        '
        Me.DataTrasmesso.Text = "Date"
        Me.DataTrasmesso.Width = 150
        '
        'Destinatario
        '
        Me.Destinatario.Text = "To"
        Me.Destinatario.Width = 310
        '
        'Oggetto
        '
        Me.Oggetto.Text = "Subject"
        Me.Oggetto.Width = 200
        '
        'AllegatoPath
        '
        Me.AllegatoPath.Text = "Attachment"
        Me.AllegatoPath.Width = 120
        '
        'IndirizzoDa
        '
        Me.IndirizzoDa.Text = "From"
        Me.IndirizzoDa.Width = 200
        '
        'ID
        '
        Me.ID.Width = 0
        '
        'ContextMenuEmails
        '
        Me.ContextMenuEmails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuCancella, Me.ToolStripMenuApri})
        Me.ContextMenuEmails.Name = "ContextMenuEmails"
        Me.ContextMenuEmails.Size = New System.Drawing.Size(119, 48)
        '
        'ToolStripMenuCancella
        '
        Me.ToolStripMenuCancella.Image = CType(resources.GetObject("ToolStripMenuCancella.Image"), System.Drawing.Image)
        Me.ToolStripMenuCancella.Name = "ToolStripMenuCancella"
        Me.ToolStripMenuCancella.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripMenuCancella.Text = "&Löschen"
        '
        'ToolStripMenuApri
        '
        Me.ToolStripMenuApri.Image = CType(resources.GetObject("ToolStripMenuApri.Image"), System.Drawing.Image)
        Me.ToolStripMenuApri.Name = "ToolStripMenuApri"
        Me.ToolStripMenuApri.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripMenuApri.Text = "&Öffnen"
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'EmailDocTableAdapter1
        '
        Me.EmailDocTableAdapter1.ClearBeforeFill = True
        '
        'TabCauPartiTableAdapter1
        '
        Me.TabCauPartiTableAdapter1.ClearBeforeFill = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1004, 29)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButton1.Text = "Email Texte"
        '
        'EmailDocForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 681)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupEmailList)
        Me.Controls.Add(Me.GroupSeleziona)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmailDocForm"
        Me.Text = "Elriren Postausgang"
        Me.GroupSeleziona.ResumeLayout(False)
        Me.GroupSeleziona.PerformLayout()
        CType(Me.NominativiABindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        ' The sorts are set once the binding sources are bound: Mono's BindingSource rejects a sort before.
        Me.NominativiABindingSource.Sort = "RagioneSoc"
        CType(Me.TabCauPartiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupEmailList.ResumeLayout(False)
        Me.PanelEmailDetail.ResumeLayout(False)
        Me.PanelEmailDetail.PerformLayout()
        Me.ContextMenuEmails.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupSeleziona As System.Windows.Forms.GroupBox
    Friend WithEvents GroupEmailList As System.Windows.Forms.GroupBox
    Friend WithEvents ListViewEmails As System.Windows.Forms.ListView
    Friend WithEvents DataTrasmesso As System.Windows.Forms.ColumnHeader
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents DsEmail1 As EmailPdfDoc.dsEmail
    Friend WithEvents EmailDocTableAdapter1 As EmailPdfDoc.dsEmailTableAdapters.EmailDocTableAdapter
    Friend WithEvents Destinatario As System.Windows.Forms.ColumnHeader
    Friend WithEvents Oggetto As System.Windows.Forms.ColumnHeader
    Friend WithEvents AllegatoPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents IndirizzoDa As System.Windows.Forms.ColumnHeader
    Friend WithEvents PanelEmailDetail As System.Windows.Forms.Panel
    Friend WithEvents txbIndirizzoA As System.Windows.Forms.TextBox
    Friend WithEvents labIndirizzoA As System.Windows.Forms.Label
    Friend WithEvents txbCurrentText As System.Windows.Forms.TextBox
    Friend WithEvents butEmailSend As System.Windows.Forms.Button
    Friend WithEvents butCloseEmailDetail As System.Windows.Forms.Button
    Friend WithEvents butShowPdf As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents labData As System.Windows.Forms.Label
    Friend WithEvents ComboA As System.Windows.Forms.ComboBox
    Friend WithEvents labA As System.Windows.Forms.Label
    Friend WithEvents ComboCausale As System.Windows.Forms.ComboBox
    Friend WithEvents labCausale As System.Windows.Forms.Label
    Friend WithEvents LabAllegato As System.Windows.Forms.Label
    Friend WithEvents TabCauPartiTableAdapter1 As EmailPdfDoc.dsEmailTableAdapters.TabCauPartiTableAdapter
    Friend WithEvents TabCauPartiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ContextMenuEmails As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuCancella As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labDataTrasmesso As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents labInfo1 As System.Windows.Forms.Label
    Friend WithEvents txbSubject As System.Windows.Forms.TextBox
    Friend WithEvents CheckNotificationRequest As System.Windows.Forms.CheckBox
    Friend WithEvents NominativiABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents labInfoMoreRecipient As System.Windows.Forms.Label
    Friend WithEvents CheckSollecitiAddPdfFatture As System.Windows.Forms.CheckBox
    Friend WithEvents butReload As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As WebBrowser
End Class
