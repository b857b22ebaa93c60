<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaListini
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaListini))
        Me.GroupLayout = New System.Windows.Forms.GroupBox()
        Me.butExport = New System.Windows.Forms.Button()
        Me.labSelLingua = New System.Windows.Forms.Label()
        Me.CheckedListLingue = New System.Windows.Forms.CheckedListBox()
        Me.butPreviewPriceList = New System.Windows.Forms.Button()
        Me.butPrtPriceList = New System.Windows.Forms.Button()
        Me.CheckShowBordi = New System.Windows.Forms.CheckBox()
        Me.GroupLayoutOptions = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericFontH = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericPrezziW = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericPrezziHeaderW = New System.Windows.Forms.NumericUpDown()
        Me.CheckNoPageNbr = New System.Windows.Forms.CheckBox()
        Me.butStandardLayoutOptions = New System.Windows.Forms.Button()
        Me.GroupColori = New System.Windows.Forms.GroupBox()
        Me.butSalvaColori = New System.Windows.Forms.Button()
        Me.txbColorTPCaption = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuForeColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuBackColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.txbColorTPColHeader = New System.Windows.Forms.TextBox()
        Me.txbColorTPRowHeader = New System.Windows.Forms.TextBox()
        Me.butListini = New System.Windows.Forms.Button()
        Me.butSalvaStandard = New System.Windows.Forms.Button()
        Me.RadioMisInch = New System.Windows.Forms.RadioButton()
        Me.RadioMisCm = New System.Windows.Forms.RadioButton()
        Me.ComboAnno = New System.Windows.Forms.ComboBox()
        Me.labSelAnno = New System.Windows.Forms.Label()
        Me.ComboListePrezzi = New System.Windows.Forms.ComboBox()
        Me.TabListePrezziBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsPrezzi1 = New dsPrezzi()
        Me.labListePrezzi = New System.Windows.Forms.Label()
        Me.ComboListino = New System.Windows.Forms.ComboBox()
        Me.ListiniBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.labSelListino = New System.Windows.Forms.Label()
        Me.GroupComposizione = New System.Windows.Forms.GroupBox()
        Me.DataGridVListiniDetail = New System.Windows.Forms.DataGridView()
        Me.OrdineDGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoDGVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabArtGruppiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MisIDDGVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabMisureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FotoColIDDGVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FotoResolutionDGVComboBoxColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FotoZoomDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FontDGVTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpzioniDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ListiniDetailBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.butListiniDetail = New System.Windows.Forms.Button()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daTabListePrezzi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daListini = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daListiniDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daTabMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daTabColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.daSelPrezziQuery = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.daSelPrezziShop = New System.Data.SqlClient.SqlDataAdapter()
        Me.DataViewSelPrezziShop = New System.Data.DataView()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.GroupLayout.SuspendLayout()
        Me.GroupLayoutOptions.SuspendLayout()
        CType(Me.NumericFontH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericPrezziW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericPrezziHeaderW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupColori.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.TabListePrezziBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListiniBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupComposizione.SuspendLayout()
        CType(Me.DataGridVListiniDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabMisureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListiniDetailBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewSelPrezziShop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupLayout
        '
        Me.GroupLayout.BackColor = System.Drawing.SystemColors.ControlDark
        Me.GroupLayout.Controls.Add(Me.butExport)
        Me.GroupLayout.Controls.Add(Me.labSelLingua)
        Me.GroupLayout.Controls.Add(Me.CheckedListLingue)
        Me.GroupLayout.Controls.Add(Me.butPreviewPriceList)
        Me.GroupLayout.Controls.Add(Me.butPrtPriceList)
        Me.GroupLayout.Controls.Add(Me.CheckShowBordi)
        Me.GroupLayout.Controls.Add(Me.GroupLayoutOptions)
        Me.GroupLayout.Controls.Add(Me.GroupColori)
        Me.GroupLayout.Controls.Add(Me.butListini)
        Me.GroupLayout.Controls.Add(Me.butSalvaStandard)
        Me.GroupLayout.Controls.Add(Me.RadioMisInch)
        Me.GroupLayout.Controls.Add(Me.RadioMisCm)
        Me.GroupLayout.Controls.Add(Me.ComboAnno)
        Me.GroupLayout.Controls.Add(Me.labSelAnno)
        Me.GroupLayout.Controls.Add(Me.ComboListePrezzi)
        Me.GroupLayout.Controls.Add(Me.labListePrezzi)
        Me.GroupLayout.Controls.Add(Me.ComboListino)
        Me.GroupLayout.Controls.Add(Me.labSelListino)
        Me.GroupLayout.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupLayout.Location = New System.Drawing.Point(0, 0)
        Me.GroupLayout.Name = "GroupLayout"
        Me.GroupLayout.Size = New System.Drawing.Size(248, 610)
        Me.GroupLayout.TabIndex = 0
        Me.GroupLayout.TabStop = False
        Me.GroupLayout.Text = "Preislistenlayout"
        '
        'butExport
        '
        Me.butExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butExport.BackColor = System.Drawing.Color.Silver
        Me.butExport.BackgroundImage = CType(resources.GetObject("butExport.BackgroundImage"), System.Drawing.Image)
        Me.butExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butExport.Location = New System.Drawing.Point(169, 569)
        Me.butExport.Name = "butExport"
        Me.butExport.Size = New System.Drawing.Size(32, 32)
        Me.butExport.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.butExport, "Export Preisliste in Bilder und Preistabellen")
        Me.butExport.UseVisualStyleBackColor = True
        '
        'labSelLingua
        '
        Me.labSelLingua.AutoSize = True
        Me.labSelLingua.Location = New System.Drawing.Point(7, 168)
        Me.labSelLingua.Name = "labSelLingua"
        Me.labSelLingua.Size = New System.Drawing.Size(134, 13)
        Me.labSelLingua.TabIndex = 56
        Me.labSelLingua.Text = "4. wähle die Sprachen"
        '
        'CheckedListLingue
        '
        Me.CheckedListLingue.CheckOnClick = True
        Me.CheckedListLingue.FormattingEnabled = True
        Me.CheckedListLingue.Items.AddRange(New Object() {"Deutsch", "Italiano", "English", "Espanol", "Francaise"})
        Me.CheckedListLingue.Location = New System.Drawing.Point(10, 184)
        Me.CheckedListLingue.Name = "CheckedListLingue"
        Me.CheckedListLingue.Size = New System.Drawing.Size(229, 84)
        Me.CheckedListLingue.TabIndex = 55
        '
        'butPreviewPriceList
        '
        Me.butPreviewPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPreviewPriceList.BackColor = System.Drawing.Color.Silver
        Me.butPreviewPriceList.BackgroundImage = CType(resources.GetObject("butPreviewPriceList.BackgroundImage"), System.Drawing.Image)
        Me.butPreviewPriceList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPreviewPriceList.Location = New System.Drawing.Point(131, 569)
        Me.butPreviewPriceList.Name = "butPreviewPriceList"
        Me.butPreviewPriceList.Size = New System.Drawing.Size(32, 32)
        Me.butPreviewPriceList.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.butPreviewPriceList, "Preislisten Vorschau")
        Me.butPreviewPriceList.UseVisualStyleBackColor = True
        '
        'butPrtPriceList
        '
        Me.butPrtPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPrtPriceList.BackColor = System.Drawing.Color.Silver
        Me.butPrtPriceList.BackgroundImage = CType(resources.GetObject("butPrtPriceList.BackgroundImage"), System.Drawing.Image)
        Me.butPrtPriceList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPrtPriceList.Location = New System.Drawing.Point(207, 569)
        Me.butPrtPriceList.Name = "butPrtPriceList"
        Me.butPrtPriceList.Size = New System.Drawing.Size(32, 32)
        Me.butPrtPriceList.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.butPrtPriceList, "Drucke Preisliste")
        Me.butPrtPriceList.UseVisualStyleBackColor = True
        '
        'CheckShowBordi
        '
        Me.CheckShowBordi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckShowBordi.AutoSize = True
        Me.CheckShowBordi.Location = New System.Drawing.Point(10, 584)
        Me.CheckShowBordi.Name = "CheckShowBordi"
        Me.CheckShowBordi.Size = New System.Drawing.Size(96, 17)
        Me.CheckShowBordi.TabIndex = 52
        Me.CheckShowBordi.Text = "ShowBorder"
        Me.CheckShowBordi.UseVisualStyleBackColor = True
        '
        'GroupLayoutOptions
        '
        Me.GroupLayoutOptions.Controls.Add(Me.Label3)
        Me.GroupLayoutOptions.Controls.Add(Me.NumericFontH)
        Me.GroupLayoutOptions.Controls.Add(Me.Label2)
        Me.GroupLayoutOptions.Controls.Add(Me.NumericPrezziW)
        Me.GroupLayoutOptions.Controls.Add(Me.Label1)
        Me.GroupLayoutOptions.Controls.Add(Me.NumericPrezziHeaderW)
        Me.GroupLayoutOptions.Controls.Add(Me.CheckNoPageNbr)
        Me.GroupLayoutOptions.Controls.Add(Me.butStandardLayoutOptions)
        Me.GroupLayoutOptions.Location = New System.Drawing.Point(6, 297)
        Me.GroupLayoutOptions.Name = "GroupLayoutOptions"
        Me.GroupLayoutOptions.Size = New System.Drawing.Size(233, 109)
        Me.GroupLayoutOptions.TabIndex = 51
        Me.GroupLayoutOptions.TabStop = False
        Me.GroupLayoutOptions.Text = "Layout Optionen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Standard-Zeilenhöhe"
        Me.ToolTip1.SetToolTip(Me.Label3, "Höhe in Fonthöhen")
        '
        'NumericFontH
        '
        Me.NumericFontH.DecimalPlaces = 1
        Me.NumericFontH.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericFontH.Location = New System.Drawing.Point(176, 61)
        Me.NumericFontH.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericFontH.Minimum = New Decimal(New Integer() {9, 0, 0, 65536})
        Me.NumericFontH.Name = "NumericFontH"
        Me.NumericFontH.Size = New System.Drawing.Size(51, 21)
        Me.NumericFontH.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.NumericFontH, "Höhe in Fonthöhen")
        Me.NumericFontH.Value = New Decimal(New Integer() {11, 0, 0, 65536})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 13)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Standardbreite Preis Spalte"
        Me.ToolTip1.SetToolTip(Me.Label2, "Breite in Fonthöhen")
        '
        'NumericPrezziW
        '
        Me.NumericPrezziW.DecimalPlaces = 1
        Me.NumericPrezziW.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericPrezziW.Location = New System.Drawing.Point(176, 38)
        Me.NumericPrezziW.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericPrezziW.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericPrezziW.Name = "NumericPrezziW"
        Me.NumericPrezziW.Size = New System.Drawing.Size(51, 21)
        Me.NumericPrezziW.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.NumericPrezziW, "Breite in Fonthöhen")
        Me.NumericPrezziW.Value = New Decimal(New Integer() {55, 0, 0, 65536})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Standardbreite Mass Spalte"
        Me.ToolTip1.SetToolTip(Me.Label1, "Breite in Fonthöhen")
        '
        'NumericPrezziHeaderW
        '
        Me.NumericPrezziHeaderW.DecimalPlaces = 1
        Me.NumericPrezziHeaderW.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericPrezziHeaderW.Location = New System.Drawing.Point(176, 15)
        Me.NumericPrezziHeaderW.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericPrezziHeaderW.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericPrezziHeaderW.Name = "NumericPrezziHeaderW"
        Me.NumericPrezziHeaderW.Size = New System.Drawing.Size(51, 21)
        Me.NumericPrezziHeaderW.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.NumericPrezziHeaderW, "Breite in Fonthöhen")
        Me.NumericPrezziHeaderW.Value = New Decimal(New Integer() {45, 0, 0, 65536})
        '
        'CheckNoPageNbr
        '
        Me.CheckNoPageNbr.AutoSize = True
        Me.CheckNoPageNbr.Location = New System.Drawing.Point(6, 86)
        Me.CheckNoPageNbr.Name = "CheckNoPageNbr"
        Me.CheckNoPageNbr.Size = New System.Drawing.Size(149, 17)
        Me.CheckNoPageNbr.TabIndex = 37
        Me.CheckNoPageNbr.Text = "Seitennummern auslassen"
        '
        'butStandardLayoutOptions
        '
        Me.butStandardLayoutOptions.BackColor = System.Drawing.Color.Silver
        Me.butStandardLayoutOptions.Location = New System.Drawing.Point(176, 176)
        Me.butStandardLayoutOptions.Name = "butStandardLayoutOptions"
        Me.butStandardLayoutOptions.Size = New System.Drawing.Size(88, 23)
        Me.butStandardLayoutOptions.TabIndex = 36
        Me.butStandardLayoutOptions.Text = "als standard"
        Me.butStandardLayoutOptions.UseVisualStyleBackColor = False
        '
        'GroupColori
        '
        Me.GroupColori.Controls.Add(Me.butSalvaColori)
        Me.GroupColori.Controls.Add(Me.txbColorTPCaption)
        Me.GroupColori.Controls.Add(Me.txbColorTPColHeader)
        Me.GroupColori.Controls.Add(Me.txbColorTPRowHeader)
        Me.GroupColori.Location = New System.Drawing.Point(6, 441)
        Me.GroupColori.Name = "GroupColori"
        Me.GroupColori.Size = New System.Drawing.Size(233, 122)
        Me.GroupColori.TabIndex = 50
        Me.GroupColori.TabStop = False
        Me.GroupColori.Text = "Farben"
        '
        'butSalvaColori
        '
        Me.butSalvaColori.Location = New System.Drawing.Point(7, 91)
        Me.butSalvaColori.Name = "butSalvaColori"
        Me.butSalvaColori.Size = New System.Drawing.Size(220, 23)
        Me.butSalvaColori.TabIndex = 49
        Me.butSalvaColori.Text = "Farbeneinstellung speichern"
        Me.butSalvaColori.UseVisualStyleBackColor = True
        '
        'txbColorTPCaption
        '
        Me.txbColorTPCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.txbColorTPCaption.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txbColorTPCaption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbColorTPCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.txbColorTPCaption.Location = New System.Drawing.Point(8, 16)
        Me.txbColorTPCaption.Name = "txbColorTPCaption"
        Me.txbColorTPCaption.ReadOnly = True
        Me.txbColorTPCaption.Size = New System.Drawing.Size(219, 21)
        Me.txbColorTPCaption.TabIndex = 37
        Me.txbColorTPCaption.Text = "Preistab. Artikelbeschreibung"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuForeColor, Me.ToolStripMenuBackColor})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(172, 48)
        '
        'ToolStripMenuForeColor
        '
        Me.ToolStripMenuForeColor.Name = "ToolStripMenuForeColor"
        Me.ToolStripMenuForeColor.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuForeColor.Text = "Font Farbe"
        '
        'ToolStripMenuBackColor
        '
        Me.ToolStripMenuBackColor.Name = "ToolStripMenuBackColor"
        Me.ToolStripMenuBackColor.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuBackColor.Text = "Hintergrund Farbe"
        '
        'txbColorTPColHeader
        '
        Me.txbColorTPColHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.txbColorTPColHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txbColorTPColHeader.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbColorTPColHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txbColorTPColHeader.Location = New System.Drawing.Point(8, 40)
        Me.txbColorTPColHeader.Name = "txbColorTPColHeader"
        Me.txbColorTPColHeader.ReadOnly = True
        Me.txbColorTPColHeader.Size = New System.Drawing.Size(219, 21)
        Me.txbColorTPColHeader.TabIndex = 36
        Me.txbColorTPColHeader.Text = "Preistabelle Spaltenkopf"
        '
        'txbColorTPRowHeader
        '
        Me.txbColorTPRowHeader.BackColor = System.Drawing.Color.LightGray
        Me.txbColorTPRowHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txbColorTPRowHeader.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbColorTPRowHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txbColorTPRowHeader.Location = New System.Drawing.Point(8, 64)
        Me.txbColorTPRowHeader.Name = "txbColorTPRowHeader"
        Me.txbColorTPRowHeader.ReadOnly = True
        Me.txbColorTPRowHeader.Size = New System.Drawing.Size(219, 21)
        Me.txbColorTPRowHeader.TabIndex = 34
        Me.txbColorTPRowHeader.Text = "Preistabelle Zeilenkopf"
        '
        'butListini
        '
        Me.butListini.BackColor = System.Drawing.Color.LawnGreen
        Me.butListini.Location = New System.Drawing.Point(10, 20)
        Me.butListini.Name = "butListini"
        Me.butListini.Size = New System.Drawing.Size(229, 23)
        Me.butListini.TabIndex = 49
        Me.butListini.Text = "Tabelle Preislistenlayout"
        Me.butListini.UseVisualStyleBackColor = False
        '
        'butSalvaStandard
        '
        Me.butSalvaStandard.Location = New System.Drawing.Point(6, 412)
        Me.butSalvaStandard.Name = "butSalvaStandard"
        Me.butSalvaStandard.Size = New System.Drawing.Size(233, 23)
        Me.butSalvaStandard.TabIndex = 48
        Me.butSalvaStandard.Text = "Einstellungen als Standard speichern"
        Me.butSalvaStandard.UseVisualStyleBackColor = True
        '
        'RadioMisInch
        '
        Me.RadioMisInch.AutoSize = True
        Me.RadioMisInch.Location = New System.Drawing.Point(134, 274)
        Me.RadioMisInch.Name = "RadioMisInch"
        Me.RadioMisInch.Size = New System.Drawing.Size(103, 17)
        Me.RadioMisInch.TabIndex = 47
        Me.RadioMisInch.TabStop = True
        Me.RadioMisInch.Text = "Masse in Inch"
        Me.RadioMisInch.UseVisualStyleBackColor = True
        '
        'RadioMisCm
        '
        Me.RadioMisCm.AutoSize = True
        Me.RadioMisCm.Location = New System.Drawing.Point(13, 274)
        Me.RadioMisCm.Name = "RadioMisCm"
        Me.RadioMisCm.Size = New System.Drawing.Size(98, 17)
        Me.RadioMisCm.TabIndex = 46
        Me.RadioMisCm.TabStop = True
        Me.RadioMisCm.Text = "Masse in Cm"
        Me.RadioMisCm.UseVisualStyleBackColor = True
        '
        'ComboAnno
        '
        Me.ComboAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAnno.Items.AddRange(New Object() {"Zwischenspeicher", "laufende Preise", "Preise Vorperiode", "Preise Vorvorperiode"})
        Me.ComboAnno.Location = New System.Drawing.Point(10, 147)
        Me.ComboAnno.Name = "ComboAnno"
        Me.ComboAnno.Size = New System.Drawing.Size(229, 21)
        Me.ComboAnno.TabIndex = 40
        '
        'labSelAnno
        '
        Me.labSelAnno.AutoSize = True
        Me.labSelAnno.Location = New System.Drawing.Point(7, 131)
        Me.labSelAnno.Name = "labSelAnno"
        Me.labSelAnno.Size = New System.Drawing.Size(123, 13)
        Me.labSelAnno.TabIndex = 39
        Me.labSelAnno.Text = "3. wähle die Periode"
        Me.labSelAnno.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboListePrezzi
        '
        Me.ComboListePrezzi.DataSource = Me.TabListePrezziBindingSource
        Me.ComboListePrezzi.DisplayMember = "ID"
        Me.ComboListePrezzi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListePrezzi.Location = New System.Drawing.Point(10, 108)
        Me.ComboListePrezzi.Name = "ComboListePrezzi"
        Me.ComboListePrezzi.Size = New System.Drawing.Size(229, 21)
        Me.ComboListePrezzi.TabIndex = 36
        Me.ComboListePrezzi.ValueMember = "ID"
        '
        'TabListePrezziBindingSource
        '
        Me.TabListePrezziBindingSource.DataMember = "TabListePrezzi"
        Me.TabListePrezziBindingSource.DataSource = Me.DsPrezzi1
        '
        'DsPrezzi1
        '
        Me.DsPrezzi1.DataSetName = "dsPrezzi"
        Me.DsPrezzi1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPrezzi1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'labListePrezzi
        '
        Me.labListePrezzi.AutoSize = True
        Me.labListePrezzi.Location = New System.Drawing.Point(7, 92)
        Me.labListePrezzi.Name = "labListePrezzi"
        Me.labListePrezzi.Size = New System.Drawing.Size(115, 13)
        Me.labListePrezzi.TabIndex = 35
        Me.labListePrezzi.Text = "2. wähle die Preise"
        Me.labListePrezzi.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboListino
        '
        Me.ComboListino.DataSource = Me.ListiniBindingSource
        Me.ComboListino.DisplayMember = "ID"
        Me.ComboListino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListino.Location = New System.Drawing.Point(10, 69)
        Me.ComboListino.Name = "ComboListino"
        Me.ComboListino.Size = New System.Drawing.Size(229, 21)
        Me.ComboListino.TabIndex = 34
        Me.ComboListino.ValueMember = "ID"
        '
        'ListiniBindingSource
        '
        Me.ListiniBindingSource.DataMember = "Listini"
        Me.ListiniBindingSource.DataSource = Me.DsPrezzi1
        '
        'labSelListino
        '
        Me.labSelListino.AutoSize = True
        Me.labSelListino.Location = New System.Drawing.Point(7, 53)
        Me.labSelListino.Name = "labSelListino"
        Me.labSelListino.Size = New System.Drawing.Size(173, 13)
        Me.labSelListino.TabIndex = 33
        Me.labSelListino.Text = "1. wähle ein Preislistenlayout"
        '
        'GroupComposizione
        '
        Me.GroupComposizione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupComposizione.BackColor = System.Drawing.SystemColors.ControlDark
        Me.GroupComposizione.Controls.Add(Me.DataGridVListiniDetail)
        Me.GroupComposizione.Controls.Add(Me.butListiniDetail)
        Me.GroupComposizione.Location = New System.Drawing.Point(248, 0)
        Me.GroupComposizione.Name = "GroupComposizione"
        Me.GroupComposizione.Size = New System.Drawing.Size(752, 610)
        Me.GroupComposizione.TabIndex = 1
        Me.GroupComposizione.TabStop = False
        Me.GroupComposizione.Text = "Preislistenzusammensetzung"
        '
        'DataGridVListiniDetail
        '
        Me.DataGridVListiniDetail.AllowUserToAddRows = False
        Me.DataGridVListiniDetail.AllowUserToDeleteRows = False
        Me.DataGridVListiniDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridVListiniDetail.AutoGenerateColumns = False
        Me.DataGridVListiniDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVListiniDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OrdineDGVTextBoxColumn, Me.GruppoDGVComboBoxColumn, Me.MisIDDGVComboBoxColumn, Me.FotoColIDDGVComboBoxColumn, Me.FotoResolutionDGVComboBoxColumn, Me.FotoZoomDataGridViewTextBoxColumn, Me.FontDGVTextBoxColumn, Me.OpzioniDataGridViewTextBoxColumn})
        Me.DataGridVListiniDetail.DataSource = Me.ListiniDetailBindingSource
        Me.DataGridVListiniDetail.Location = New System.Drawing.Point(6, 49)
        Me.DataGridVListiniDetail.Name = "DataGridVListiniDetail"
        Me.DataGridVListiniDetail.RowHeadersWidth = 30
        Me.DataGridVListiniDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridVListiniDetail.Size = New System.Drawing.Size(740, 555)
        Me.DataGridVListiniDetail.TabIndex = 3
        '
        'OrdineDGVTextBoxColumn
        '
        Me.OrdineDGVTextBoxColumn.DataPropertyName = "Ordine"
        Me.OrdineDGVTextBoxColumn.HeaderText = "Reihe"
        Me.OrdineDGVTextBoxColumn.Name = "OrdineDGVTextBoxColumn"
        Me.OrdineDGVTextBoxColumn.Width = 45
        '
        'GruppoDGVComboBoxColumn
        '
        Me.GruppoDGVComboBoxColumn.DataPropertyName = "Gruppo"
        Me.GruppoDGVComboBoxColumn.DataSource = Me.TabArtGruppiBindingSource
        Me.GruppoDGVComboBoxColumn.DisplayMember = "GrupIta"
        Me.GruppoDGVComboBoxColumn.DropDownWidth = 280
        Me.GruppoDGVComboBoxColumn.HeaderText = "Gruppe"
        Me.GruppoDGVComboBoxColumn.MaxDropDownItems = 24
        Me.GruppoDGVComboBoxColumn.Name = "GruppoDGVComboBoxColumn"
        Me.GruppoDGVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GruppoDGVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.GruppoDGVComboBoxColumn.ValueMember = "ID"
        Me.GruppoDGVComboBoxColumn.Width = 200
        '
        'TabArtGruppiBindingSource
        '
        Me.TabArtGruppiBindingSource.DataMember = "TabArtGruppi"
        Me.TabArtGruppiBindingSource.DataSource = Me.DsPrezzi1
        '
        'MisIDDGVComboBoxColumn
        '
        Me.MisIDDGVComboBoxColumn.DataPropertyName = "MisID"
        Me.MisIDDGVComboBoxColumn.DataSource = Me.TabMisureBindingSource
        Me.MisIDDGVComboBoxColumn.DisplayMember = "DescIta"
        Me.MisIDDGVComboBoxColumn.HeaderText = "Mass"
        Me.MisIDDGVComboBoxColumn.Name = "MisIDDGVComboBoxColumn"
        Me.MisIDDGVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MisIDDGVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.MisIDDGVComboBoxColumn.ValueMember = "ID"
        Me.MisIDDGVComboBoxColumn.Visible = False
        Me.MisIDDGVComboBoxColumn.Width = 70
        '
        'TabMisureBindingSource
        '
        Me.TabMisureBindingSource.DataMember = "TabMisure"
        Me.TabMisureBindingSource.DataSource = Me.DsPrezzi1
        '
        'FotoColIDDGVComboBoxColumn
        '
        Me.FotoColIDDGVComboBoxColumn.DataPropertyName = "FotoColID"
        Me.FotoColIDDGVComboBoxColumn.DataSource = Me.TabColoriBindingSource
        Me.FotoColIDDGVComboBoxColumn.DisplayMember = "DescIta"
        Me.FotoColIDDGVComboBoxColumn.DropDownWidth = 140
        Me.FotoColIDDGVComboBoxColumn.HeaderText = "Bilder in"
        Me.FotoColIDDGVComboBoxColumn.MaxDropDownItems = 24
        Me.FotoColIDDGVComboBoxColumn.Name = "FotoColIDDGVComboBoxColumn"
        Me.FotoColIDDGVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FotoColIDDGVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.FotoColIDDGVComboBoxColumn.ValueMember = "ID"
        Me.FotoColIDDGVComboBoxColumn.Width = 90
        '
        'TabColoriBindingSource
        '
        Me.TabColoriBindingSource.DataMember = "TabColori"
        Me.TabColoriBindingSource.DataSource = Me.DsPrezzi1
        '
        'FotoResolutionDGVComboBoxColumn
        '
        Me.FotoResolutionDGVComboBoxColumn.DataPropertyName = "FotoResolution"
        Me.FotoResolutionDGVComboBoxColumn.HeaderText = "Auflösung"
        Me.FotoResolutionDGVComboBoxColumn.Name = "FotoResolutionDGVComboBoxColumn"
        Me.FotoResolutionDGVComboBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FotoResolutionDGVComboBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.FotoResolutionDGVComboBoxColumn.Width = 64
        '
        'FotoZoomDataGridViewTextBoxColumn
        '
        Me.FotoZoomDataGridViewTextBoxColumn.DataPropertyName = "FotoZoom"
        Me.FotoZoomDataGridViewTextBoxColumn.HeaderText = "Zoom"
        Me.FotoZoomDataGridViewTextBoxColumn.Name = "FotoZoomDataGridViewTextBoxColumn"
        Me.FotoZoomDataGridViewTextBoxColumn.Width = 45
        '
        'FontDGVTextBoxColumn
        '
        Me.FontDGVTextBoxColumn.DataPropertyName = "Font"
        Me.FontDGVTextBoxColumn.HeaderText = "Font"
        Me.FontDGVTextBoxColumn.Name = "FontDGVTextBoxColumn"
        Me.FontDGVTextBoxColumn.ReadOnly = True
        '
        'OpzioniDataGridViewTextBoxColumn
        '
        Me.OpzioniDataGridViewTextBoxColumn.DataPropertyName = "Opzioni"
        Me.OpzioniDataGridViewTextBoxColumn.HeaderText = "Optionen"
        Me.OpzioniDataGridViewTextBoxColumn.Name = "OpzioniDataGridViewTextBoxColumn"
        Me.OpzioniDataGridViewTextBoxColumn.Width = 280
        '
        'ListiniDetailBindingSource
        '
        Me.ListiniDetailBindingSource.DataMember = "ListiniDetail"
        Me.ListiniDetailBindingSource.DataSource = Me.DsPrezzi1
        '
        'butListiniDetail
        '
        Me.butListiniDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butListiniDetail.BackColor = System.Drawing.Color.LawnGreen
        Me.butListiniDetail.Location = New System.Drawing.Point(6, 20)
        Me.butListiniDetail.Name = "butListiniDetail"
        Me.butListiniDetail.Size = New System.Drawing.Size(740, 23)
        Me.butListiniDetail.TabIndex = 2
        Me.butListiniDetail.Text = "Tabelle Preislistenzusammensetzung"
        Me.butListiniDetail.UseVisualStyleBackColor = False
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=PricesDb;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT     ID, Maggiorazione, MaggSuLista, Valuta, Cambio, Decimali, Arrotond1, " & _
    "ImportoRif, Arrotond2, IxsatraID, IsPrezziIvati, RealeCalcolo, ParamCalc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabListePr" & _
    "ezzi"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        '
        'daTabListePrezzi
        '
        Me.daTabListePrezzi.SelectCommand = Me.SqlSelectCommand1
        Me.daTabListePrezzi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabListePrezzi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Maggiorazione", "Maggiorazione"), New System.Data.Common.DataColumnMapping("MaggSuLista", "MaggSuLista"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("Cambio", "Cambio"), New System.Data.Common.DataColumnMapping("Decimali", "Decimali"), New System.Data.Common.DataColumnMapping("Arrotond1", "Arrotond1"), New System.Data.Common.DataColumnMapping("ImportoRif", "ImportoRif"), New System.Data.Common.DataColumnMapping("Arrotond2", "Arrotond2"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID"), New System.Data.Common.DataColumnMapping("IsPrezziIvati", "IsPrezziIvati"), New System.Data.Common.DataColumnMapping("RealeCalcolo", "RealeCalcolo"), New System.Data.Common.DataColumnMapping("ParamCalc", "ParamCalc")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT     ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdIta, ProdDeu, P" & _
    "rodEng, ProdEsp, ProdFra, VisInternet, VisListini" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabArtGruppi"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand2
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra"), New System.Data.Common.DataColumnMapping("VisInternet", "VisInternet"), New System.Data.Common.DataColumnMapping("VisListini", "VisListini")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'daListini
        '
        Me.daListini.SelectCommand = Me.SqlSelectCommand3
        Me.daListini.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Listini", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("Margini", "Margini"), New System.Data.Common.DataColumnMapping("HeaderPath", "HeaderPath"), New System.Data.Common.DataColumnMapping("CopertinaPath", "CopertinaPath"), New System.Data.Common.DataColumnMapping("Copertina1Path", "Copertina1Path"), New System.Data.Common.DataColumnMapping("PaginaPath", "PaginaPath"), New System.Data.Common.DataColumnMapping("Pagina1Path", "Pagina1Path"), New System.Data.Common.DataColumnMapping("RetroPath", "RetroPath"), New System.Data.Common.DataColumnMapping("HTextIta", "HTextIta"), New System.Data.Common.DataColumnMapping("HTextDeu", "HTextDeu"), New System.Data.Common.DataColumnMapping("HTextEng", "HTextEng"), New System.Data.Common.DataColumnMapping("HTextEsp", "HTextEsp"), New System.Data.Common.DataColumnMapping("HTextFra", "HTextFra"), New System.Data.Common.DataColumnMapping("FTextIta", "FTextIta"), New System.Data.Common.DataColumnMapping("FTextDeu", "FTextDeu"), New System.Data.Common.DataColumnMapping("FTextEng", "FTextEng"), New System.Data.Common.DataColumnMapping("FTextEsp", "FTextEsp"), New System.Data.Common.DataColumnMapping("FTextFra", "FTextFra"), New System.Data.Common.DataColumnMapping("HeaderFont", "HeaderFont"), New System.Data.Common.DataColumnMapping("FooterFont", "FooterFont")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT     ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoo" & _
    "m, Font, FotoGruppoPath, Opzioni" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         ListiniDetail" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE" & _
    "     (ListinoID = @ListinoID)"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        Me.SqlSelectCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID")})
        '
        'daListiniDetail
        '
        Me.daListiniDetail.SelectCommand = Me.SqlSelectCommand4
        Me.daListiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ListiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ListinoID", "ListinoID"), New System.Data.Common.DataColumnMapping("Ordine", "Ordine"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("FotoZoom", "FotoZoom"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("FotoGruppoPath", "FotoGruppoPath"), New System.Data.Common.DataColumnMapping("Opzioni", "Opzioni")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT     TabMisure.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabMisure"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'daTabMisure
        '
        Me.daTabMisure.SelectCommand = Me.SqlSelectCommand5
        Me.daTabMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT     TabColori.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabColori"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'daTabColori
        '
        Me.daTabColori.SelectCommand = Me.SqlSelectCommand6
        Me.daTabColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = resources.GetString("SqlSelectCommand7.CommandText")
        Me.SqlSelectCommand7.Connection = Me.SqlConn
        Me.SqlSelectCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 10, "TabID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 16, "ModID")})
        '
        'daSelPrezziQuery
        '
        Me.daSelPrezziQuery.SelectCommand = Me.SqlSelectCommand7
        Me.daSelPrezziQuery.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelPrezziQuery", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("PrezzoA1", "PrezzoA1"), New System.Data.Common.DataColumnMapping("PrezzoA2", "PrezzoA2"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("FotoMid", "FotoMid"), New System.Data.Common.DataColumnMapping("FotoHig", "FotoHig"), New System.Data.Common.DataColumnMapping("PrezzoBack", "PrezzoBack"), New System.Data.Common.DataColumnMapping("PrezzoElab", "PrezzoElab")})})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = resources.GetString("SqlSelectCommand8.CommandText")
        Me.SqlSelectCommand8.Connection = Me.SqlConn
        Me.SqlSelectCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo"), New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 10, "TabID")})
        '
        'daSelPrezziShop
        '
        Me.daSelPrezziShop.SelectCommand = Me.SqlSelectCommand8
        Me.daSelPrezziShop.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelPrezziShop", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("PrezzoA1", "PrezzoA1"), New System.Data.Common.DataColumnMapping("PrezzoA2", "PrezzoA2"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'DataViewSelPrezziShop
        '
        Me.DataViewSelPrezziShop.AllowNew = False
        Me.DataViewSelPrezziShop.Table = Me.DsPrezzi1.SelPrezziShop
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'StampaListini
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 610)
        Me.Controls.Add(Me.GroupComposizione)
        Me.Controls.Add(Me.GroupLayout)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(880, 644)
        Me.Name = "StampaListini"
        Me.Text = "Preislisten Drucken"
        Me.GroupLayout.ResumeLayout(False)
        Me.GroupLayout.PerformLayout()
        Me.GroupLayoutOptions.ResumeLayout(False)
        Me.GroupLayoutOptions.PerformLayout()
        CType(Me.NumericFontH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericPrezziW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericPrezziHeaderW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupColori.ResumeLayout(False)
        Me.GroupColori.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.TabListePrezziBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListiniBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupComposizione.ResumeLayout(False)
        CType(Me.DataGridVListiniDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabMisureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListiniDetailBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewSelPrezziShop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupLayout As System.Windows.Forms.GroupBox
    Friend WithEvents GroupComposizione As System.Windows.Forms.GroupBox
    Friend WithEvents ComboAnno As System.Windows.Forms.ComboBox
    Friend WithEvents labSelAnno As System.Windows.Forms.Label
    Friend WithEvents ComboListePrezzi As System.Windows.Forms.ComboBox
    Friend WithEvents labListePrezzi As System.Windows.Forms.Label
    Friend WithEvents ComboListino As System.Windows.Forms.ComboBox
    Friend WithEvents labSelListino As System.Windows.Forms.Label
    Friend WithEvents RadioMisInch As System.Windows.Forms.RadioButton
    Friend WithEvents RadioMisCm As System.Windows.Forms.RadioButton
    Friend WithEvents butSalvaStandard As System.Windows.Forms.Button
    Friend WithEvents butListini As System.Windows.Forms.Button
    Friend WithEvents butListiniDetail As System.Windows.Forms.Button
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents GroupColori As System.Windows.Forms.GroupBox
    Friend WithEvents txbColorTPCaption As System.Windows.Forms.TextBox
    Friend WithEvents txbColorTPColHeader As System.Windows.Forms.TextBox
    Friend WithEvents txbColorTPRowHeader As System.Windows.Forms.TextBox
    Friend WithEvents GroupLayoutOptions As System.Windows.Forms.GroupBox
    Friend WithEvents CheckNoPageNbr As System.Windows.Forms.CheckBox
    Friend WithEvents butStandardLayoutOptions As System.Windows.Forms.Button
    Friend WithEvents CheckShowBordi As System.Windows.Forms.CheckBox
    Friend WithEvents butPreviewPriceList As System.Windows.Forms.Button
    Friend WithEvents butPrtPriceList As System.Windows.Forms.Button
    Friend WithEvents DsPrezzi1 As dsPrezzi
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabListePrezzi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daListini As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ListiniBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabListePrezziBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daListiniDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DataGridVListiniDetail As System.Windows.Forms.DataGridView
    Friend WithEvents ListiniDetailBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabArtGruppiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents TabMisureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents TabColoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents CheckedListLingue As System.Windows.Forms.CheckedListBox
    Friend WithEvents labSelLingua As System.Windows.Forms.Label
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daSelPrezziQuery As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daSelPrezziShop As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DataViewSelPrezziShop As System.Data.DataView
    Friend WithEvents butExport As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuForeColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuBackColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents butSalvaColori As System.Windows.Forms.Button
    Friend WithEvents OrdineDGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GruppoDGVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MisIDDGVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FotoColIDDGVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FotoResolutionDGVComboBoxColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FotoZoomDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FontDGVTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpzioniDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericPrezziHeaderW As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericFontH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericPrezziW As System.Windows.Forms.NumericUpDown
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
End Class
