<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListiniDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListiniDetail))
        Me.butSave = New System.Windows.Forms.Button()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.DataGridLDetail = New System.Windows.Forms.DataGrid()
        Me.DsPrezzi1 = New dsPrezzi()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBox1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridComboBox3 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridComboBox4 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ComboListini = New System.Windows.Forms.ComboBox()
        Me.labComboLayout = New System.Windows.Forms.Label()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.pibFoto = New System.Windows.Forms.PictureBox()
        Me.CntxMenuPib = New System.Windows.Forms.ContextMenu()
        Me.OpenFileImage = New System.Windows.Forms.OpenFileDialog()
        Me.labPibFoto = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.daListiniDetail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daListini = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daTabMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.butDown = New System.Windows.Forms.Button()
        Me.butUp = New System.Windows.Forms.Button()
        Me.daSelArt = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.ListBoxMisure = New System.Windows.Forms.ListBox()
        Me.labMisureXgruppo = New System.Windows.Forms.Label()
        Me.labCambiaOrdine = New System.Windows.Forms.Label()
        Me.labInfoMisura = New System.Windows.Forms.Label()
        Me.ComboCopiaListini = New System.Windows.Forms.ComboBox()
        Me.DataViewListiniCopia = New System.Data.DataView()
        Me.labInfoCopiaComposizione = New System.Windows.Forms.Label()
        Me.butCopiaComposizione = New System.Windows.Forms.Button()
        CType(Me.DataGridLDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pibFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewListiniCopia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butSave
        '
        Me.butSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSave.BackColor = System.Drawing.Color.Silver
        Me.butSave.Location = New System.Drawing.Point(888, 586)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(75, 23)
        Me.butSave.TabIndex = 4
        Me.butSave.Text = "speichern"
        Me.butSave.UseVisualStyleBackColor = False
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'DataGridLDetail
        '
        Me.DataGridLDetail.AllowSorting = False
        Me.DataGridLDetail.CaptionText = "Preislisten Inhalt"
        Me.DataGridLDetail.DataMember = "ListiniDetail"
        Me.DataGridLDetail.DataSource = Me.DsPrezzi1
        Me.DataGridLDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridLDetail.Location = New System.Drawing.Point(8, 40)
        Me.DataGridLDetail.Name = "DataGridLDetail"
        Me.DataGridLDetail.Size = New System.Drawing.Size(656, 544)
        Me.DataGridLDetail.TabIndex = 3
        Me.DataGridLDetail.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DsPrezzi1
        '
        Me.DsPrezzi1.DataSetName = "dsPrezzi"
        Me.DsPrezzi1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPrezzi1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGridLDetail
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridComboBox1, Me.DataGridTextBoxColumn3, Me.DataGridComboBox3, Me.DataGridComboBox4, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "ListiniDetail"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.MappingName = "Ordine"
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 35
        '
        'DataGridComboBox1
        '
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Gruppe"
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridColumnStyle).MappingName = "Gruppo"
        CType(Me.DataGridComboBox1, System.Windows.Forms.DataGridColumnStyle).Width = 190
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Mass"
        Me.DataGridTextBoxColumn3.MappingName = "MisID"
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.Width = 40
        '
        'DataGridComboBox3
        '
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Bilder"
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridColumnStyle).MappingName = "FotoColID"
        CType(Me.DataGridComboBox3, System.Windows.Forms.DataGridColumnStyle).Width = 75
        '
        'DataGridComboBox4
        '
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridTextBoxColumn).Format = ""
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridTextBoxColumn).FormatInfo = Nothing
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Auflösung"
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridColumnStyle).MappingName = "FotoResolution"
        CType(Me.DataGridComboBox4, System.Windows.Forms.DataGridColumnStyle).Width = 65
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Zoom"
        Me.DataGridTextBoxColumn2.MappingName = "FotoZoom"
        Me.DataGridTextBoxColumn2.Width = 40
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Font"
        Me.DataGridTextBoxColumn6.MappingName = "Font"
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 93
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Optionen"
        Me.DataGridTextBoxColumn7.MappingName = "Opzioni"
        Me.DataGridTextBoxColumn7.Width = 260
        '
        'ComboListini
        '
        Me.ComboListini.DataSource = Me.DsPrezzi1.Listini
        Me.ComboListini.DisplayMember = "ID"
        Me.ComboListini.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListini.Location = New System.Drawing.Point(8, 18)
        Me.ComboListini.Name = "ComboListini"
        Me.ComboListini.Size = New System.Drawing.Size(288, 21)
        Me.ComboListini.TabIndex = 0
        Me.ComboListini.ValueMember = "ID"
        '
        'labComboLayout
        '
        Me.labComboLayout.Location = New System.Drawing.Point(8, 0)
        Me.labComboLayout.Name = "labComboLayout"
        Me.labComboLayout.Size = New System.Drawing.Size(272, 18)
        Me.labComboLayout.TabIndex = 6
        Me.labComboLayout.Text = "Preislistenlayout"
        Me.labComboLayout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand2
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra"), New System.Data.Common.DataColumnMapping("VisInternet", "VisInternet"), New System.Data.Common.DataColumnMapping("VisListini", "VisListini")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT     ID, GrupIta, GrupEng, GrupEsp, GrupFra, GrupDeu, ProdIta, ProdDeu, Pro" & _
    "dEng, ProdEsp, ProdFra, VisInternet, VisListini" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabArtGruppi"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'pibFoto
        '
        Me.pibFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pibFoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pibFoto.ContextMenu = Me.CntxMenuPib
        Me.pibFoto.Cursor = System.Windows.Forms.Cursors.Default
        Me.pibFoto.Location = New System.Drawing.Point(672, 40)
        Me.pibFoto.Name = "pibFoto"
        Me.pibFoto.Size = New System.Drawing.Size(288, 288)
        Me.pibFoto.TabIndex = 5
        Me.pibFoto.TabStop = False
        '
        'labPibFoto
        '
        Me.labPibFoto.Location = New System.Drawing.Point(672, 24)
        Me.labPibFoto.Name = "labPibFoto"
        Me.labPibFoto.Size = New System.Drawing.Size(288, 16)
        Me.labPibFoto.TabIndex = 5
        Me.labPibFoto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'daListiniDetail
        '
        Me.daListiniDetail.DeleteCommand = Me.SqlDeleteCommand1
        Me.daListiniDetail.InsertCommand = Me.SqlInsertCommand1
        Me.daListiniDetail.SelectCommand = Me.SqlSelectCommand1
        Me.daListiniDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ListiniDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ListinoID", "ListinoID"), New System.Data.Common.DataColumnMapping("Ordine", "Ordine"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("FotoZoom", "FotoZoom"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("FotoGruppoPath", "FotoGruppoPath"), New System.Data.Common.DataColumnMapping("Opzioni", "Opzioni")})})
        Me.daListiniDetail.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM ListiniDetail WHERE (ListinoID = @Original_ListinoID) AND (Ordine = " & _
    "@Original_Ordine)"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ListinoID", System.Data.SqlDbType.NVarChar, 32, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListinoID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Ordine", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Ordine", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID"), New System.Data.SqlClient.SqlParameter("@Ordine", System.Data.SqlDbType.Int, 4, "Ordine"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@FotoColID", System.Data.SqlDbType.NVarChar, 8, "FotoColID"), New System.Data.SqlClient.SqlParameter("@FotoResolution", System.Data.SqlDbType.NVarChar, 10, "FotoResolution"), New System.Data.SqlClient.SqlParameter("@FotoZoom", System.Data.SqlDbType.Int, 4, "FotoZoom"), New System.Data.SqlClient.SqlParameter("@Font", System.Data.SqlDbType.NVarChar, 50, "Font"), New System.Data.SqlClient.SqlParameter("@FotoGruppoPath", System.Data.SqlDbType.NVarChar, 250, "FotoGruppoPath"), New System.Data.SqlClient.SqlParameter("@Opzioni", System.Data.SqlDbType.NVarChar, 250, "Opzioni")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom, Fo" & _
    "nt, FotoGruppoPath, Opzioni FROM ListiniDetail WHERE (ListinoID = @ListinoID)"
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ListinoID", System.Data.SqlDbType.NVarChar, 32, "ListinoID"), New System.Data.SqlClient.SqlParameter("@Ordine", System.Data.SqlDbType.Int, 4, "Ordine"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 8, "MisID"), New System.Data.SqlClient.SqlParameter("@FotoColID", System.Data.SqlDbType.NVarChar, 8, "FotoColID"), New System.Data.SqlClient.SqlParameter("@FotoResolution", System.Data.SqlDbType.NVarChar, 10, "FotoResolution"), New System.Data.SqlClient.SqlParameter("@FotoZoom", System.Data.SqlDbType.Int, 4, "FotoZoom"), New System.Data.SqlClient.SqlParameter("@Font", System.Data.SqlDbType.NVarChar, 50, "Font"), New System.Data.SqlClient.SqlParameter("@FotoGruppoPath", System.Data.SqlDbType.NVarChar, 250, "FotoGruppoPath"), New System.Data.SqlClient.SqlParameter("@Opzioni", System.Data.SqlDbType.NVarChar, 250, "Opzioni"), New System.Data.SqlClient.SqlParameter("@Original_ListinoID", System.Data.SqlDbType.NVarChar, 32, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ListinoID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Ordine", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Ordine", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daListini
        '
        Me.daListini.SelectCommand = Me.SqlSelectCommand3
        Me.daListini.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Listini", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("FotoColID", "FotoColID"), New System.Data.Common.DataColumnMapping("FotoResolution", "FotoResolution"), New System.Data.Common.DataColumnMapping("Font", "Font"), New System.Data.Common.DataColumnMapping("Margini", "Margini"), New System.Data.Common.DataColumnMapping("HeaderPath", "HeaderPath"), New System.Data.Common.DataColumnMapping("CopertinaPath", "CopertinaPath"), New System.Data.Common.DataColumnMapping("Copertina1Path", "Copertina1Path"), New System.Data.Common.DataColumnMapping("PaginaPath", "PaginaPath"), New System.Data.Common.DataColumnMapping("Pagina1Path", "Pagina1Path"), New System.Data.Common.DataColumnMapping("RetroPath", "RetroPath"), New System.Data.Common.DataColumnMapping("HTextIta", "HTextIta"), New System.Data.Common.DataColumnMapping("HTextDeu", "HTextDeu"), New System.Data.Common.DataColumnMapping("HTextEng", "HTextEng"), New System.Data.Common.DataColumnMapping("HTextEsp", "HTextEsp"), New System.Data.Common.DataColumnMapping("HTextFra", "HTextFra"), New System.Data.Common.DataColumnMapping("FTextIta", "FTextIta"), New System.Data.Common.DataColumnMapping("FTextDeu", "FTextDeu"), New System.Data.Common.DataColumnMapping("FTextEng", "FTextEng"), New System.Data.Common.DataColumnMapping("FTextEsp", "FTextEsp"), New System.Data.Common.DataColumnMapping("FTextFra", "FTextFra"), New System.Data.Common.DataColumnMapping("HeaderFont", "HeaderFont"), New System.Data.Common.DataColumnMapping("FooterFont", "FooterFont")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'daTabMisure
        '
        Me.daTabMisure.SelectCommand = Me.SqlSelectCommand4
        Me.daTabMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabMisure"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daTabColori
        '
        Me.daTabColori.SelectCommand = Me.SqlSelectCommand5
        Me.daTabColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabColori"
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'butDown
        '
        Me.butDown.Image = CType(resources.GetObject("butDown.Image"), System.Drawing.Image)
        Me.butDown.Location = New System.Drawing.Point(640, 16)
        Me.butDown.Name = "butDown"
        Me.butDown.Size = New System.Drawing.Size(23, 22)
        Me.butDown.TabIndex = 7
        '
        'butUp
        '
        Me.butUp.Image = CType(resources.GetObject("butUp.Image"), System.Drawing.Image)
        Me.butUp.Location = New System.Drawing.Point(616, 16)
        Me.butUp.Name = "butUp"
        Me.butUp.Size = New System.Drawing.Size(23, 22)
        Me.butUp.TabIndex = 8
        '
        'daSelArt
        '
        Me.daSelArt.SelectCommand = Me.SqlSelectCommand6
        Me.daSelArt.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArt", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("MisCm", "MisCm"), New System.Data.Common.DataColumnMapping("MisInch", "MisInch"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("CodCompress", "CodCompress"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra"), New System.Data.Common.DataColumnMapping("ColIta", "ColIta"), New System.Data.Common.DataColumnMapping("ColDeu", "ColDeu"), New System.Data.Common.DataColumnMapping("ColEng", "ColEng"), New System.Data.Common.DataColumnMapping("ColEsp", "ColEsp"), New System.Data.Common.DataColumnMapping("ColFra", "ColFra"), New System.Data.Common.DataColumnMapping("FotoIco", "FotoIco"), New System.Data.Common.DataColumnMapping("FotoCol", "FotoCol"), New System.Data.Common.DataColumnMapping("FotoLow", "FotoLow"), New System.Data.Common.DataColumnMapping("IvaID", "IvaID"), New System.Data.Common.DataColumnMapping("ContoID", "ContoID"), New System.Data.Common.DataColumnMapping("ForID", "ForID"), New System.Data.Common.DataColumnMapping("Provvigione", "Provvigione")})})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT DISTINCT ModID, MisID, Gruppo, CodControl, DescIta, DescDeu, DescEng, Des" & _
    "cEsp, DescFra FROM SelArt WHERE (Gruppo = @Gruppo)"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        Me.SqlSelectCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 50, "Gruppo")})
        '
        'ListBoxMisure
        '
        Me.ListBoxMisure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxMisure.Location = New System.Drawing.Point(672, 440)
        Me.ListBoxMisure.Name = "ListBoxMisure"
        Me.ListBoxMisure.Size = New System.Drawing.Size(80, 160)
        Me.ListBoxMisure.TabIndex = 9
        '
        'labMisureXgruppo
        '
        Me.labMisureXgruppo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labMisureXgruppo.Location = New System.Drawing.Point(760, 440)
        Me.labMisureXgruppo.Name = "labMisureXgruppo"
        Me.labMisureXgruppo.Size = New System.Drawing.Size(200, 80)
        Me.labMisureXgruppo.TabIndex = 10
        '
        'labCambiaOrdine
        '
        Me.labCambiaOrdine.Location = New System.Drawing.Point(440, 16)
        Me.labCambiaOrdine.Name = "labCambiaOrdine"
        Me.labCambiaOrdine.Size = New System.Drawing.Size(168, 23)
        Me.labCambiaOrdine.TabIndex = 11
        Me.labCambiaOrdine.Text = "Reihenfolge ändern"
        Me.labCambiaOrdine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labInfoMisura
        '
        Me.labInfoMisura.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfoMisura.Location = New System.Drawing.Point(672, 336)
        Me.labInfoMisura.Name = "labInfoMisura"
        Me.labInfoMisura.Size = New System.Drawing.Size(288, 96)
        Me.labInfoMisura.TabIndex = 12
        Me.labInfoMisura.Text = resources.GetString("labInfoMisura.Text")
        '
        'ComboCopiaListini
        '
        Me.ComboCopiaListini.DataSource = Me.DataViewListiniCopia
        Me.ComboCopiaListini.DisplayMember = "ID"
        Me.ComboCopiaListini.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCopiaListini.Location = New System.Drawing.Point(227, 588)
        Me.ComboCopiaListini.Name = "ComboCopiaListini"
        Me.ComboCopiaListini.Size = New System.Drawing.Size(358, 21)
        Me.ComboCopiaListini.TabIndex = 13
        Me.ComboCopiaListini.ValueMember = "ID"
        '
        'DataViewListiniCopia
        '
        Me.DataViewListiniCopia.Table = Me.DsPrezzi1.Listini
        '
        'labInfoCopiaComposizione
        '
        Me.labInfoCopiaComposizione.Location = New System.Drawing.Point(8, 591)
        Me.labInfoCopiaComposizione.Name = "labInfoCopiaComposizione"
        Me.labInfoCopiaComposizione.Size = New System.Drawing.Size(213, 18)
        Me.labInfoCopiaComposizione.TabIndex = 14
        Me.labInfoCopiaComposizione.Text = "Zusammensetzung einfügen von"
        '
        'butCopiaComposizione
        '
        Me.butCopiaComposizione.Location = New System.Drawing.Point(591, 586)
        Me.butCopiaComposizione.Name = "butCopiaComposizione"
        Me.butCopiaComposizione.Size = New System.Drawing.Size(75, 23)
        Me.butCopiaComposizione.TabIndex = 15
        Me.butCopiaComposizione.Text = "einfügen"
        Me.butCopiaComposizione.UseVisualStyleBackColor = True
        '
        'ListiniDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(968, 616)
        Me.Controls.Add(Me.butCopiaComposizione)
        Me.Controls.Add(Me.labInfoCopiaComposizione)
        Me.Controls.Add(Me.ComboCopiaListini)
        Me.Controls.Add(Me.labInfoMisura)
        Me.Controls.Add(Me.labCambiaOrdine)
        Me.Controls.Add(Me.labMisureXgruppo)
        Me.Controls.Add(Me.ListBoxMisure)
        Me.Controls.Add(Me.butUp)
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.labPibFoto)
        Me.Controls.Add(Me.pibFoto)
        Me.Controls.Add(Me.labComboLayout)
        Me.Controls.Add(Me.ComboListini)
        Me.Controls.Add(Me.DataGridLDetail)
        Me.Controls.Add(Me.butSave)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ListiniDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preislisten Zusammensetzung"
        CType(Me.DataGridLDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPrezzi1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pibFoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewListiniCopia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents labComboLayout As System.Windows.Forms.Label
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DsPrezzi1 As Prezzi.dsPrezzi
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents OpenFileImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pibFoto As System.Windows.Forms.PictureBox
    Friend WithEvents labPibFoto As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents daListiniDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ComboListini As System.Windows.Forms.ComboBox
    Friend WithEvents daListini As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DataGridComboBox1 As ControlsDorribex.DataGridComboBoxColumn
    Friend WithEvents daTabMisure As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DataGridComboBox3 As ControlsDorribex.DataGridComboBoxColumn
    Friend WithEvents DataGridComboBox4 As ControlsDorribex.DataGridComboBoxColumn
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DataGridLDetail As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents CntxMenuPib As System.Windows.Forms.ContextMenu
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents daSelArt As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ListBoxMisure As System.Windows.Forms.ListBox
    Friend WithEvents labMisureXgruppo As System.Windows.Forms.Label
    Friend WithEvents labCambiaOrdine As System.Windows.Forms.Label
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ComboCopiaListini As System.Windows.Forms.ComboBox
    Friend WithEvents labInfoCopiaComposizione As System.Windows.Forms.Label
    Friend WithEvents butCopiaComposizione As System.Windows.Forms.Button
    Friend WithEvents DataViewListiniCopia As System.Data.DataView
    Friend WithEvents labInfoMisura As System.Windows.Forms.Label
End Class
