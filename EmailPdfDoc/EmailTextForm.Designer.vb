<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailTextForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailTextForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabEmailText = New System.Windows.Forms.TabPage()
        Me.CheckSigantureImage = New System.Windows.Forms.CheckBox()
        Me.LinkSignatureImageGo = New System.Windows.Forms.LinkLabel()
        Me.PanelReportFattAllegati = New System.Windows.Forms.Panel()
        Me.ListBoxResult = New System.Windows.Forms.ListBox()
        Me.labInfoMoreRecipient = New System.Windows.Forms.Label()
        Me.CheckNotificationRequest = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txbSubject = New System.Windows.Forms.TextBox()
        Me.DataGridVEmailText = New System.Windows.Forms.DataGridView()
        Me.CauPartiComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabCauPartiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsEmail1 = New EmailPdfDoc.dsEmail()
        Me.TextDeuDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextItaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextEngDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextEspDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextFraDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PdfDirNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmailTextBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LabAllegato = New System.Windows.Forms.Label()
        Me.butShowPdf = New System.Windows.Forms.Button()
        Me.txbIndirizzoA = New System.Windows.Forms.TextBox()
        Me.labIndirizzoA = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butSelectOk = New System.Windows.Forms.Button()
        Me.butStandardText = New System.Windows.Forms.Button()
        Me.txbCurrentText = New System.Windows.Forms.TextBox()
        Me.TabImpostazioni = New System.Windows.Forms.TabPage()
        Me.GroupInsegna = New System.Windows.Forms.GroupBox()
        Me.pibLogoInsegna = New System.Windows.Forms.PictureBox()
        Me.ComboInsegnaLayout = New System.Windows.Forms.ComboBox()
        Me.labInfoImpostazioni = New System.Windows.Forms.Label()
        Me.butSalvaImpost = New System.Windows.Forms.Button()
        Me.GroupImpost = New System.Windows.Forms.GroupBox()
        Me.butPdfNewRootDirOk = New System.Windows.Forms.Button()
        Me.CheckSollecitiAddPdfFatture = New System.Windows.Forms.CheckBox()
        Me.butPdfNewDirOk = New System.Windows.Forms.Button()
        Me.txbPdfNewDirectory = New System.Windows.Forms.TextBox()
        Me.labPdfNewDirectory = New System.Windows.Forms.Label()
        Me.txbEmailSubjectTextReplace = New System.Windows.Forms.TextBox()
        Me.labSubjectTextReplace = New System.Windows.Forms.Label()
        Me.CheckNotificationReqStandard = New System.Windows.Forms.CheckBox()
        Me.butPdfRootDirOk = New System.Windows.Forms.Button()
        Me.txbPdfRootDirectory = New System.Windows.Forms.TextBox()
        Me.labPdfRootDirectory = New System.Windows.Forms.Label()
        Me.CheckPdfEmailActive = New System.Windows.Forms.CheckBox()
        Me.GroupImpostEmail = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboImpostDefaultSMTP = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboSslType = New System.Windows.Forms.ComboBox()
        Me.labInfoTest = New System.Windows.Forms.Label()
        Me.txbEmailPort = New System.Windows.Forms.TextBox()
        Me.labEmailPort = New System.Windows.Forms.Label()
        Me.butEmailTest = New System.Windows.Forms.Button()
        Me.labInfoImpost = New System.Windows.Forms.Label()
        Me.txbEmailAccountPwd = New System.Windows.Forms.TextBox()
        Me.txbEmailAccountServer = New System.Windows.Forms.TextBox()
        Me.labOwnEmailPwd = New System.Windows.Forms.Label()
        Me.labOwnEmailDesc = New System.Windows.Forms.Label()
        Me.txbEmailAccountUser = New System.Windows.Forms.TextBox()
        Me.txbEmailAccountDesc = New System.Windows.Forms.TextBox()
        Me.labOwnEmailUser = New System.Windows.Forms.Label()
        Me.labOwnEmailAddress = New System.Windows.Forms.Label()
        Me.txbEmailAccountAddress = New System.Windows.Forms.TextBox()
        Me.labOwnEmailServer = New System.Windows.Forms.Label()
        Me.TabEmailSignature = New System.Windows.Forms.TabPage()
        Me.LinkSignatureImageBack = New System.Windows.Forms.LinkLabel()
        Me.GroupInsegnaSignature = New System.Windows.Forms.GroupBox()
        Me.pibLogoInsegnaSignature = New System.Windows.Forms.PictureBox()
        Me.ComboInsegnaLayoutSignature = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.butSaveSignatureImage = New System.Windows.Forms.Button()
        Me.labInfoLogo = New System.Windows.Forms.Label()
        Me.PibSignatureImage = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboOperatore = New System.Windows.Forms.ComboBox()
        Me.TabOperatoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsEmail = New EmailPdfDoc.dsEmail()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButSalva = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListInsegna = New System.Windows.Forms.ImageList(Me.components)
        Me.TabCauPartiTableAdapter = New EmailPdfDoc.dsEmailTableAdapters.TabCauPartiTableAdapter()
        Me.EmailTextTableAdapter = New EmailPdfDoc.dsEmailTableAdapters.EmailTextTableAdapter()
        Me.EmailDocTableAdapter = New EmailPdfDoc.dsEmailTableAdapters.EmailDocTableAdapter()
        Me.TabOperatoriTableAdapter = New EmailPdfDoc.dsEmailTableAdapters.TabOperatoriTableAdapter()
        Me.OpenFileImage = New System.Windows.Forms.OpenFileDialog()
        Me.LinkPDFCreator = New System.Windows.Forms.LinkLabel()
        Me.labInfoCreaPDF = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabEmailText.SuspendLayout()
        Me.PanelReportFattAllegati.SuspendLayout()
        CType(Me.DataGridVEmailText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabCauPartiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailTextBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabImpostazioni.SuspendLayout()
        Me.GroupInsegna.SuspendLayout()
        CType(Me.pibLogoInsegna, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupImpost.SuspendLayout()
        Me.GroupImpostEmail.SuspendLayout()
        Me.TabEmailSignature.SuspendLayout()
        Me.GroupInsegnaSignature.SuspendLayout()
        CType(Me.pibLogoInsegnaSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PibSignatureImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabOperatoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabEmailText)
        Me.TabControl1.Controls.Add(Me.TabImpostazioni)
        Me.TabControl1.Controls.Add(Me.TabEmailSignature)
        Me.TabControl1.Location = New System.Drawing.Point(0, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(822, 541)
        Me.TabControl1.TabIndex = 0
        '
        'TabEmailText
        '
        Me.TabEmailText.BackColor = System.Drawing.Color.Orange
        Me.TabEmailText.Controls.Add(Me.CheckSigantureImage)
        Me.TabEmailText.Controls.Add(Me.LinkSignatureImageGo)
        Me.TabEmailText.Controls.Add(Me.PanelReportFattAllegati)
        Me.TabEmailText.Controls.Add(Me.labInfoMoreRecipient)
        Me.TabEmailText.Controls.Add(Me.CheckNotificationRequest)
        Me.TabEmailText.Controls.Add(Me.Label2)
        Me.TabEmailText.Controls.Add(Me.txbSubject)
        Me.TabEmailText.Controls.Add(Me.DataGridVEmailText)
        Me.TabEmailText.Controls.Add(Me.LabAllegato)
        Me.TabEmailText.Controls.Add(Me.butShowPdf)
        Me.TabEmailText.Controls.Add(Me.txbIndirizzoA)
        Me.TabEmailText.Controls.Add(Me.labIndirizzoA)
        Me.TabEmailText.Controls.Add(Me.Label1)
        Me.TabEmailText.Controls.Add(Me.butSelectOk)
        Me.TabEmailText.Controls.Add(Me.butStandardText)
        Me.TabEmailText.Controls.Add(Me.txbCurrentText)
        Me.TabEmailText.Location = New System.Drawing.Point(4, 22)
        Me.TabEmailText.Name = "TabEmailText"
        Me.TabEmailText.Padding = New System.Windows.Forms.Padding(3)
        Me.TabEmailText.Size = New System.Drawing.Size(814, 515)
        Me.TabEmailText.TabIndex = 0
        Me.TabEmailText.Text = "Email Texte"
        '
        'CheckSigantureImage
        '
        Me.CheckSigantureImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckSigantureImage.AutoSize = True
        Me.CheckSigantureImage.Location = New System.Drawing.Point(299, 480)
        Me.CheckSigantureImage.Name = "CheckSigantureImage"
        Me.CheckSigantureImage.Size = New System.Drawing.Size(88, 30)
        Me.CheckSigantureImage.TabIndex = 19
        Me.CheckSigantureImage.Text = "Signatur" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hinzüfügen"
        Me.CheckSigantureImage.UseVisualStyleBackColor = True
        '
        'LinkSignatureImageGo
        '
        Me.LinkSignatureImageGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkSignatureImageGo.AutoSize = True
        Me.LinkSignatureImageGo.Location = New System.Drawing.Point(171, 488)
        Me.LinkSignatureImageGo.Name = "LinkSignatureImageGo"
        Me.LinkSignatureImageGo.Size = New System.Drawing.Size(122, 13)
        Me.LinkSignatureImageGo.TabIndex = 18
        Me.LinkSignatureImageGo.TabStop = True
        Me.LinkSignatureImageGo.Text = "Signatur überprüfen"
        '
        'PanelReportFattAllegati
        '
        Me.PanelReportFattAllegati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelReportFattAllegati.Controls.Add(Me.ListBoxResult)
        Me.PanelReportFattAllegati.Location = New System.Drawing.Point(25, 267)
        Me.PanelReportFattAllegati.Name = "PanelReportFattAllegati"
        Me.PanelReportFattAllegati.Size = New System.Drawing.Size(757, 196)
        Me.PanelReportFattAllegati.TabIndex = 17
        '
        'ListBoxResult
        '
        Me.ListBoxResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxResult.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxResult.FormattingEnabled = True
        Me.ListBoxResult.HorizontalScrollbar = True
        Me.ListBoxResult.Location = New System.Drawing.Point(10, 10)
        Me.ListBoxResult.Name = "ListBoxResult"
        Me.ListBoxResult.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxResult.Size = New System.Drawing.Size(736, 173)
        Me.ListBoxResult.TabIndex = 2
        '
        'labInfoMoreRecipient
        '
        Me.labInfoMoreRecipient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labInfoMoreRecipient.AutoSize = True
        Me.labInfoMoreRecipient.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoMoreRecipient.Location = New System.Drawing.Point(32, 233)
        Me.labInfoMoreRecipient.Name = "labInfoMoreRecipient"
        Me.labInfoMoreRecipient.Size = New System.Drawing.Size(282, 13)
        Me.labInfoMoreRecipient.TabIndex = 16
        Me.labInfoMoreRecipient.Text = "mehre Empfänger durch Strichpunkt (;) trennen"
        '
        'CheckNotificationRequest
        '
        Me.CheckNotificationRequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNotificationRequest.AutoSize = True
        Me.CheckNotificationRequest.Location = New System.Drawing.Point(419, 490)
        Me.CheckNotificationRequest.Name = "CheckNotificationRequest"
        Me.CheckNotificationRequest.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckNotificationRequest.Size = New System.Drawing.Size(178, 17)
        Me.CheckNotificationRequest.TabIndex = 14
        Me.CheckNotificationRequest.Text = "Lesebestätigung anfordern"
        Me.CheckNotificationRequest.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(377, 212)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Betreff"
        '
        'txbSubject
        '
        Me.txbSubject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txbSubject.Location = New System.Drawing.Point(429, 209)
        Me.txbSubject.Name = "txbSubject"
        Me.txbSubject.Size = New System.Drawing.Size(213, 21)
        Me.txbSubject.TabIndex = 12
        '
        'DataGridVEmailText
        '
        Me.DataGridVEmailText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVEmailText.AutoGenerateColumns = False
        Me.DataGridVEmailText.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVEmailText.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CauPartiComboBoxColumn, Me.TextDeuDataGridViewTextBoxColumn, Me.TextItaDataGridViewTextBoxColumn, Me.TextEngDataGridViewTextBoxColumn, Me.TextEspDataGridViewTextBoxColumn, Me.TextFraDataGridViewTextBoxColumn, Me.PdfDirNameDataGridViewTextBoxColumn})
        Me.DataGridVEmailText.DataSource = Me.EmailTextBindingSource
        Me.DataGridVEmailText.Location = New System.Drawing.Point(3, 3)
        Me.DataGridVEmailText.Name = "DataGridVEmailText"
        Me.DataGridVEmailText.RowHeadersWidth = 32
        Me.DataGridVEmailText.Size = New System.Drawing.Size(808, 197)
        Me.DataGridVEmailText.TabIndex = 0
        '
        'CauPartiComboBoxColumn
        '
        Me.CauPartiComboBoxColumn.DataPropertyName = "CauPartiID"
        Me.CauPartiComboBoxColumn.DataSource = Me.TabCauPartiBindingSource
        Me.CauPartiComboBoxColumn.DisplayMember = "CauIta"
        Me.CauPartiComboBoxColumn.DropDownWidth = 160
        Me.CauPartiComboBoxColumn.Frozen = True
        Me.CauPartiComboBoxColumn.HeaderText = "DokumentTyp"
        Me.CauPartiComboBoxColumn.Name = "CauPartiComboBoxColumn"
        Me.CauPartiComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CauPartiComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CauPartiComboBoxColumn.ValueMember = "ID"
        Me.CauPartiComboBoxColumn.Width = 120
        '
        'TabCauPartiBindingSource
        '
        Me.TabCauPartiBindingSource.DataMember = "TabCauParti"
        Me.TabCauPartiBindingSource.DataSource = Me.DsEmail1
        '
        'DsEmail1
        '
        Me.DsEmail1.DataSetName = "dsEmail"
        Me.DsEmail1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsEmail1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TextDeuDataGridViewTextBoxColumn
        '
        Me.TextDeuDataGridViewTextBoxColumn.DataPropertyName = "TextDeu"
        Me.TextDeuDataGridViewTextBoxColumn.HeaderText = "Text Deu"
        Me.TextDeuDataGridViewTextBoxColumn.Name = "TextDeuDataGridViewTextBoxColumn"
        Me.TextDeuDataGridViewTextBoxColumn.Width = 200
        '
        'TextItaDataGridViewTextBoxColumn
        '
        Me.TextItaDataGridViewTextBoxColumn.DataPropertyName = "TextIta"
        Me.TextItaDataGridViewTextBoxColumn.HeaderText = "Text Ita"
        Me.TextItaDataGridViewTextBoxColumn.Name = "TextItaDataGridViewTextBoxColumn"
        Me.TextItaDataGridViewTextBoxColumn.Width = 200
        '
        'TextEngDataGridViewTextBoxColumn
        '
        Me.TextEngDataGridViewTextBoxColumn.DataPropertyName = "TextEng"
        Me.TextEngDataGridViewTextBoxColumn.HeaderText = "Text Eng"
        Me.TextEngDataGridViewTextBoxColumn.Name = "TextEngDataGridViewTextBoxColumn"
        Me.TextEngDataGridViewTextBoxColumn.Width = 200
        '
        'TextEspDataGridViewTextBoxColumn
        '
        Me.TextEspDataGridViewTextBoxColumn.DataPropertyName = "TextEsp"
        Me.TextEspDataGridViewTextBoxColumn.HeaderText = "Text Esp"
        Me.TextEspDataGridViewTextBoxColumn.Name = "TextEspDataGridViewTextBoxColumn"
        Me.TextEspDataGridViewTextBoxColumn.Width = 200
        '
        'TextFraDataGridViewTextBoxColumn
        '
        Me.TextFraDataGridViewTextBoxColumn.DataPropertyName = "TextFra"
        Me.TextFraDataGridViewTextBoxColumn.HeaderText = "Text Fra"
        Me.TextFraDataGridViewTextBoxColumn.Name = "TextFraDataGridViewTextBoxColumn"
        Me.TextFraDataGridViewTextBoxColumn.Width = 200
        '
        'PdfDirNameDataGridViewTextBoxColumn
        '
        Me.PdfDirNameDataGridViewTextBoxColumn.DataPropertyName = "PdfDirName"
        Me.PdfDirNameDataGridViewTextBoxColumn.HeaderText = "Ordner"
        Me.PdfDirNameDataGridViewTextBoxColumn.Name = "PdfDirNameDataGridViewTextBoxColumn"
        Me.PdfDirNameDataGridViewTextBoxColumn.Visible = False
        Me.PdfDirNameDataGridViewTextBoxColumn.Width = 80
        '
        'EmailTextBindingSource
        '
        Me.EmailTextBindingSource.DataMember = "EmailText"
        Me.EmailTextBindingSource.DataSource = Me.DsEmail1
        '
        'LabAllegato
        '
        Me.LabAllegato.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabAllegato.AutoSize = True
        Me.LabAllegato.Location = New System.Drawing.Point(687, 212)
        Me.LabAllegato.Name = "LabAllegato"
        Me.LabAllegato.Size = New System.Drawing.Size(84, 13)
        Me.LabAllegato.TabIndex = 11
        Me.LabAllegato.Text = "PDF anzeigen"
        '
        'butShowPdf
        '
        Me.butShowPdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butShowPdf.BackgroundImage = CType(resources.GetObject("butShowPdf.BackgroundImage"), System.Drawing.Image)
        Me.butShowPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butShowPdf.Enabled = False
        Me.butShowPdf.Location = New System.Drawing.Point(774, 209)
        Me.butShowPdf.Name = "butShowPdf"
        Me.butShowPdf.Size = New System.Drawing.Size(32, 32)
        Me.butShowPdf.TabIndex = 10
        Me.butShowPdf.UseVisualStyleBackColor = True
        '
        'txbIndirizzoA
        '
        Me.txbIndirizzoA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txbIndirizzoA.Location = New System.Drawing.Point(35, 209)
        Me.txbIndirizzoA.Name = "txbIndirizzoA"
        Me.txbIndirizzoA.Size = New System.Drawing.Size(336, 21)
        Me.txbIndirizzoA.TabIndex = 9
        '
        'labIndirizzoA
        '
        Me.labIndirizzoA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labIndirizzoA.AutoSize = True
        Me.labIndirizzoA.Location = New System.Drawing.Point(8, 212)
        Me.labIndirizzoA.Name = "labIndirizzoA"
        Me.labIndirizzoA.Size = New System.Drawing.Size(22, 13)
        Me.labIndirizzoA.TabIndex = 8
        Me.labIndirizzoA.Text = "An"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(416, 233)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(355, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "tippe {Firma} um Anrede + Firmenbeschreibung einzusetzen"
        '
        'butSelectOk
        '
        Me.butSelectOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelectOk.Enabled = False
        Me.butSelectOk.Location = New System.Drawing.Point(606, 486)
        Me.butSelectOk.Name = "butSelectOk"
        Me.butSelectOk.Size = New System.Drawing.Size(201, 23)
        Me.butSelectOk.TabIndex = 3
        Me.butSelectOk.Text = "Email mit diesem Text senden"
        Me.butSelectOk.UseVisualStyleBackColor = True
        '
        'butStandardText
        '
        Me.butStandardText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butStandardText.Location = New System.Drawing.Point(6, 486)
        Me.butStandardText.Name = "butStandardText"
        Me.butStandardText.Size = New System.Drawing.Size(159, 23)
        Me.butStandardText.TabIndex = 2
        Me.butStandardText.Text = "Standardtext erstellen"
        Me.ToolTip1.SetToolTip(Me.butStandardText, "Erstellt Standardtext in der gewählten Zeile bei leerem Feld")
        Me.butStandardText.UseVisualStyleBackColor = True
        '
        'txbCurrentText
        '
        Me.txbCurrentText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbCurrentText.Location = New System.Drawing.Point(8, 256)
        Me.txbCurrentText.Multiline = True
        Me.txbCurrentText.Name = "txbCurrentText"
        Me.txbCurrentText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbCurrentText.Size = New System.Drawing.Size(799, 220)
        Me.txbCurrentText.TabIndex = 1
        '
        'TabImpostazioni
        '
        Me.TabImpostazioni.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TabImpostazioni.Controls.Add(Me.LinkPDFCreator)
        Me.TabImpostazioni.Controls.Add(Me.labInfoCreaPDF)
        Me.TabImpostazioni.Controls.Add(Me.GroupInsegna)
        Me.TabImpostazioni.Controls.Add(Me.labInfoImpostazioni)
        Me.TabImpostazioni.Controls.Add(Me.butSalvaImpost)
        Me.TabImpostazioni.Controls.Add(Me.GroupImpost)
        Me.TabImpostazioni.Controls.Add(Me.GroupImpostEmail)
        Me.TabImpostazioni.Location = New System.Drawing.Point(4, 22)
        Me.TabImpostazioni.Name = "TabImpostazioni"
        Me.TabImpostazioni.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImpostazioni.Size = New System.Drawing.Size(814, 515)
        Me.TabImpostazioni.TabIndex = 1
        Me.TabImpostazioni.Text = "Email Einstellungen"
        '
        'GroupInsegna
        '
        Me.GroupInsegna.Controls.Add(Me.pibLogoInsegna)
        Me.GroupInsegna.Controls.Add(Me.ComboInsegnaLayout)
        Me.GroupInsegna.Location = New System.Drawing.Point(6, 170)
        Me.GroupInsegna.Name = "GroupInsegna"
        Me.GroupInsegna.Size = New System.Drawing.Size(113, 78)
        Me.GroupInsegna.TabIndex = 43
        Me.GroupInsegna.TabStop = False
        Me.GroupInsegna.Text = "Firmenschild"
        '
        'pibLogoInsegna
        '
        Me.pibLogoInsegna.Location = New System.Drawing.Point(12, 47)
        Me.pibLogoInsegna.Name = "pibLogoInsegna"
        Me.pibLogoInsegna.Size = New System.Drawing.Size(90, 21)
        Me.pibLogoInsegna.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibLogoInsegna.TabIndex = 25
        Me.pibLogoInsegna.TabStop = False
        '
        'ComboInsegnaLayout
        '
        Me.ComboInsegnaLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboInsegnaLayout.FormattingEnabled = True
        Me.ComboInsegnaLayout.Location = New System.Drawing.Point(12, 20)
        Me.ComboInsegnaLayout.Name = "ComboInsegnaLayout"
        Me.ComboInsegnaLayout.Size = New System.Drawing.Size(90, 21)
        Me.ComboInsegnaLayout.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboInsegnaLayout, "bestimme Dokumentlayout und Firmenschild")
        '
        'labInfoImpostazioni
        '
        Me.labInfoImpostazioni.Location = New System.Drawing.Point(18, 415)
        Me.labInfoImpostazioni.Name = "labInfoImpostazioni"
        Me.labInfoImpostazioni.Size = New System.Drawing.Size(620, 46)
        Me.labInfoImpostazioni.TabIndex = 42
        Me.labInfoImpostazioni.Text = resources.GetString("labInfoImpostazioni.Text")
        Me.labInfoImpostazioni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butSalvaImpost
        '
        Me.butSalvaImpost.Location = New System.Drawing.Point(657, 415)
        Me.butSalvaImpost.Name = "butSalvaImpost"
        Me.butSalvaImpost.Size = New System.Drawing.Size(101, 36)
        Me.butSalvaImpost.TabIndex = 41
        Me.butSalvaImpost.Text = "Einstellungen speichern"
        Me.butSalvaImpost.UseVisualStyleBackColor = True
        '
        'GroupImpost
        '
        Me.GroupImpost.Controls.Add(Me.butPdfNewRootDirOk)
        Me.GroupImpost.Controls.Add(Me.CheckSollecitiAddPdfFatture)
        Me.GroupImpost.Controls.Add(Me.butPdfNewDirOk)
        Me.GroupImpost.Controls.Add(Me.txbPdfNewDirectory)
        Me.GroupImpost.Controls.Add(Me.labPdfNewDirectory)
        Me.GroupImpost.Controls.Add(Me.txbEmailSubjectTextReplace)
        Me.GroupImpost.Controls.Add(Me.labSubjectTextReplace)
        Me.GroupImpost.Controls.Add(Me.CheckNotificationReqStandard)
        Me.GroupImpost.Controls.Add(Me.butPdfRootDirOk)
        Me.GroupImpost.Controls.Add(Me.txbPdfRootDirectory)
        Me.GroupImpost.Controls.Add(Me.labPdfRootDirectory)
        Me.GroupImpost.Controls.Add(Me.CheckPdfEmailActive)
        Me.GroupImpost.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupImpost.Location = New System.Drawing.Point(3, 3)
        Me.GroupImpost.Name = "GroupImpost"
        Me.GroupImpost.Size = New System.Drawing.Size(808, 161)
        Me.GroupImpost.TabIndex = 40
        Me.GroupImpost.TabStop = False
        Me.GroupImpost.Text = "PDF Ausgabe Einstellungen"
        '
        'butPdfNewRootDirOk
        '
        Me.butPdfNewRootDirOk.Location = New System.Drawing.Point(716, 42)
        Me.butPdfNewRootDirOk.Name = "butPdfNewRootDirOk"
        Me.butPdfNewRootDirOk.Size = New System.Drawing.Size(36, 23)
        Me.butPdfNewRootDirOk.TabIndex = 22
        Me.butPdfNewRootDirOk.Text = "..."
        Me.butPdfNewRootDirOk.UseVisualStyleBackColor = True
        '
        'CheckSollecitiAddPdfFatture
        '
        Me.CheckSollecitiAddPdfFatture.AutoSize = True
        Me.CheckSollecitiAddPdfFatture.Location = New System.Drawing.Point(254, 94)
        Me.CheckSollecitiAddPdfFatture.Name = "CheckSollecitiAddPdfFatture"
        Me.CheckSollecitiAddPdfFatture.Size = New System.Drawing.Size(314, 17)
        Me.CheckSollecitiAddPdfFatture.TabIndex = 21
        Me.CheckSollecitiAddPdfFatture.Text = "In Mahnungen Rechnungen als Anhang hinzufügen"
        Me.CheckSollecitiAddPdfFatture.UseVisualStyleBackColor = True
        '
        'butPdfNewDirOk
        '
        Me.butPdfNewDirOk.Location = New System.Drawing.Point(587, 71)
        Me.butPdfNewDirOk.Name = "butPdfNewDirOk"
        Me.butPdfNewDirOk.Size = New System.Drawing.Size(167, 23)
        Me.butPdfNewDirOk.TabIndex = 20
        Me.butPdfNewDirOk.Text = "neuen Ordner anwenden"
        Me.ToolTip1.SetToolTip(Me.butPdfNewDirOk, "Ersetzt den alten mit dem neuen Stammordner")
        Me.butPdfNewDirOk.UseVisualStyleBackColor = True
        '
        'txbPdfNewDirectory
        '
        Me.txbPdfNewDirectory.Location = New System.Drawing.Point(217, 44)
        Me.txbPdfNewDirectory.Name = "txbPdfNewDirectory"
        Me.txbPdfNewDirectory.Size = New System.Drawing.Size(496, 21)
        Me.txbPdfNewDirectory.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txbPdfNewDirectory, "Wenn Sie die PDF Dokumente in einem anderen Ordner verschoben haben, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "können Sie hie" & _
        "r die vorhandenen Dokument Pfade aktualisieren.")
        '
        'labPdfNewDirectory
        '
        Me.labPdfNewDirectory.AutoSize = True
        Me.labPdfNewDirectory.Location = New System.Drawing.Point(6, 47)
        Me.labPdfNewDirectory.Name = "labPdfNewDirectory"
        Me.labPdfNewDirectory.Size = New System.Drawing.Size(201, 13)
        Me.labPdfNewDirectory.TabIndex = 18
        Me.labPdfNewDirectory.Text = "Neuer Stammordner für PDF Dok."
        Me.ToolTip1.SetToolTip(Me.labPdfNewDirectory, "Wenn Sie die PDF Dokumente in einem anderen Ordner verschoben haben, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "können Sie hie" & _
        "r die vorhandenen Dokument Pfade aktualisieren.")
        '
        'txbEmailSubjectTextReplace
        '
        Me.txbEmailSubjectTextReplace.Location = New System.Drawing.Point(9, 134)
        Me.txbEmailSubjectTextReplace.MaxLength = 250
        Me.txbEmailSubjectTextReplace.Name = "txbEmailSubjectTextReplace"
        Me.txbEmailSubjectTextReplace.Size = New System.Drawing.Size(745, 21)
        Me.txbEmailSubjectTextReplace.TabIndex = 17
        '
        'labSubjectTextReplace
        '
        Me.labSubjectTextReplace.AutoSize = True
        Me.labSubjectTextReplace.Location = New System.Drawing.Point(5, 117)
        Me.labSubjectTextReplace.Name = "labSubjectTextReplace"
        Me.labSubjectTextReplace.Size = New System.Drawing.Size(666, 13)
        Me.labSubjectTextReplace.TabIndex = 16
        Me.labSubjectTextReplace.Text = "Emailbetreff Ersetzungstabelle für allen Sprachen (z.Beispiel Rechnung=Lieferung;B" & _
        "estellung=Auftragsbestätigung)"
        '
        'CheckNotificationReqStandard
        '
        Me.CheckNotificationReqStandard.AutoSize = True
        Me.CheckNotificationReqStandard.Location = New System.Drawing.Point(10, 94)
        Me.CheckNotificationReqStandard.Name = "CheckNotificationReqStandard"
        Me.CheckNotificationReqStandard.Size = New System.Drawing.Size(221, 17)
        Me.CheckNotificationReqStandard.TabIndex = 15
        Me.CheckNotificationReqStandard.Text = "Immer Lesebestätigung anfordern"
        Me.CheckNotificationReqStandard.UseVisualStyleBackColor = True
        '
        'butPdfRootDirOk
        '
        Me.butPdfRootDirOk.Location = New System.Drawing.Point(716, 17)
        Me.butPdfRootDirOk.Name = "butPdfRootDirOk"
        Me.butPdfRootDirOk.Size = New System.Drawing.Size(36, 23)
        Me.butPdfRootDirOk.TabIndex = 4
        Me.butPdfRootDirOk.Text = "..."
        Me.butPdfRootDirOk.UseVisualStyleBackColor = True
        '
        'txbPdfRootDirectory
        '
        Me.txbPdfRootDirectory.Location = New System.Drawing.Point(217, 17)
        Me.txbPdfRootDirectory.Name = "txbPdfRootDirectory"
        Me.txbPdfRootDirectory.Size = New System.Drawing.Size(496, 21)
        Me.txbPdfRootDirectory.TabIndex = 3
        '
        'labPdfRootDirectory
        '
        Me.labPdfRootDirectory.AutoSize = True
        Me.labPdfRootDirectory.Location = New System.Drawing.Point(6, 20)
        Me.labPdfRootDirectory.Name = "labPdfRootDirectory"
        Me.labPdfRootDirectory.Size = New System.Drawing.Size(205, 13)
        Me.labPdfRootDirectory.TabIndex = 2
        Me.labPdfRootDirectory.Text = "Stammordner der PDF Dokumente"
        '
        'CheckPdfEmailActive
        '
        Me.CheckPdfEmailActive.AutoSize = True
        Me.CheckPdfEmailActive.Location = New System.Drawing.Point(10, 71)
        Me.CheckPdfEmailActive.Name = "CheckPdfEmailActive"
        Me.CheckPdfEmailActive.Size = New System.Drawing.Size(413, 17)
        Me.CheckPdfEmailActive.TabIndex = 0
        Me.CheckPdfEmailActive.Text = "nach der Erstellung,  PDF Dokument als Anhang in Email versenden"
        Me.CheckPdfEmailActive.UseVisualStyleBackColor = True
        '
        'GroupImpostEmail
        '
        Me.GroupImpostEmail.Controls.Add(Me.Label4)
        Me.GroupImpostEmail.Controls.Add(Me.ComboImpostDefaultSMTP)
        Me.GroupImpostEmail.Controls.Add(Me.Label12)
        Me.GroupImpostEmail.Controls.Add(Me.ComboSslType)
        Me.GroupImpostEmail.Controls.Add(Me.labInfoTest)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailPort)
        Me.GroupImpostEmail.Controls.Add(Me.labEmailPort)
        Me.GroupImpostEmail.Controls.Add(Me.butEmailTest)
        Me.GroupImpostEmail.Controls.Add(Me.labInfoImpost)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountPwd)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountServer)
        Me.GroupImpostEmail.Controls.Add(Me.labOwnEmailPwd)
        Me.GroupImpostEmail.Controls.Add(Me.labOwnEmailDesc)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountUser)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountDesc)
        Me.GroupImpostEmail.Controls.Add(Me.labOwnEmailUser)
        Me.GroupImpostEmail.Controls.Add(Me.labOwnEmailAddress)
        Me.GroupImpostEmail.Controls.Add(Me.txbEmailAccountAddress)
        Me.GroupImpostEmail.Controls.Add(Me.labOwnEmailServer)
        Me.GroupImpostEmail.Enabled = False
        Me.GroupImpostEmail.Location = New System.Drawing.Point(125, 170)
        Me.GroupImpostEmail.Name = "GroupImpostEmail"
        Me.GroupImpostEmail.Size = New System.Drawing.Size(633, 239)
        Me.GroupImpostEmail.TabIndex = 39
        Me.GroupImpostEmail.TabStop = False
        Me.GroupImpostEmail.Text = "Postausgang"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(404, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 13)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Vorgegebene SSL Einstellungen"
        '
        'ComboImpostDefaultSMTP
        '
        Me.ComboImpostDefaultSMTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboImpostDefaultSMTP.DropDownWidth = 280
        Me.ComboImpostDefaultSMTP.FormattingEnabled = True
        Me.ComboImpostDefaultSMTP.Items.AddRange(New Object() {"SMTPS verschlüsseltes Protokoll Port Nr. 465", "SMTPS verschlüsseltes Protokoll Port Nr. 587", "nicht verschlüsseltes Protokoll Port Nr. 25"})
        Me.ComboImpostDefaultSMTP.Location = New System.Drawing.Point(396, 184)
        Me.ComboImpostDefaultSMTP.Name = "ComboImpostDefaultSMTP"
        Me.ComboImpostDefaultSMTP.Size = New System.Drawing.Size(213, 21)
        Me.ComboImpostDefaultSMTP.TabIndex = 55
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(247, 187)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "SSL Typ"
        '
        'ComboSslType
        '
        Me.ComboSslType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSslType.FormattingEnabled = True
        Me.ComboSslType.Items.AddRange(New Object() {"None", "SSL/TLS", "STARTTLS", "Auto"})
        Me.ComboSslType.Location = New System.Drawing.Point(306, 184)
        Me.ComboSslType.Name = "ComboSslType"
        Me.ComboSslType.Size = New System.Drawing.Size(84, 21)
        Me.ComboSslType.TabIndex = 44
        '
        'labInfoTest
        '
        Me.labInfoTest.Location = New System.Drawing.Point(30, 210)
        Me.labInfoTest.Name = "labInfoTest"
        Me.labInfoTest.Size = New System.Drawing.Size(373, 21)
        Me.labInfoTest.TabIndex = 42
        Me.labInfoTest.Text = "Testen Sie die Einstellungen, bevor Sie diese speichern"
        Me.labInfoTest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbEmailPort
        '
        Me.txbEmailPort.Location = New System.Drawing.Point(132, 184)
        Me.txbEmailPort.Name = "txbEmailPort"
        Me.txbEmailPort.Size = New System.Drawing.Size(56, 21)
        Me.txbEmailPort.TabIndex = 41
        '
        'labEmailPort
        '
        Me.labEmailPort.AutoSize = True
        Me.labEmailPort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labEmailPort.Location = New System.Drawing.Point(30, 187)
        Me.labEmailPort.Name = "labEmailPort"
        Me.labEmailPort.Size = New System.Drawing.Size(49, 13)
        Me.labEmailPort.TabIndex = 40
        Me.labEmailPort.Text = "Port Nr."
        '
        'butEmailTest
        '
        Me.butEmailTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butEmailTest.Location = New System.Drawing.Point(483, 211)
        Me.butEmailTest.Name = "butEmailTest"
        Me.butEmailTest.Size = New System.Drawing.Size(126, 23)
        Me.butEmailTest.TabIndex = 39
        Me.butEmailTest.Text = "Email Sendetest"
        Me.butEmailTest.UseVisualStyleBackColor = True
        '
        'labInfoImpost
        '
        Me.labInfoImpost.Dock = System.Windows.Forms.DockStyle.Top
        Me.labInfoImpost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoImpost.Location = New System.Drawing.Point(3, 17)
        Me.labInfoImpost.Name = "labInfoImpost"
        Me.labInfoImpost.Size = New System.Drawing.Size(627, 32)
        Me.labInfoImpost.TabIndex = 0
        Me.labInfoImpost.Text = "Geben Sie hier Ihre Emaildaten für den Postausgang an" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(übernehme die Einstellungen vom standar" & _
        "d Emailprogramm z.B. Outlook oder Thunderbird)"
        Me.labInfoImpost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbEmailAccountPwd
        '
        Me.txbEmailAccountPwd.Location = New System.Drawing.Point(132, 157)
        Me.txbEmailAccountPwd.Name = "txbEmailAccountPwd"
        Me.txbEmailAccountPwd.Size = New System.Drawing.Size(258, 21)
        Me.txbEmailAccountPwd.TabIndex = 38
        Me.txbEmailAccountPwd.UseSystemPasswordChar = True
        '
        'txbEmailAccountServer
        '
        Me.txbEmailAccountServer.Location = New System.Drawing.Point(132, 105)
        Me.txbEmailAccountServer.Name = "txbEmailAccountServer"
        Me.txbEmailAccountServer.Size = New System.Drawing.Size(258, 21)
        Me.txbEmailAccountServer.TabIndex = 34
        '
        'labOwnEmailPwd
        '
        Me.labOwnEmailPwd.AutoSize = True
        Me.labOwnEmailPwd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailPwd.Location = New System.Drawing.Point(30, 160)
        Me.labOwnEmailPwd.Name = "labOwnEmailPwd"
        Me.labOwnEmailPwd.Size = New System.Drawing.Size(58, 13)
        Me.labOwnEmailPwd.TabIndex = 37
        Me.labOwnEmailPwd.Text = "Passwort"
        '
        'labOwnEmailDesc
        '
        Me.labOwnEmailDesc.AutoSize = True
        Me.labOwnEmailDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailDesc.Location = New System.Drawing.Point(30, 56)
        Me.labOwnEmailDesc.Name = "labOwnEmailDesc"
        Me.labOwnEmailDesc.Size = New System.Drawing.Size(84, 13)
        Me.labOwnEmailDesc.TabIndex = 29
        Me.labOwnEmailDesc.Text = "Beschreibung"
        '
        'txbEmailAccountUser
        '
        Me.txbEmailAccountUser.Location = New System.Drawing.Point(132, 131)
        Me.txbEmailAccountUser.Name = "txbEmailAccountUser"
        Me.txbEmailAccountUser.Size = New System.Drawing.Size(258, 21)
        Me.txbEmailAccountUser.TabIndex = 36
        '
        'txbEmailAccountDesc
        '
        Me.txbEmailAccountDesc.Location = New System.Drawing.Point(132, 53)
        Me.txbEmailAccountDesc.Name = "txbEmailAccountDesc"
        Me.txbEmailAccountDesc.Size = New System.Drawing.Size(477, 21)
        Me.txbEmailAccountDesc.TabIndex = 30
        '
        'labOwnEmailUser
        '
        Me.labOwnEmailUser.AutoSize = True
        Me.labOwnEmailUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailUser.Location = New System.Drawing.Point(30, 134)
        Me.labOwnEmailUser.Name = "labOwnEmailUser"
        Me.labOwnEmailUser.Size = New System.Drawing.Size(72, 13)
        Me.labOwnEmailUser.TabIndex = 35
        Me.labOwnEmailUser.Text = "Kontoname"
        '
        'labOwnEmailAddress
        '
        Me.labOwnEmailAddress.AutoSize = True
        Me.labOwnEmailAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailAddress.Location = New System.Drawing.Point(30, 82)
        Me.labOwnEmailAddress.Name = "labOwnEmailAddress"
        Me.labOwnEmailAddress.Size = New System.Drawing.Size(83, 13)
        Me.labOwnEmailAddress.TabIndex = 31
        Me.labOwnEmailAddress.Text = "Emailadresse"
        '
        'txbEmailAccountAddress
        '
        Me.txbEmailAccountAddress.Location = New System.Drawing.Point(132, 79)
        Me.txbEmailAccountAddress.Name = "txbEmailAccountAddress"
        Me.txbEmailAccountAddress.Size = New System.Drawing.Size(258, 21)
        Me.txbEmailAccountAddress.TabIndex = 32
        '
        'labOwnEmailServer
        '
        Me.labOwnEmailServer.AutoSize = True
        Me.labOwnEmailServer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labOwnEmailServer.Location = New System.Drawing.Point(30, 108)
        Me.labOwnEmailServer.Name = "labOwnEmailServer"
        Me.labOwnEmailServer.Size = New System.Drawing.Size(81, 13)
        Me.labOwnEmailServer.TabIndex = 33
        Me.labOwnEmailServer.Text = "SMTP Server"
        '
        'TabEmailSignature
        '
        Me.TabEmailSignature.BackColor = System.Drawing.Color.Gray
        Me.TabEmailSignature.Controls.Add(Me.LinkSignatureImageBack)
        Me.TabEmailSignature.Controls.Add(Me.GroupInsegnaSignature)
        Me.TabEmailSignature.Controls.Add(Me.Label5)
        Me.TabEmailSignature.Controls.Add(Me.butSaveSignatureImage)
        Me.TabEmailSignature.Controls.Add(Me.labInfoLogo)
        Me.TabEmailSignature.Controls.Add(Me.PibSignatureImage)
        Me.TabEmailSignature.Controls.Add(Me.Label3)
        Me.TabEmailSignature.Controls.Add(Me.ComboOperatore)
        Me.TabEmailSignature.Location = New System.Drawing.Point(4, 22)
        Me.TabEmailSignature.Name = "TabEmailSignature"
        Me.TabEmailSignature.Padding = New System.Windows.Forms.Padding(3)
        Me.TabEmailSignature.Size = New System.Drawing.Size(814, 515)
        Me.TabEmailSignature.TabIndex = 2
        Me.TabEmailSignature.Text = "Email Signatur"
        '
        'LinkSignatureImageBack
        '
        Me.LinkSignatureImageBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkSignatureImageBack.AutoSize = True
        Me.LinkSignatureImageBack.Location = New System.Drawing.Point(680, 439)
        Me.LinkSignatureImageBack.Name = "LinkSignatureImageBack"
        Me.LinkSignatureImageBack.Size = New System.Drawing.Size(120, 13)
        Me.LinkSignatureImageBack.TabIndex = 45
        Me.LinkSignatureImageBack.TabStop = True
        Me.LinkSignatureImageBack.Text = "zum E-Mail-Versand"
        '
        'GroupInsegnaSignature
        '
        Me.GroupInsegnaSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupInsegnaSignature.Controls.Add(Me.pibLogoInsegnaSignature)
        Me.GroupInsegnaSignature.Controls.Add(Me.ComboInsegnaLayoutSignature)
        Me.GroupInsegnaSignature.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupInsegnaSignature.Location = New System.Drawing.Point(686, 79)
        Me.GroupInsegnaSignature.Name = "GroupInsegnaSignature"
        Me.GroupInsegnaSignature.Size = New System.Drawing.Size(114, 78)
        Me.GroupInsegnaSignature.TabIndex = 44
        Me.GroupInsegnaSignature.TabStop = False
        Me.GroupInsegnaSignature.Text = "Firmenschild"
        '
        'pibLogoInsegnaSignature
        '
        Me.pibLogoInsegnaSignature.Location = New System.Drawing.Point(12, 47)
        Me.pibLogoInsegnaSignature.Name = "pibLogoInsegnaSignature"
        Me.pibLogoInsegnaSignature.Size = New System.Drawing.Size(90, 21)
        Me.pibLogoInsegnaSignature.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibLogoInsegnaSignature.TabIndex = 25
        Me.pibLogoInsegnaSignature.TabStop = False
        '
        'ComboInsegnaLayoutSignature
        '
        Me.ComboInsegnaLayoutSignature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboInsegnaLayoutSignature.FormattingEnabled = True
        Me.ComboInsegnaLayoutSignature.Location = New System.Drawing.Point(12, 20)
        Me.ComboInsegnaLayoutSignature.Name = "ComboInsegnaLayoutSignature"
        Me.ComboInsegnaLayoutSignature.Size = New System.Drawing.Size(90, 21)
        Me.ComboInsegnaLayoutSignature.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboInsegnaLayoutSignature, "bestimme Dokumentlayout und Firmenschild")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Gray
        Me.Label5.ForeColor = System.Drawing.Color.Yellow
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(15, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(603, 39)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'butSaveSignatureImage
        '
        Me.butSaveSignatureImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSaveSignatureImage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butSaveSignatureImage.Location = New System.Drawing.Point(636, 462)
        Me.butSaveSignatureImage.Name = "butSaveSignatureImage"
        Me.butSaveSignatureImage.Size = New System.Drawing.Size(164, 39)
        Me.butSaveSignatureImage.TabIndex = 10
        Me.butSaveSignatureImage.Text = "Signatur übernehmen + speichern"
        Me.butSaveSignatureImage.UseVisualStyleBackColor = True
        '
        'labInfoLogo
        '
        Me.labInfoLogo.BackColor = System.Drawing.Color.Gray
        Me.labInfoLogo.ForeColor = System.Drawing.Color.Yellow
        Me.labInfoLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labInfoLogo.Location = New System.Drawing.Point(15, 456)
        Me.labInfoLogo.Name = "labInfoLogo"
        Me.labInfoLogo.Size = New System.Drawing.Size(603, 39)
        Me.labInfoLogo.TabIndex = 9
        Me.labInfoLogo.Text = resources.GetString("labInfoLogo.Text")
        '
        'PibSignatureImage
        '
        Me.PibSignatureImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PibSignatureImage.Location = New System.Drawing.Point(18, 52)
        Me.PibSignatureImage.Name = "PibSignatureImage"
        Me.PibSignatureImage.Size = New System.Drawing.Size(600, 400)
        Me.PibSignatureImage.TabIndex = 8
        Me.PibSignatureImage.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label3.Location = New System.Drawing.Point(683, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Operatoren"
        '
        'ComboOperatore
        '
        Me.ComboOperatore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboOperatore.DataSource = Me.TabOperatoriBindingSource
        Me.ComboOperatore.DisplayMember = "ID"
        Me.ComboOperatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOperatore.Location = New System.Drawing.Point(686, 52)
        Me.ComboOperatore.Name = "ComboOperatore"
        Me.ComboOperatore.Size = New System.Drawing.Size(114, 21)
        Me.ComboOperatore.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.ComboOperatore, "Operator")
        Me.ComboOperatore.ValueMember = "ID"
        '
        'TabOperatoriBindingSource
        '
        Me.TabOperatoriBindingSource.DataMember = "TabOperatori"
        Me.TabOperatoriBindingSource.DataSource = Me.DsEmail
        '
        'DsEmail
        '
        Me.DsEmail.DataSetName = "dsEmail"
        Me.DsEmail.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsEmail.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=SIMODEV11;Initial Catalog=Simosoft1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButSalva, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(822, 29)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButSalva
        '
        Me.ToolStripButSalva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButSalva.Image = CType(resources.GetObject("ToolStripButSalva.Image"), System.Drawing.Image)
        Me.ToolStripButSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButSalva.Name = "ToolStripButSalva"
        Me.ToolStripButSalva.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButSalva.Text = "ToolStripButton2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(26, 26)
        Me.ToolStripButton1.Text = "Simoart Postausgang"
        '
        'ImageListInsegna
        '
        Me.ImageListInsegna.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageListInsegna.ImageSize = New System.Drawing.Size(80, 24)
        Me.ImageListInsegna.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabCauPartiTableAdapter
        '
        Me.TabCauPartiTableAdapter.ClearBeforeFill = True
        '
        'EmailTextTableAdapter
        '
        Me.EmailTextTableAdapter.ClearBeforeFill = True
        '
        'EmailDocTableAdapter
        '
        Me.EmailDocTableAdapter.ClearBeforeFill = True
        '
        'TabOperatoriTableAdapter
        '
        Me.TabOperatoriTableAdapter.ClearBeforeFill = True
        '
        'OpenFileImage
        '
        Me.OpenFileImage.FileName = "OpenFileDialog1"
        '
        'LinkPDFCreator
        '
        Me.LinkPDFCreator.AutoSize = True
        Me.LinkPDFCreator.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkPDFCreator.Location = New System.Drawing.Point(15, 484)
        Me.LinkPDFCreator.Name = "LinkPDFCreator"
        Me.LinkPDFCreator.Size = New System.Drawing.Size(432, 13)
        Me.LinkPDFCreator.TabIndex = 45
        Me.LinkPDFCreator.TabStop = True
        Me.LinkPDFCreator.Text = "https://www.belvevik.it/InternetDownload/Tools/PDFCreator-5_2_2_setup.exe"
        '
        'labInfoCreaPDF
        '
        Me.labInfoCreaPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labInfoCreaPDF.AutoSize = True
        Me.labInfoCreaPDF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoCreaPDF.Location = New System.Drawing.Point(15, 470)
        Me.labInfoCreaPDF.Name = "labInfoCreaPDF"
        Me.labInfoCreaPDF.Size = New System.Drawing.Size(598, 13)
        Me.labInfoCreaPDF.TabIndex = 44
        Me.labInfoCreaPDF.Text = "Vorausetzung für die Erstellung von PDF-Dateien ist die Installation von PDFCreato" & _
    "r in der version 5.2.2"
        '
        'EmailTextForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 569)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmailTextForm"
        Me.Text = "Email"
        Me.TabControl1.ResumeLayout(False)
        Me.TabEmailText.ResumeLayout(False)
        Me.TabEmailText.PerformLayout()
        Me.PanelReportFattAllegati.ResumeLayout(False)
        CType(Me.DataGridVEmailText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabCauPartiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailTextBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabImpostazioni.ResumeLayout(False)
        Me.TabImpostazioni.PerformLayout()
        Me.GroupInsegna.ResumeLayout(False)
        CType(Me.pibLogoInsegna, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupImpost.ResumeLayout(False)
        Me.GroupImpost.PerformLayout()
        Me.GroupImpostEmail.ResumeLayout(False)
        Me.GroupImpostEmail.PerformLayout()
        Me.TabEmailSignature.ResumeLayout(False)
        Me.TabEmailSignature.PerformLayout()
        Me.GroupInsegnaSignature.ResumeLayout(False)
        CType(Me.pibLogoInsegnaSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PibSignatureImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabOperatoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabEmailText As System.Windows.Forms.TabPage
    Friend WithEvents txbCurrentText As System.Windows.Forms.TextBox
    Friend WithEvents DataGridVEmailText As System.Windows.Forms.DataGridView
    Friend WithEvents TabImpostazioni As System.Windows.Forms.TabPage
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents DsEmail1 As EmailPdfDoc.dsEmail
    Friend WithEvents TabCauPartiTableAdapter As EmailPdfDoc.dsEmailTableAdapters.TabCauPartiTableAdapter
    Friend WithEvents EmailTextBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EmailTextTableAdapter As EmailPdfDoc.dsEmailTableAdapters.EmailTextTableAdapter
    Friend WithEvents butStandardText As System.Windows.Forms.Button
    Friend WithEvents butSelectOk As System.Windows.Forms.Button
    Friend WithEvents labInfoImpost As System.Windows.Forms.Label
    Friend WithEvents GroupImpostEmail As System.Windows.Forms.GroupBox
    Friend WithEvents txbEmailAccountPwd As System.Windows.Forms.TextBox
    Friend WithEvents txbEmailAccountServer As System.Windows.Forms.TextBox
    Friend WithEvents labOwnEmailPwd As System.Windows.Forms.Label
    Friend WithEvents labOwnEmailDesc As System.Windows.Forms.Label
    Friend WithEvents txbEmailAccountUser As System.Windows.Forms.TextBox
    Friend WithEvents txbEmailAccountDesc As System.Windows.Forms.TextBox
    Friend WithEvents labOwnEmailUser As System.Windows.Forms.Label
    Friend WithEvents labOwnEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txbEmailAccountAddress As System.Windows.Forms.TextBox
    Friend WithEvents labOwnEmailServer As System.Windows.Forms.Label
    Friend WithEvents butEmailTest As System.Windows.Forms.Button
    Friend WithEvents GroupImpost As System.Windows.Forms.GroupBox
    Friend WithEvents CheckPdfEmailActive As System.Windows.Forms.CheckBox
    Friend WithEvents butSalvaImpost As System.Windows.Forms.Button
    Friend WithEvents butPdfRootDirOk As System.Windows.Forms.Button
    Friend WithEvents txbPdfRootDirectory As System.Windows.Forms.TextBox
    Friend WithEvents labPdfRootDirectory As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabCauPartiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EmailDocTableAdapter As EmailPdfDoc.dsEmailTableAdapters.EmailDocTableAdapter
    Friend WithEvents butShowPdf As System.Windows.Forms.Button
    Friend WithEvents txbIndirizzoA As System.Windows.Forms.TextBox
    Friend WithEvents labIndirizzoA As System.Windows.Forms.Label
    Friend WithEvents LabAllegato As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents labInfoImpostazioni As System.Windows.Forms.Label
    Friend WithEvents txbEmailPort As System.Windows.Forms.TextBox
    Friend WithEvents labEmailPort As System.Windows.Forms.Label
    Friend WithEvents labInfoTest As System.Windows.Forms.Label
    Friend WithEvents CauPartiComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TextDeuDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextItaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextEngDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextEspDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextFraDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PdfDirNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txbSubject As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckNotificationRequest As System.Windows.Forms.CheckBox
    Friend WithEvents CheckNotificationReqStandard As System.Windows.Forms.CheckBox
    Friend WithEvents labInfoMoreRecipient As System.Windows.Forms.Label
    Friend WithEvents txbEmailSubjectTextReplace As System.Windows.Forms.TextBox
    Friend WithEvents labSubjectTextReplace As System.Windows.Forms.Label
    Friend WithEvents butPdfNewDirOk As System.Windows.Forms.Button
    Friend WithEvents txbPdfNewDirectory As System.Windows.Forms.TextBox
    Friend WithEvents labPdfNewDirectory As System.Windows.Forms.Label
    Friend WithEvents GroupInsegna As System.Windows.Forms.GroupBox
    Friend WithEvents pibLogoInsegna As System.Windows.Forms.PictureBox
    Friend WithEvents ComboInsegnaLayout As System.Windows.Forms.ComboBox
    Friend WithEvents ImageListInsegna As System.Windows.Forms.ImageList
    Friend WithEvents CheckSollecitiAddPdfFatture As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboSslType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboImpostDefaultSMTP As System.Windows.Forms.ComboBox
    Friend WithEvents butPdfNewRootDirOk As System.Windows.Forms.Button
    Friend WithEvents PanelReportFattAllegati As System.Windows.Forms.Panel
    Friend WithEvents ListBoxResult As System.Windows.Forms.ListBox
    Friend WithEvents TabEmailSignature As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboOperatore As System.Windows.Forms.ComboBox
    Friend WithEvents PibSignatureImage As System.Windows.Forms.PictureBox
    Friend WithEvents labInfoLogo As System.Windows.Forms.Label
    Friend WithEvents TabOperatoriTableAdapter As EmailPdfDoc.dsEmailTableAdapters.TabOperatoriTableAdapter
    Friend WithEvents TabOperatoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsEmail As EmailPdfDoc.dsEmail
    Friend WithEvents OpenFileImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents butSaveSignatureImage As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupInsegnaSignature As System.Windows.Forms.GroupBox
    Friend WithEvents pibLogoInsegnaSignature As System.Windows.Forms.PictureBox
    Friend WithEvents ComboInsegnaLayoutSignature As System.Windows.Forms.ComboBox
    Friend WithEvents CheckSigantureImage As System.Windows.Forms.CheckBox
    Friend WithEvents LinkSignatureImageGo As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSignatureImageBack As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkPDFCreator As System.Windows.Forms.LinkLabel
    Friend WithEvents labInfoCreaPDF As System.Windows.Forms.Label
End Class
