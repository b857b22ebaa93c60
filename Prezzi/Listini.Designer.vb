<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Listini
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Listini))
        Me.butSave = New System.Windows.Forms.Button()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.DsPrezzi1 = New Prezzi.dsPrezzi()
        Me.pibCopertina = New System.Windows.Forms.PictureBox()
        Me.CntxMenuPib = New System.Windows.Forms.ContextMenu()
        Me.pibCopertina1 = New System.Windows.Forms.PictureBox()
        Me.pibPagina = New System.Windows.Forms.PictureBox()
        Me.pibPagina1 = New System.Windows.Forms.PictureBox()
        Me.labCopertina = New System.Windows.Forms.Label()
        Me.labCopertina1 = New System.Windows.Forms.Label()
        Me.labPagina = New System.Windows.Forms.Label()
        Me.labPagina1 = New System.Windows.Forms.Label()
        Me.pibHeader = New System.Windows.Forms.PictureBox()
        Me.labHeader = New System.Windows.Forms.Label()
        Me.labPibHeader = New System.Windows.Forms.Label()
        Me.OpenFileImage = New System.Windows.Forms.OpenFileDialog()
        Me.daListePrezzi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.pibRetro = New System.Windows.Forms.PictureBox()
        Me.labRetro = New System.Windows.Forms.Label()
        Me.labNewListino = New System.Windows.Forms.Label()
        Me.ComboFotoColID = New System.Windows.Forms.ComboBox()
        Me.labFotoColID = New System.Windows.Forms.Label()
        Me.labFotoResolution = New System.Windows.Forms.Label()
        Me.ComboFotoResolution = New System.Windows.Forms.ComboBox()
        Me.txbFont = New System.Windows.Forms.TextBox()
        Me.labFont = New System.Windows.Forms.Label()
        Me.labMargini = New System.Windows.Forms.Label()
        Me.txbMargini = New System.Windows.Forms.TextBox()
        Me.labHeaderFont = New System.Windows.Forms.Label()
        Me.txbHeaderFont = New System.Windows.Forms.TextBox()
        Me.labFooterFont = New System.Windows.Forms.Label()
        Me.txbFooterFont = New System.Windows.Forms.TextBox()
        Me.labHeaderText = New System.Windows.Forms.Label()
        Me.txbHTextDeu = New System.Windows.Forms.TextBox()
        Me.txbFTextDeu = New System.Windows.Forms.TextBox()
        Me.labFooterText = New System.Windows.Forms.Label()
        Me.txbFTextEsp = New System.Windows.Forms.TextBox()
        Me.txbHTextEsp = New System.Windows.Forms.TextBox()
        Me.txbFTextEng = New System.Windows.Forms.TextBox()
        Me.txbHTextEng = New System.Windows.Forms.TextBox()
        Me.txbFTextIta = New System.Windows.Forms.TextBox()
        Me.txbHTextIta = New System.Windows.Forms.TextBox()
        Me.txbFTextFra = New System.Windows.Forms.TextBox()
        Me.txbHTextFra = New System.Windows.Forms.TextBox()
        Me.txbNewListino = New System.Windows.Forms.TextBox()
        Me.labListini = New System.Windows.Forms.Label()
        Me.butNewListino = New System.Windows.Forms.Button()
        Me.GroupListini = New System.Windows.Forms.GroupBox()
        Me.ButSaveConfig = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labLogoLingua = New System.Windows.Forms.Label()
        Me.ComboLinguaFoto = New System.Windows.Forms.ComboBox()
        Me.CheckStandardHeader = New System.Windows.Forms.CheckBox()
        Me.daListini = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.daTabColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.ListBoxListini = New System.Windows.Forms.ListBox()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.daListiniDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibCopertina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibCopertina1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibPagina1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibRetro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupListini.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butSave
        '
        Me.butSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSave.BackColor = System.Drawing.Color.Silver
        Me.butSave.Location = New System.Drawing.Point(888, 624)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(75, 23)
        Me.butSave.TabIndex = 5
        Me.butSave.Text = "speichern"
        Me.butSave.UseVisualStyleBackColor = False
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=sqlhost.example;Initial Catalog=PriceData;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'DsPrezzi1
        '
        Me.DsPrezzi1.DataSetName = "dsPrezzi"
        Me.DsPrezzi1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPrezzi1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'pibCopertina
        '
        Me.pibCopertina.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibCopertina.ContextMenu = Me.CntxMenuPib
        Me.pibCopertina.Location = New System.Drawing.Point(8, 24)
        Me.pibCopertina.Name = "pibCopertina"
        Me.pibCopertina.Size = New System.Drawing.Size(192, 270)
        Me.pibCopertina.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibCopertina.TabIndex = 4
        Me.pibCopertina.TabStop = False
        '
        'pibCopertina1
        '
        Me.pibCopertina1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibCopertina1.ContextMenu = Me.CntxMenuPib
        Me.pibCopertina1.Location = New System.Drawing.Point(200, 24)
        Me.pibCopertina1.Name = "pibCopertina1"
        Me.pibCopertina1.Size = New System.Drawing.Size(192, 270)
        Me.pibCopertina1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibCopertina1.TabIndex = 5
        Me.pibCopertina1.TabStop = False
        '
        'pibPagina
        '
        Me.pibPagina.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibPagina.ContextMenu = Me.CntxMenuPib
        Me.pibPagina.Location = New System.Drawing.Point(392, 24)
        Me.pibPagina.Name = "pibPagina"
        Me.pibPagina.Size = New System.Drawing.Size(192, 270)
        Me.pibPagina.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibPagina.TabIndex = 6
        Me.pibPagina.TabStop = False
        '
        'pibPagina1
        '
        Me.pibPagina1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibPagina1.ContextMenu = Me.CntxMenuPib
        Me.pibPagina1.Location = New System.Drawing.Point(584, 24)
        Me.pibPagina1.Name = "pibPagina1"
        Me.pibPagina1.Size = New System.Drawing.Size(192, 270)
        Me.pibPagina1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibPagina1.TabIndex = 7
        Me.pibPagina1.TabStop = False
        '
        'labCopertina
        '
        Me.labCopertina.Location = New System.Drawing.Point(8, 8)
        Me.labCopertina.Name = "labCopertina"
        Me.labCopertina.Size = New System.Drawing.Size(192, 16)
        Me.labCopertina.TabIndex = 1
        Me.labCopertina.Text = "Titelseite vorne"
        Me.labCopertina.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labCopertina1
        '
        Me.labCopertina1.Location = New System.Drawing.Point(200, 8)
        Me.labCopertina1.Name = "labCopertina1"
        Me.labCopertina1.Size = New System.Drawing.Size(192, 16)
        Me.labCopertina1.TabIndex = 9
        Me.labCopertina1.Text = "Titelseite hinten"
        Me.labCopertina1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labPagina
        '
        Me.labPagina.Location = New System.Drawing.Point(392, 8)
        Me.labPagina.Name = "labPagina"
        Me.labPagina.Size = New System.Drawing.Size(192, 16)
        Me.labPagina.TabIndex = 10
        Me.labPagina.Text = "Seite1 vorne"
        Me.labPagina.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labPagina1
        '
        Me.labPagina1.Location = New System.Drawing.Point(584, 8)
        Me.labPagina1.Name = "labPagina1"
        Me.labPagina1.Size = New System.Drawing.Size(192, 16)
        Me.labPagina1.TabIndex = 11
        Me.labPagina1.Text = "Seite1 hinten"
        Me.labPagina1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pibHeader
        '
        Me.pibHeader.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibHeader.ContextMenu = Me.CntxMenuPib
        Me.pibHeader.Location = New System.Drawing.Point(8, 312)
        Me.pibHeader.Name = "pibHeader"
        Me.pibHeader.Size = New System.Drawing.Size(528, 64)
        Me.pibHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibHeader.TabIndex = 12
        Me.pibHeader.TabStop = False
        '
        'labHeader
        '
        Me.labHeader.Location = New System.Drawing.Point(16, 296)
        Me.labHeader.Name = "labHeader"
        Me.labHeader.Size = New System.Drawing.Size(520, 16)
        Me.labHeader.TabIndex = 13
        Me.labHeader.Text = "Seitenkopf"
        Me.labHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labPibHeader
        '
        Me.labPibHeader.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPibHeader.ForeColor = System.Drawing.Color.Yellow
        Me.labPibHeader.Location = New System.Drawing.Point(544, 304)
        Me.labPibHeader.Name = "labPibHeader"
        Me.labPibHeader.Size = New System.Drawing.Size(232, 72)
        Me.labPibHeader.TabIndex = 14
        Me.labPibHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'daListePrezzi
        '
        Me.daListePrezzi.SelectCommand = Me.SqlSelectCommand3
        Me.daListePrezzi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabListePrezzi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Maggiorazione", "Maggiorazione"), New System.Data.Common.DataColumnMapping("MaggSuLista", "MaggSuLista"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("Cambio", "Cambio"), New System.Data.Common.DataColumnMapping("Decimali", "Decimali"), New System.Data.Common.DataColumnMapping("Arrotond1", "Arrotond1"), New System.Data.Common.DataColumnMapping("ImportoRif", "ImportoRif"), New System.Data.Common.DataColumnMapping("Arrotond2", "Arrotond2"), New System.Data.Common.DataColumnMapping("IxsatraID", "IxsatraID"), New System.Data.Common.DataColumnMapping("IsPrezziIvati", "IsPrezziIvati"), New System.Data.Common.DataColumnMapping("RealeCalcolo", "RealeCalcolo"), New System.Data.Common.DataColumnMapping("ParamCalc", "ParamCalc")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT ID, Maggiorazione, MaggSuLista, Valuta, Cambio, Decimali, Arrotond1, Impo" & _
    "rtoRif, Arrotond2, IxsatraID, IsPrezziIvati, RealeCalcolo, ParamCalc FROM TabList" & _
    "ePrezzi"
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'pibRetro
        '
        Me.pibRetro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibRetro.ContextMenu = Me.CntxMenuPib
        Me.pibRetro.Location = New System.Drawing.Point(776, 24)
        Me.pibRetro.Name = "pibRetro"
        Me.pibRetro.Size = New System.Drawing.Size(192, 270)
        Me.pibRetro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pibRetro.TabIndex = 16
        Me.pibRetro.TabStop = False
        '
        'labRetro
        '
        Me.labRetro.Location = New System.Drawing.Point(776, 8)
        Me.labRetro.Name = "labRetro"
        Me.labRetro.Size = New System.Drawing.Size(192, 16)
        Me.labRetro.TabIndex = 17
        Me.labRetro.Text = "Deckblatt"
        Me.labRetro.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labNewListino
        '
        Me.labNewListino.Location = New System.Drawing.Point(8, 8)
        Me.labNewListino.Name = "labNewListino"
        Me.labNewListino.Size = New System.Drawing.Size(200, 18)
        Me.labNewListino.TabIndex = 19
        Me.labNewListino.Text = "Neues Preislistenlayout"
        '
        'ComboFotoColID
        '
        Me.ComboFotoColID.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DsPrezzi1, "Listini.FotoColID", True))
        Me.ComboFotoColID.DataSource = Me.DsPrezzi1.TabColori
        Me.ComboFotoColID.DisplayMember = "ID"
        Me.ComboFotoColID.Location = New System.Drawing.Point(72, 16)
        Me.ComboFotoColID.Name = "ComboFotoColID"
        Me.ComboFotoColID.Size = New System.Drawing.Size(120, 21)
        Me.ComboFotoColID.TabIndex = 2
        Me.ComboFotoColID.ValueMember = "ID"
        '
        'labFotoColID
        '
        Me.labFotoColID.Location = New System.Drawing.Point(8, 16)
        Me.labFotoColID.Name = "labFotoColID"
        Me.labFotoColID.Size = New System.Drawing.Size(64, 24)
        Me.labFotoColID.TabIndex = 0
        Me.labFotoColID.Text = "Bilder"
        Me.labFotoColID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labFotoResolution
        '
        Me.labFotoResolution.Location = New System.Drawing.Point(208, 16)
        Me.labFotoResolution.Name = "labFotoResolution"
        Me.labFotoResolution.Size = New System.Drawing.Size(104, 24)
        Me.labFotoResolution.TabIndex = 23
        Me.labFotoResolution.Text = "Bildauflösung"
        Me.labFotoResolution.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboFotoResolution
        '
        Me.ComboFotoResolution.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.DsPrezzi1, "Listini.FotoResolution", True))
        Me.ComboFotoResolution.Location = New System.Drawing.Point(312, 16)
        Me.ComboFotoResolution.Name = "ComboFotoResolution"
        Me.ComboFotoResolution.Size = New System.Drawing.Size(80, 21)
        Me.ComboFotoResolution.TabIndex = 3
        '
        'txbFont
        '
        Me.txbFont.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.Font", True))
        Me.txbFont.Location = New System.Drawing.Point(464, 16)
        Me.txbFont.Name = "txbFont"
        Me.txbFont.ReadOnly = True
        Me.txbFont.Size = New System.Drawing.Size(224, 21)
        Me.txbFont.TabIndex = 4
        '
        'labFont
        '
        Me.labFont.Location = New System.Drawing.Point(408, 16)
        Me.labFont.Name = "labFont"
        Me.labFont.Size = New System.Drawing.Size(56, 23)
        Me.labFont.TabIndex = 25
        Me.labFont.Text = "Font"
        Me.labFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMargini
        '
        Me.labMargini.Location = New System.Drawing.Point(8, 40)
        Me.labMargini.Name = "labMargini"
        Me.labMargini.Size = New System.Drawing.Size(64, 23)
        Me.labMargini.TabIndex = 1
        Me.labMargini.Text = "Ränder"
        Me.labMargini.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbMargini
        '
        Me.txbMargini.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.Margini", True))
        Me.txbMargini.Location = New System.Drawing.Point(72, 40)
        Me.txbMargini.Name = "txbMargini"
        Me.txbMargini.ReadOnly = True
        Me.txbMargini.Size = New System.Drawing.Size(120, 21)
        Me.txbMargini.TabIndex = 5
        '
        'labHeaderFont
        '
        Me.labHeaderFont.Location = New System.Drawing.Point(200, 40)
        Me.labHeaderFont.Name = "labHeaderFont"
        Me.labHeaderFont.Size = New System.Drawing.Size(112, 32)
        Me.labHeaderFont.TabIndex = 29
        Me.labHeaderFont.Text = "Font Gruppen Beschreibung"
        Me.labHeaderFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbHeaderFont
        '
        Me.txbHeaderFont.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.HeaderFont", True))
        Me.txbHeaderFont.Location = New System.Drawing.Point(312, 40)
        Me.txbHeaderFont.Name = "txbHeaderFont"
        Me.txbHeaderFont.ReadOnly = True
        Me.txbHeaderFont.Size = New System.Drawing.Size(120, 21)
        Me.txbHeaderFont.TabIndex = 6
        '
        'labFooterFont
        '
        Me.labFooterFont.Location = New System.Drawing.Point(440, 40)
        Me.labFooterFont.Name = "labFooterFont"
        Me.labFooterFont.Size = New System.Drawing.Size(128, 32)
        Me.labFooterFont.TabIndex = 31
        Me.labFooterFont.Text = "Font Kopfzeile und Fusszeile"
        Me.labFooterFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbFooterFont
        '
        Me.txbFooterFont.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.FooterFont", True))
        Me.txbFooterFont.Location = New System.Drawing.Point(568, 40)
        Me.txbFooterFont.Name = "txbFooterFont"
        Me.txbFooterFont.ReadOnly = True
        Me.txbFooterFont.Size = New System.Drawing.Size(120, 21)
        Me.txbFooterFont.TabIndex = 7
        '
        'labHeaderText
        '
        Me.labHeaderText.Location = New System.Drawing.Point(8, 70)
        Me.labHeaderText.Name = "labHeaderText"
        Me.labHeaderText.Size = New System.Drawing.Size(360, 18)
        Me.labHeaderText.TabIndex = 33
        Me.labHeaderText.Text = "Kopfzeilen Text Deu-Ita-Eng-Esp-Fra"
        Me.labHeaderText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbHTextDeu
        '
        Me.txbHTextDeu.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.HTextDeu", True))
        Me.txbHTextDeu.Location = New System.Drawing.Point(8, 88)
        Me.txbHTextDeu.Name = "txbHTextDeu"
        Me.txbHTextDeu.Size = New System.Drawing.Size(360, 21)
        Me.txbHTextDeu.TabIndex = 8
        '
        'txbFTextDeu
        '
        Me.txbFTextDeu.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.FTextDeu", True))
        Me.txbFTextDeu.Location = New System.Drawing.Point(376, 88)
        Me.txbFTextDeu.Name = "txbFTextDeu"
        Me.txbFTextDeu.Size = New System.Drawing.Size(384, 21)
        Me.txbFTextDeu.TabIndex = 9
        '
        'labFooterText
        '
        Me.labFooterText.Location = New System.Drawing.Point(384, 70)
        Me.labFooterText.Name = "labFooterText"
        Me.labFooterText.Size = New System.Drawing.Size(368, 18)
        Me.labFooterText.TabIndex = 35
        Me.labFooterText.Text = "Fusszeilen Text Deu-Ita-Eng-Esp-Fra"
        Me.labFooterText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbFTextEsp
        '
        Me.txbFTextEsp.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.FTextEsp", True))
        Me.txbFTextEsp.Location = New System.Drawing.Point(376, 160)
        Me.txbFTextEsp.Name = "txbFTextEsp"
        Me.txbFTextEsp.Size = New System.Drawing.Size(384, 21)
        Me.txbFTextEsp.TabIndex = 15
        '
        'txbHTextEsp
        '
        Me.txbHTextEsp.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.HTextEsp", True))
        Me.txbHTextEsp.Location = New System.Drawing.Point(8, 160)
        Me.txbHTextEsp.Name = "txbHTextEsp"
        Me.txbHTextEsp.Size = New System.Drawing.Size(360, 21)
        Me.txbHTextEsp.TabIndex = 14
        '
        'txbFTextEng
        '
        Me.txbFTextEng.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.FTextEng", True))
        Me.txbFTextEng.Location = New System.Drawing.Point(376, 136)
        Me.txbFTextEng.Name = "txbFTextEng"
        Me.txbFTextEng.Size = New System.Drawing.Size(384, 21)
        Me.txbFTextEng.TabIndex = 13
        '
        'txbHTextEng
        '
        Me.txbHTextEng.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.HTextEng", True))
        Me.txbHTextEng.Location = New System.Drawing.Point(8, 136)
        Me.txbHTextEng.Name = "txbHTextEng"
        Me.txbHTextEng.Size = New System.Drawing.Size(360, 21)
        Me.txbHTextEng.TabIndex = 12
        '
        'txbFTextIta
        '
        Me.txbFTextIta.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.FTextIta", True))
        Me.txbFTextIta.Location = New System.Drawing.Point(376, 112)
        Me.txbFTextIta.Name = "txbFTextIta"
        Me.txbFTextIta.Size = New System.Drawing.Size(384, 21)
        Me.txbFTextIta.TabIndex = 11
        '
        'txbHTextIta
        '
        Me.txbHTextIta.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.HTextIta", True))
        Me.txbHTextIta.Location = New System.Drawing.Point(8, 112)
        Me.txbHTextIta.Name = "txbHTextIta"
        Me.txbHTextIta.Size = New System.Drawing.Size(360, 21)
        Me.txbHTextIta.TabIndex = 10
        '
        'txbFTextFra
        '
        Me.txbFTextFra.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.FTextFra", True))
        Me.txbFTextFra.Location = New System.Drawing.Point(376, 184)
        Me.txbFTextFra.Name = "txbFTextFra"
        Me.txbFTextFra.Size = New System.Drawing.Size(384, 21)
        Me.txbFTextFra.TabIndex = 17
        '
        'txbHTextFra
        '
        Me.txbHTextFra.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsPrezzi1, "Listini.HTextFra", True))
        Me.txbHTextFra.Location = New System.Drawing.Point(8, 184)
        Me.txbHTextFra.Name = "txbHTextFra"
        Me.txbHTextFra.Size = New System.Drawing.Size(360, 21)
        Me.txbHTextFra.TabIndex = 16
        '
        'txbNewListino
        '
        Me.txbNewListino.Location = New System.Drawing.Point(8, 24)
        Me.txbNewListino.Name = "txbNewListino"
        Me.txbNewListino.Size = New System.Drawing.Size(184, 21)
        Me.txbNewListino.TabIndex = 2
        '
        'labListini
        '
        Me.labListini.Location = New System.Drawing.Point(8, 64)
        Me.labListini.Name = "labListini"
        Me.labListini.Size = New System.Drawing.Size(144, 18)
        Me.labListini.TabIndex = 45
        Me.labListini.Text = "Vorhandene Layouts"
        '
        'butNewListino
        '
        Me.butNewListino.BackColor = System.Drawing.Color.Silver
        Me.butNewListino.Location = New System.Drawing.Point(152, 48)
        Me.butNewListino.Name = "butNewListino"
        Me.butNewListino.Size = New System.Drawing.Size(40, 23)
        Me.butNewListino.TabIndex = 46
        Me.butNewListino.Text = "OK"
        Me.butNewListino.UseVisualStyleBackColor = False
        '
        'GroupListini
        '
        Me.GroupListini.Controls.Add(Me.ButSaveConfig)
        Me.GroupListini.Controls.Add(Me.labFont)
        Me.GroupListini.Controls.Add(Me.labMargini)
        Me.GroupListini.Controls.Add(Me.txbMargini)
        Me.GroupListini.Controls.Add(Me.txbHTextFra)
        Me.GroupListini.Controls.Add(Me.labHeaderFont)
        Me.GroupListini.Controls.Add(Me.txbHeaderFont)
        Me.GroupListini.Controls.Add(Me.labFooterFont)
        Me.GroupListini.Controls.Add(Me.txbFooterFont)
        Me.GroupListini.Controls.Add(Me.labHeaderText)
        Me.GroupListini.Controls.Add(Me.txbHTextDeu)
        Me.GroupListini.Controls.Add(Me.txbFTextDeu)
        Me.GroupListini.Controls.Add(Me.labFooterText)
        Me.GroupListini.Controls.Add(Me.txbFTextEsp)
        Me.GroupListini.Controls.Add(Me.txbHTextEsp)
        Me.GroupListini.Controls.Add(Me.txbFTextEng)
        Me.GroupListini.Controls.Add(Me.txbHTextEng)
        Me.GroupListini.Controls.Add(Me.txbFTextFra)
        Me.GroupListini.Controls.Add(Me.txbFTextIta)
        Me.GroupListini.Controls.Add(Me.txbHTextIta)
        Me.GroupListini.Controls.Add(Me.ComboFotoColID)
        Me.GroupListini.Controls.Add(Me.labFotoColID)
        Me.GroupListini.Controls.Add(Me.labFotoResolution)
        Me.GroupListini.Controls.Add(Me.ComboFotoResolution)
        Me.GroupListini.Controls.Add(Me.txbFont)
        Me.GroupListini.Location = New System.Drawing.Point(200, 8)
        Me.GroupListini.Name = "GroupListini"
        Me.GroupListini.Size = New System.Drawing.Size(768, 216)
        Me.GroupListini.TabIndex = 3
        Me.GroupListini.TabStop = False
        Me.GroupListini.Text = "GroupBox1"
        '
        'ButSaveConfig
        '
        Me.ButSaveConfig.BackColor = System.Drawing.Color.Silver
        Me.ButSaveConfig.Location = New System.Drawing.Point(688, 16)
        Me.ButSaveConfig.Name = "ButSaveConfig"
        Me.ButSaveConfig.Size = New System.Drawing.Size(72, 48)
        Me.ButSaveConfig.TabIndex = 36
        Me.ButSaveConfig.Text = "als standard"
        Me.ButSaveConfig.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.labLogoLingua)
        Me.Panel1.Controls.Add(Me.ComboLinguaFoto)
        Me.Panel1.Controls.Add(Me.pibHeader)
        Me.Panel1.Controls.Add(Me.labHeader)
        Me.Panel1.Controls.Add(Me.pibCopertina)
        Me.Panel1.Controls.Add(Me.pibCopertina1)
        Me.Panel1.Controls.Add(Me.pibPagina)
        Me.Panel1.Controls.Add(Me.pibPagina1)
        Me.Panel1.Controls.Add(Me.labRetro)
        Me.Panel1.Controls.Add(Me.labCopertina)
        Me.Panel1.Controls.Add(Me.labCopertina1)
        Me.Panel1.Controls.Add(Me.labPagina)
        Me.Panel1.Controls.Add(Me.pibRetro)
        Me.Panel1.Controls.Add(Me.labPagina1)
        Me.Panel1.Controls.Add(Me.labPibHeader)
        Me.Panel1.Location = New System.Drawing.Point(0, 232)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(976, 384)
        Me.Panel1.TabIndex = 4
        '
        'labLogoLingua
        '
        Me.labLogoLingua.Location = New System.Drawing.Point(784, 304)
        Me.labLogoLingua.Name = "labLogoLingua"
        Me.labLogoLingua.Size = New System.Drawing.Size(64, 23)
        Me.labLogoLingua.TabIndex = 37
        Me.labLogoLingua.Text = "Sprache"
        Me.labLogoLingua.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboLinguaFoto
        '
        Me.ComboLinguaFoto.Items.AddRange(New Object() {"default", "Deutsch", "Italiano", "English", "Espanol", "Francais"})
        Me.ComboLinguaFoto.Location = New System.Drawing.Point(848, 304)
        Me.ComboLinguaFoto.Name = "ComboLinguaFoto"
        Me.ComboLinguaFoto.Size = New System.Drawing.Size(120, 21)
        Me.ComboLinguaFoto.TabIndex = 36
        '
        'CheckStandardHeader
        '
        Me.CheckStandardHeader.Location = New System.Drawing.Point(8, 616)
        Me.CheckStandardHeader.Name = "CheckStandardHeader"
        Me.CheckStandardHeader.Size = New System.Drawing.Size(304, 18)
        Me.CheckStandardHeader.TabIndex = 18
        Me.CheckStandardHeader.Text = "diesen Seitenkopf für Angebote übernehmen"
        '
        'daListini
        '
        Me.daListini.DeleteCommand = Me.SqlDeleteCommand1
        Me.daListini.InsertCommand = Me.SqlInsertCommand1
        Me.daListini.SelectCommand = Me.SqlSelectCommand1
        Me.daListini.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Listini", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("Margini", "Margini"), New System.Data.Common.DataColumnMapping("HeaderPath", "HeaderPath"), New System.Data.Common.DataColumnMapping("CopertinaPath", "CopertinaPath"), New System.Data.Common.DataColumnMapping("Copertina1Path", "Copertina1Path"), New System.Data.Common.DataColumnMapping("PaginaPath", "PaginaPath"), New System.Data.Common.DataColumnMapping("Pagina1Path", "Pagina1Path"), New System.Data.Common.DataColumnMapping("RetroPath", "RetroPath"), New System.Data.Common.DataColumnMapping("HTextIta", "HTextIta"), New System.Data.Common.DataColumnMapping("HTextDeu", "HTextDeu"), New System.Data.Common.DataColumnMapping("HTextEng", "HTextEng"), New System.Data.Common.DataColumnMapping("HTextEsp", "HTextEsp"), New System.Data.Common.DataColumnMapping("HTextFra", "HTextFra"), New System.Data.Common.DataColumnMapping("FTextIta", "FTextIta"), New System.Data.Common.DataColumnMapping("FTextDeu", "FTextDeu"), New System.Data.Common.DataColumnMapping("FTextEng", "FTextEng"), New System.Data.Common.DataColumnMapping("FTextEsp", "FTextEsp"), New System.Data.Common.DataColumnMapping("FTextFra", "FTextFra"), New System.Data.Common.DataColumnMapping("HeaderFont", "HeaderFont"), New System.Data.Common.DataColumnMapping("FooterFont", "FooterFont")})})
        Me.daListini.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM Listini WHERE (ID = @Original_ID)"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 32, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 32, "ID"), New System.Data.SqlClient.SqlParameter("@FotoColID", System.Data.SqlDbType.NVarChar, 8, "FotoColID"), New System.Data.SqlClient.SqlParameter("@FotoResolution", System.Data.SqlDbType.NVarChar, 10, "FotoResolution"), New System.Data.SqlClient.SqlParameter("@Font", System.Data.SqlDbType.NVarChar, 50, "Font"), New System.Data.SqlClient.SqlParameter("@Margini", System.Data.SqlDbType.NVarChar, 32, "Margini"), New System.Data.SqlClient.SqlParameter("@HeaderPath", System.Data.SqlDbType.NVarChar, 250, "HeaderPath"), New System.Data.SqlClient.SqlParameter("@CopertinaPath", System.Data.SqlDbType.NVarChar, 250, "CopertinaPath"), New System.Data.SqlClient.SqlParameter("@Copertina1Path", System.Data.SqlDbType.NVarChar, 250, "Copertina1Path"), New System.Data.SqlClient.SqlParameter("@PaginaPath", System.Data.SqlDbType.NVarChar, 250, "PaginaPath"), New System.Data.SqlClient.SqlParameter("@Pagina1Path", System.Data.SqlDbType.NVarChar, 250, "Pagina1Path"), New System.Data.SqlClient.SqlParameter("@RetroPath", System.Data.SqlDbType.NVarChar, 250, "RetroPath"), New System.Data.SqlClient.SqlParameter("@HTextIta", System.Data.SqlDbType.NVarChar, 250, "HTextIta"), New System.Data.SqlClient.SqlParameter("@HTextDeu", System.Data.SqlDbType.NVarChar, 250, "HTextDeu"), New System.Data.SqlClient.SqlParameter("@HTextEng", System.Data.SqlDbType.NVarChar, 250, "HTextEng"), New System.Data.SqlClient.SqlParameter("@HTextEsp", System.Data.SqlDbType.NVarChar, 250, "HTextEsp"), New System.Data.SqlClient.SqlParameter("@HTextFra", System.Data.SqlDbType.NVarChar, 250, "HTextFra"), New System.Data.SqlClient.SqlParameter("@FTextIta", System.Data.SqlDbType.NVarChar, 250, "FTextIta"), New System.Data.SqlClient.SqlParameter("@FTextDeu", System.Data.SqlDbType.NVarChar, 250, "FTextDeu"), New System.Data.SqlClient.SqlParameter("@FTextEng", System.Data.SqlDbType.NVarChar, 250, "FTextEng"), New System.Data.SqlClient.SqlParameter("@FTextEsp", System.Data.SqlDbType.NVarChar, 250, "FTextEsp"), New System.Data.SqlClient.SqlParameter("@FTextFra", System.Data.SqlDbType.NVarChar, 250, "FTextFra"), New System.Data.SqlClient.SqlParameter("@HeaderFont", System.Data.SqlDbType.NVarChar, 50, "HeaderFont"), New System.Data.SqlClient.SqlParameter("@FooterFont", System.Data.SqlDbType.NVarChar, 50, "FooterFont")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.NVarChar, 32, "ID"), New System.Data.SqlClient.SqlParameter("@FotoColID", System.Data.SqlDbType.NVarChar, 8, "FotoColID"), New System.Data.SqlClient.SqlParameter("@FotoResolution", System.Data.SqlDbType.NVarChar, 10, "FotoResolution"), New System.Data.SqlClient.SqlParameter("@Font", System.Data.SqlDbType.NVarChar, 50, "Font"), New System.Data.SqlClient.SqlParameter("@Margini", System.Data.SqlDbType.NVarChar, 32, "Margini"), New System.Data.SqlClient.SqlParameter("@HeaderPath", System.Data.SqlDbType.NVarChar, 250, "HeaderPath"), New System.Data.SqlClient.SqlParameter("@CopertinaPath", System.Data.SqlDbType.NVarChar, 250, "CopertinaPath"), New System.Data.SqlClient.SqlParameter("@Copertina1Path", System.Data.SqlDbType.NVarChar, 250, "Copertina1Path"), New System.Data.SqlClient.SqlParameter("@PaginaPath", System.Data.SqlDbType.NVarChar, 250, "PaginaPath"), New System.Data.SqlClient.SqlParameter("@Pagina1Path", System.Data.SqlDbType.NVarChar, 250, "Pagina1Path"), New System.Data.SqlClient.SqlParameter("@RetroPath", System.Data.SqlDbType.NVarChar, 250, "RetroPath"), New System.Data.SqlClient.SqlParameter("@HTextIta", System.Data.SqlDbType.NVarChar, 250, "HTextIta"), New System.Data.SqlClient.SqlParameter("@HTextDeu", System.Data.SqlDbType.NVarChar, 250, "HTextDeu"), New System.Data.SqlClient.SqlParameter("@HTextEng", System.Data.SqlDbType.NVarChar, 250, "HTextEng"), New System.Data.SqlClient.SqlParameter("@HTextEsp", System.Data.SqlDbType.NVarChar, 250, "HTextEsp"), New System.Data.SqlClient.SqlParameter("@HTextFra", System.Data.SqlDbType.NVarChar, 250, "HTextFra"), New System.Data.SqlClient.SqlParameter("@FTextIta", System.Data.SqlDbType.NVarChar, 250, "FTextIta"), New System.Data.SqlClient.SqlParameter("@FTextDeu", System.Data.SqlDbType.NVarChar, 250, "FTextDeu"), New System.Data.SqlClient.SqlParameter("@FTextEng", System.Data.SqlDbType.NVarChar, 250, "FTextEng"), New System.Data.SqlClient.SqlParameter("@FTextEsp", System.Data.SqlDbType.NVarChar, 250, "FTextEsp"), New System.Data.SqlClient.SqlParameter("@FTextFra", System.Data.SqlDbType.NVarChar, 250, "FTextFra"), New System.Data.SqlClient.SqlParameter("@HeaderFont", System.Data.SqlDbType.NVarChar, 50, "HeaderFont"), New System.Data.SqlClient.SqlParameter("@FooterFont", System.Data.SqlDbType.NVarChar, 50, "FooterFont"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.NVarChar, 32, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daTabColori
        '
        Me.daTabColori.SelectCommand = Me.SqlSelectCommand2
        Me.daTabColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabColori"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'ListBoxListini
        '
        Me.ListBoxListini.DataSource = Me.DsPrezzi1.Listini
        Me.ListBoxListini.DisplayMember = "ID"
        Me.ListBoxListini.Location = New System.Drawing.Point(8, 80)
        Me.ListBoxListini.Name = "ListBoxListini"
        Me.ListBoxListini.Size = New System.Drawing.Size(184, 134)
        Me.ListBoxListini.TabIndex = 0
        Me.ListBoxListini.ValueMember = "ID"
        '
        'butDelete
        '
        Me.butDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDelete.BackColor = System.Drawing.Color.Silver
        Me.butDelete.Location = New System.Drawing.Point(808, 624)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(75, 23)
        Me.butDelete.TabIndex = 48
        Me.butDelete.Text = "löschen"
        Me.butDelete.UseVisualStyleBackColor = False
        '
        'daListiniDetail
        '
        Me.daListiniDetail.DeleteCommand = Me.SqlDeleteCommand2
        Me.daListiniDetail.InsertCommand = Me.SqlInsertCommand2
        Me.daListiniDetail.SelectCommand = Me.SqlSelectCommand4
        Me.daListiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ListiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ListinoID", "ListinoID"), New System.Data.Common.DataColumnMapping("Ordine", "Ordine"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("FotoZoom", "FotoZoom"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("FotoGruppoPath", "FotoGruppoPath"), New System.Data.Common.DataColumnMapping("Opzioni", "Opzioni")})})
        Me.daListiniDetail.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM ListiniDetail WHERE (ListinoID = @Original_ListinoID) AND (Ordine = " & _
    "@Original_Ordine)"
        Me.SqlDeleteCommand2.Connection = Me.SqlConn
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ListinoID", System.Data.SqlDbType.NVarChar, 32, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListinoID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Ordine", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Ordine", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConn
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID"), New System.Data.SqlClient.SqlParameter("@Ordine", System.Data.SqlDbType.Int, 4, "Ordine"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@FotoColID", System.Data.SqlDbType.NVarChar, 8, "FotoColID"), New System.Data.SqlClient.SqlParameter("@FotoResolution", System.Data.SqlDbType.NVarChar, 10, "FotoResolution"), New System.Data.SqlClient.SqlParameter("@FotoZoom", System.Data.SqlDbType.Int, 4, "FotoZoom"), New System.Data.SqlClient.SqlParameter("@Font", System.Data.SqlDbType.NVarChar, 50, "Font"), New System.Data.SqlClient.SqlParameter("@FotoGruppoPath", System.Data.SqlDbType.NVarChar, 250, "FotoGruppoPath"), New System.Data.SqlClient.SqlParameter("@Opzioni", System.Data.SqlDbType.NVarChar, 250, "Opzioni")})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom, Fo" & _
    "nt, FotoGruppoPath, Opzioni FROM ListiniDetail WHERE (ListinoID = @ListinoID)"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        Me.SqlSelectCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID")})
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConn
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID"), New System.Data.SqlClient.SqlParameter("@Ordine", System.Data.SqlDbType.Int, 4, "Ordine"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@FotoColID", System.Data.SqlDbType.NVarChar, 8, "FotoColID"), New System.Data.SqlClient.SqlParameter("@FotoResolution", System.Data.SqlDbType.NVarChar, 10, "FotoResolution"), New System.Data.SqlClient.SqlParameter("@FotoZoom", System.Data.SqlDbType.Int, 4, "FotoZoom"), New System.Data.SqlClient.SqlParameter("@Font", System.Data.SqlDbType.NVarChar, 50, "Font"), New System.Data.SqlClient.SqlParameter("@FotoGruppoPath", System.Data.SqlDbType.NVarChar, 250, "FotoGruppoPath"), New System.Data.SqlClient.SqlParameter("@Opzioni", System.Data.SqlDbType.NVarChar, 250, "Opzioni"), New System.Data.SqlClient.SqlParameter("@Original_ListinoID", System.Data.SqlDbType.NVarChar, 32, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListinoID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Ordine", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Ordine", System.Data.DataRowVersion.Original, Nothing)})
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(376, 624)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(376, 16)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 49
        '
        'Listini
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(968, 650)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ListBoxListini)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupListini)
        Me.Controls.Add(Me.butNewListino)
        Me.Controls.Add(Me.labListini)
        Me.Controls.Add(Me.txbNewListino)
        Me.Controls.Add(Me.labNewListino)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.CheckStandardHeader)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(984, 688)
        Me.Name = "Listini"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preislistenlayout"
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibCopertina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibCopertina1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibPagina1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibRetro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupListini.ResumeLayout(False)
        Me.GroupListini.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents DsPrezzi1 As Prezzi.dsPrezzi
    Friend WithEvents pibHeader As System.Windows.Forms.PictureBox
    Friend WithEvents labHeader As System.Windows.Forms.Label
    Friend WithEvents labPibHeader As System.Windows.Forms.Label
    Friend WithEvents OpenFileImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents daListePrezzi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents pibCopertina As System.Windows.Forms.PictureBox
    Friend WithEvents pibCopertina1 As System.Windows.Forms.PictureBox
    Friend WithEvents pibPagina As System.Windows.Forms.PictureBox
    Friend WithEvents pibPagina1 As System.Windows.Forms.PictureBox
    Friend WithEvents pibRetro As System.Windows.Forms.PictureBox
    Friend WithEvents labCopertina As System.Windows.Forms.Label
    Friend WithEvents labCopertina1 As System.Windows.Forms.Label
    Friend WithEvents labPagina As System.Windows.Forms.Label
    Friend WithEvents labPagina1 As System.Windows.Forms.Label
    Friend WithEvents labRetro As System.Windows.Forms.Label
    Friend WithEvents ComboFotoColID As System.Windows.Forms.ComboBox
    Friend WithEvents labFotoColID As System.Windows.Forms.Label
    Friend WithEvents labFotoResolution As System.Windows.Forms.Label
    Friend WithEvents ComboFotoResolution As System.Windows.Forms.ComboBox
    Friend WithEvents txbFont As System.Windows.Forms.TextBox
    Friend WithEvents labFont As System.Windows.Forms.Label
    Friend WithEvents labMargini As System.Windows.Forms.Label
    Friend WithEvents txbMargini As System.Windows.Forms.TextBox
    Friend WithEvents labHeaderFont As System.Windows.Forms.Label
    Friend WithEvents txbHeaderFont As System.Windows.Forms.TextBox
    Friend WithEvents labFooterFont As System.Windows.Forms.Label
    Friend WithEvents txbFooterFont As System.Windows.Forms.TextBox
    Friend WithEvents labHeaderText As System.Windows.Forms.Label
    Friend WithEvents labFooterText As System.Windows.Forms.Label
    Friend WithEvents labNewListino As System.Windows.Forms.Label
    Friend WithEvents txbNewListino As System.Windows.Forms.TextBox
    Friend WithEvents butNewListino As System.Windows.Forms.Button
    Friend WithEvents txbHTextDeu As System.Windows.Forms.TextBox
    Friend WithEvents txbHTextIta As System.Windows.Forms.TextBox
    Friend WithEvents txbFTextDeu As System.Windows.Forms.TextBox
    Friend WithEvents txbFTextEsp As System.Windows.Forms.TextBox
    Friend WithEvents txbHTextEsp As System.Windows.Forms.TextBox
    Friend WithEvents txbFTextEng As System.Windows.Forms.TextBox
    Friend WithEvents txbHTextEng As System.Windows.Forms.TextBox
    Friend WithEvents txbFTextIta As System.Windows.Forms.TextBox
    Friend WithEvents txbFTextFra As System.Windows.Forms.TextBox
    Friend WithEvents txbHTextFra As System.Windows.Forms.TextBox
    Friend WithEvents labListini As System.Windows.Forms.Label
    Friend WithEvents GroupListini As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents daListini As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents daTabColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents CntxMenuPib As System.Windows.Forms.ContextMenu
    Friend WithEvents CheckStandardHeader As System.Windows.Forms.CheckBox
    Friend WithEvents ListBoxListini As System.Windows.Forms.ListBox
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents daListiniDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ButSaveConfig As System.Windows.Forms.Button
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents labLogoLingua As System.Windows.Forms.Label
    Friend WithEvents ComboLinguaFoto As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
