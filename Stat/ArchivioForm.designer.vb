Partial Class ArchivioForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArchivioForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daSelArchivio = New System.Data.SqlClient.SqlDataAdapter()
        Me.TabPageGenerale = New System.Windows.Forms.TabPage()
        Me.GroupOpzioniGen = New System.Windows.Forms.GroupBox()
        Me.txbDocNumGen = New System.Windows.Forms.TextBox()
        Me.labDocNumGen = New System.Windows.Forms.Label()
        Me.butPreviewGen = New System.Windows.Forms.Button()
        Me.CheckEsculdiDate = New System.Windows.Forms.CheckBox()
        Me.RadioModIDEndGen = New System.Windows.Forms.RadioButton()
        Me.RadioModIDBeginGen = New System.Windows.Forms.RadioButton()
        Me.ComboNazioniGen = New System.Windows.Forms.ComboBox()
        Me.labNazioneGen = New System.Windows.Forms.Label()
        Me.txbCapGen = New System.Windows.Forms.TextBox()
        Me.labCapGen = New System.Windows.Forms.Label()
        Me.butCancelGen = New System.Windows.Forms.Button()
        Me.butStampaGen = New System.Windows.Forms.Button()
        Me.ComboGruppiGen = New System.Windows.Forms.ComboBox()
        Me.TabArtGruppiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsStat1 = New Stat.dsStat()
        Me.labGruppoGen = New System.Windows.Forms.Label()
        Me.ComboColoriGen = New System.Windows.Forms.ComboBox()
        Me.TabColoriBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.labColIDGen = New System.Windows.Forms.Label()
        Me.txbMisIDGen = New System.Windows.Forms.TextBox()
        Me.labMisIDGen = New System.Windows.Forms.Label()
        Me.txbModIDGen = New System.Windows.Forms.TextBox()
        Me.labModIDGen = New System.Windows.Forms.Label()
        Me.ComboListePrezziGen = New System.Windows.Forms.ComboBox()
        Me.labListinoGen = New System.Windows.Forms.Label()
        Me.ComboClientiGen = New System.Windows.Forms.ComboBox()
        Me.labClienteGen = New System.Windows.Forms.Label()
        Me.ComboDocumentoGen = New System.Windows.Forms.ComboBox()
        Me.labDocumentoGen = New System.Windows.Forms.Label()
        Me.DateTimeAGen = New System.Windows.Forms.DateTimePicker()
        Me.labDataAGen = New System.Windows.Forms.Label()
        Me.DateTimeDaGen = New System.Windows.Forms.DateTimePicker()
        Me.labPeriodoDaGen = New System.Windows.Forms.Label()
        Me.txbDescUnicaGen = New System.Windows.Forms.TextBox()
        Me.labDescUnicaGen = New System.Windows.Forms.Label()
        Me.GroupPeriodoGen = New System.Windows.Forms.GroupBox()
        Me.ProgressBarGen = New System.Windows.Forms.ProgressBar()
        Me.butLoadDataGen = New System.Windows.Forms.Button()
        Me.ComboAnnoGen = New System.Windows.Forms.ComboBox()
        Me.labAnnoGen = New System.Windows.Forms.Label()
        Me.GroupArchivio = New System.Windows.Forms.GroupBox()
        Me.PanelTotaliGen = New System.Windows.Forms.Panel()
        Me.labRigheGen = New System.Windows.Forms.Label()
        Me.labTotRigheGen = New System.Windows.Forms.Label()
        Me.labTotRigheVisualGen = New System.Windows.Forms.Label()
        Me.labTotaliRigheGen = New System.Windows.Forms.Label()
        Me.labTotQuantitaGen = New System.Windows.Forms.Label()
        Me.labTotImportiGen = New System.Windows.Forms.Label()
        Me.labTotaliGen = New System.Windows.Forms.Label()
        Me.DataGridViewArchivio = New System.Windows.Forms.DataGridView()
        Me.CauDeuDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CauItaDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataOperazDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataDocDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumDocDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModIDDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescModDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescMisDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescColDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValutaDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CambioDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScontoDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RagioneSocDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoteDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabIDDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CapDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocalitaDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazioneDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoEuroDGVArcivioTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelArchivioBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageClienti = New System.Windows.Forms.TabPage()
        Me.GroupClienti = New System.Windows.Forms.GroupBox()
        Me.DataGridViewClienti = New System.Windows.Forms.DataGridView()
        Me.RankDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RagioneSocDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModIDDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescModDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescMisDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescColDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoDGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoA1DGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoA2DGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoA3DGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoA4DGVCliColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelArcClientiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PanelTotaliClienti = New System.Windows.Forms.Panel()
        Me.labRigheCli = New System.Windows.Forms.Label()
        Me.labTotRigheCli = New System.Windows.Forms.Label()
        Me.labTotRigheVisualCli = New System.Windows.Forms.Label()
        Me.labTotaliRigheCli = New System.Windows.Forms.Label()
        Me.labTotQuantitaCli = New System.Windows.Forms.Label()
        Me.labTotImportiCli = New System.Windows.Forms.Label()
        Me.labTotaliCli = New System.Windows.Forms.Label()
        Me.GroupOpzioniClienti = New System.Windows.Forms.GroupBox()
        Me.ButPreviewClienti = New System.Windows.Forms.Button()
        Me.GroupSubOpzioniClienti = New System.Windows.Forms.GroupBox()
        Me.ComboColoriCli = New System.Windows.Forms.ComboBox()
        Me.TabColoriCliBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RadioModIDEndCli = New System.Windows.Forms.RadioButton()
        Me.labClientiClienti = New System.Windows.Forms.Label()
        Me.RadioModIDBeginCli = New System.Windows.Forms.RadioButton()
        Me.ComboClientiClienti = New System.Windows.Forms.ComboBox()
        Me.labGruppoClienti = New System.Windows.Forms.Label()
        Me.labColIDCli = New System.Windows.Forms.Label()
        Me.ComboGruppiClienti = New System.Windows.Forms.ComboBox()
        Me.TabArtGruppiCliBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.txbMisIDCli = New System.Windows.Forms.TextBox()
        Me.labModIDCli = New System.Windows.Forms.Label()
        Me.labMisIDCli = New System.Windows.Forms.Label()
        Me.txbModIDCli = New System.Windows.Forms.TextBox()
        Me.txbDescUnicaCli = New System.Windows.Forms.TextBox()
        Me.labDescUnicaCli = New System.Windows.Forms.Label()
        Me.butCancelClienti = New System.Windows.Forms.Button()
        Me.butStampaClienti = New System.Windows.Forms.Button()
        Me.GroupPeriodoClienti = New System.Windows.Forms.GroupBox()
        Me.CheckModelliRaggrArtCli = New System.Windows.Forms.CheckBox()
        Me.labNumAnniCli2 = New System.Windows.Forms.Label()
        Me.labNumAnniCli1 = New System.Windows.Forms.Label()
        Me.NumericNumAnniCli = New System.Windows.Forms.NumericUpDown()
        Me.RadioClientiSomme = New System.Windows.Forms.RadioButton()
        Me.RadioClientiDetail = New System.Windows.Forms.RadioButton()
        Me.ProgressBarClienti = New System.Windows.Forms.ProgressBar()
        Me.butLoadDataClienti = New System.Windows.Forms.Button()
        Me.ComboAnnoClienti = New System.Windows.Forms.ComboBox()
        Me.labAnnoClienti = New System.Windows.Forms.Label()
        Me.labPeriodoDaClienti = New System.Windows.Forms.Label()
        Me.DateTimeDaClienti = New System.Windows.Forms.DateTimePicker()
        Me.labPeriodoAClienti = New System.Windows.Forms.Label()
        Me.DateTimeAClienti = New System.Windows.Forms.DateTimePicker()
        Me.TabPageArticoli = New System.Windows.Forms.TabPage()
        Me.GroupArticoli = New System.Windows.Forms.GroupBox()
        Me.DataGridViewArticoli = New System.Windows.Forms.DataGridView()
        Me.RankDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModIDDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescModDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescMisDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescColDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaA0DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaA1DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Percent1DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaA2DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Percent2DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaA3DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Percent3DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaA4DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Percent4DGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GruppoDGVArtColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelArcArticoliBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PanelTotaliArticoli = New System.Windows.Forms.Panel()
        Me.labRigheArt = New System.Windows.Forms.Label()
        Me.labTotRigheArt = New System.Windows.Forms.Label()
        Me.labTotRigheVisualArt = New System.Windows.Forms.Label()
        Me.labTotaliRigheArt = New System.Windows.Forms.Label()
        Me.labTotQuantitaArt = New System.Windows.Forms.Label()
        Me.labTotImportiArt = New System.Windows.Forms.Label()
        Me.labTotaliArticoli = New System.Windows.Forms.Label()
        Me.GroupOpzioniArticoli = New System.Windows.Forms.GroupBox()
        Me.GroupSortArticoli = New System.Windows.Forms.GroupBox()
        Me.RadioArtModColMis = New System.Windows.Forms.RadioButton()
        Me.RadioArtGruppoModMisCol = New System.Windows.Forms.RadioButton()
        Me.RadioArtSortModMisCol = New System.Windows.Forms.RadioButton()
        Me.butPreviewArticoli = New System.Windows.Forms.Button()
        Me.ComboColoriArt = New System.Windows.Forms.ComboBox()
        Me.TabColoriArtBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RadioModIDEndArt = New System.Windows.Forms.RadioButton()
        Me.labColoriArticoli = New System.Windows.Forms.Label()
        Me.butCancelArticoli = New System.Windows.Forms.Button()
        Me.RadioModIDBeginArt = New System.Windows.Forms.RadioButton()
        Me.butStampaArticoli = New System.Windows.Forms.Button()
        Me.ComboGruppiArticoli = New System.Windows.Forms.ComboBox()
        Me.TabArtGruppiArtBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.labGruppoArticoli = New System.Windows.Forms.Label()
        Me.txbMisIDArt = New System.Windows.Forms.TextBox()
        Me.txbModIDArt = New System.Windows.Forms.TextBox()
        Me.labModIDArt = New System.Windows.Forms.Label()
        Me.labMisIDArt = New System.Windows.Forms.Label()
        Me.GroupPeriodoArticoli = New System.Windows.Forms.GroupBox()
        Me.CheckNoColoriArt = New System.Windows.Forms.CheckBox()
        Me.CheckModelliRaggrArtArt = New System.Windows.Forms.CheckBox()
        Me.labNumAnniArt2 = New System.Windows.Forms.Label()
        Me.lanNumAnniArt1 = New System.Windows.Forms.Label()
        Me.NumericNumAnniArt = New System.Windows.Forms.NumericUpDown()
        Me.ProgressBarArticoli = New System.Windows.Forms.ProgressBar()
        Me.butLoadDataArticoli = New System.Windows.Forms.Button()
        Me.ComboAnnoArticoli = New System.Windows.Forms.ComboBox()
        Me.labAnnoArticoli = New System.Windows.Forms.Label()
        Me.labPeriodoDaArticoli = New System.Windows.Forms.Label()
        Me.DateTimeDaArticoli = New System.Windows.Forms.DateTimePicker()
        Me.labPeriodoAArticoli = New System.Windows.Forms.Label()
        Me.DateTimeAArticoli = New System.Windows.Forms.DateTimePicker()
        Me.TabServizi = New System.Windows.Forms.TabPage()
        Me.GroupEditArchivio = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labDiffImporti = New System.Windows.Forms.Label()
        Me.labInfoDiffImporti = New System.Windows.Forms.Label()
        Me.labRowsCount = New System.Windows.Forms.Label()
        Me.labInfoRowsCount = New System.Windows.Forms.Label()
        Me.butArchivioSalva = New System.Windows.Forms.Button()
        Me.butIncongRepair = New System.Windows.Forms.Button()
        Me.DataGridViewArc = New System.Windows.Forms.DataGridView()
        Me.DataDocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumDocDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CliIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MisIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescModDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescMisDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescColDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantitaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrezzoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CauPartiIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArchivioBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.butIncongLoad = New System.Windows.Forms.Button()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtGruppi = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daTabColori = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daTabArtComponenti = New System.Data.SqlClient.SqlDataAdapter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daArchivio = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daTabMisure = New System.Data.SqlClient.SqlDataAdapter()
        Me.TabPageGenerale.SuspendLayout()
        Me.GroupOpzioniGen.SuspendLayout()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStat1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPeriodoGen.SuspendLayout()
        Me.GroupArchivio.SuspendLayout()
        Me.PanelTotaliGen.SuspendLayout()
        CType(Me.DataGridViewArchivio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelArchivioBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageClienti.SuspendLayout()
        Me.GroupClienti.SuspendLayout()
        CType(Me.DataGridViewClienti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelArcClientiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTotaliClienti.SuspendLayout()
        Me.GroupOpzioniClienti.SuspendLayout()
        Me.GroupSubOpzioniClienti.SuspendLayout()
        CType(Me.TabColoriCliBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabArtGruppiCliBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPeriodoClienti.SuspendLayout()
        CType(Me.NumericNumAnniCli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageArticoli.SuspendLayout()
        Me.GroupArticoli.SuspendLayout()
        CType(Me.DataGridViewArticoli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelArcArticoliBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTotaliArticoli.SuspendLayout()
        Me.GroupOpzioniArticoli.SuspendLayout()
        Me.GroupSortArticoli.SuspendLayout()
        CType(Me.TabColoriArtBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabArtGruppiArtBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPeriodoArticoli.SuspendLayout()
        CType(Me.NumericNumAnniArt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabServizi.SuspendLayout()
        Me.GroupEditArchivio.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewArc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchivioBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=dbserver.example;Initial Catalog=StatDb;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "DataDoc"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "DataDoc")})
        '
        'daSelArchivio
        '
        Me.daSelArchivio.SelectCommand = Me.SqlSelectCommand1
        Me.daSelArchivio.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArchivio", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("CauDeu", "CauDeu"), New System.Data.Common.DataColumnMapping("CauIta", "CauIta"), New System.Data.Common.DataColumnMapping("DataOperaz", "DataOperaz"), New System.Data.Common.DataColumnMapping("DataDoc", "DataDoc"), New System.Data.Common.DataColumnMapping("NumDoc", "NumDoc"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("Cambio", "Cambio"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione")})})
        '
        'TabPageGenerale
        '
        Me.TabPageGenerale.BackColor = System.Drawing.Color.Goldenrod
        Me.TabPageGenerale.Controls.Add(Me.GroupOpzioniGen)
        Me.TabPageGenerale.Controls.Add(Me.GroupPeriodoGen)
        Me.TabPageGenerale.Controls.Add(Me.GroupArchivio)
        Me.TabPageGenerale.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGenerale.Name = "TabPageGenerale"
        Me.TabPageGenerale.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGenerale.Size = New System.Drawing.Size(984, 660)
        Me.TabPageGenerale.TabIndex = 0
        Me.TabPageGenerale.Text = "Allgemein"
        '
        'GroupOpzioniGen
        '
        Me.GroupOpzioniGen.Controls.Add(Me.txbDocNumGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labDocNumGen)
        Me.GroupOpzioniGen.Controls.Add(Me.butPreviewGen)
        Me.GroupOpzioniGen.Controls.Add(Me.CheckEsculdiDate)
        Me.GroupOpzioniGen.Controls.Add(Me.RadioModIDEndGen)
        Me.GroupOpzioniGen.Controls.Add(Me.RadioModIDBeginGen)
        Me.GroupOpzioniGen.Controls.Add(Me.ComboNazioniGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labNazioneGen)
        Me.GroupOpzioniGen.Controls.Add(Me.txbCapGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labCapGen)
        Me.GroupOpzioniGen.Controls.Add(Me.butCancelGen)
        Me.GroupOpzioniGen.Controls.Add(Me.butStampaGen)
        Me.GroupOpzioniGen.Controls.Add(Me.ComboGruppiGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labGruppoGen)
        Me.GroupOpzioniGen.Controls.Add(Me.ComboColoriGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labColIDGen)
        Me.GroupOpzioniGen.Controls.Add(Me.txbMisIDGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labMisIDGen)
        Me.GroupOpzioniGen.Controls.Add(Me.txbModIDGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labModIDGen)
        Me.GroupOpzioniGen.Controls.Add(Me.ComboListePrezziGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labListinoGen)
        Me.GroupOpzioniGen.Controls.Add(Me.ComboClientiGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labClienteGen)
        Me.GroupOpzioniGen.Controls.Add(Me.ComboDocumentoGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labDocumentoGen)
        Me.GroupOpzioniGen.Controls.Add(Me.DateTimeAGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labDataAGen)
        Me.GroupOpzioniGen.Controls.Add(Me.DateTimeDaGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labPeriodoDaGen)
        Me.GroupOpzioniGen.Controls.Add(Me.txbDescUnicaGen)
        Me.GroupOpzioniGen.Controls.Add(Me.labDescUnicaGen)
        Me.GroupOpzioniGen.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupOpzioniGen.Location = New System.Drawing.Point(3, 46)
        Me.GroupOpzioniGen.Name = "GroupOpzioniGen"
        Me.GroupOpzioniGen.Size = New System.Drawing.Size(978, 98)
        Me.GroupOpzioniGen.TabIndex = 3
        Me.GroupOpzioniGen.TabStop = False
        Me.GroupOpzioniGen.Text = "Abfrage Optionen"
        '
        'txbDocNumGen
        '
        Me.txbDocNumGen.Location = New System.Drawing.Point(528, 13)
        Me.txbDocNumGen.Name = "txbDocNumGen"
        Me.txbDocNumGen.Size = New System.Drawing.Size(54, 21)
        Me.txbDocNumGen.TabIndex = 29
        '
        'labDocNumGen
        '
        Me.labDocNumGen.AutoSize = True
        Me.labDocNumGen.Location = New System.Drawing.Point(476, 17)
        Me.labDocNumGen.Name = "labDocNumGen"
        Me.labDocNumGen.Size = New System.Drawing.Size(47, 13)
        Me.labDocNumGen.TabIndex = 28
        Me.labDocNumGen.Text = "DokNr."
        '
        'butPreviewGen
        '
        Me.butPreviewGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreviewGen.BackgroundImage = CType(resources.GetObject("butPreviewGen.BackgroundImage"), System.Drawing.Image)
        Me.butPreviewGen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPreviewGen.Location = New System.Drawing.Point(908, 34)
        Me.butPreviewGen.Name = "butPreviewGen"
        Me.butPreviewGen.Size = New System.Drawing.Size(32, 32)
        Me.butPreviewGen.TabIndex = 27
        Me.butPreviewGen.UseVisualStyleBackColor = True
        '
        'CheckEsculdiDate
        '
        Me.CheckEsculdiDate.Location = New System.Drawing.Point(160, 13)
        Me.CheckEsculdiDate.Name = "CheckEsculdiDate"
        Me.CheckEsculdiDate.Size = New System.Drawing.Size(91, 53)
        Me.CheckEsculdiDate.TabIndex = 26
        Me.CheckEsculdiDate.Text = "ignoriere Zeit Auswahl"
        Me.CheckEsculdiDate.UseVisualStyleBackColor = True
        '
        'RadioModIDEndGen
        '
        Me.RadioModIDEndGen.AutoSize = True
        Me.RadioModIDEndGen.Location = New System.Drawing.Point(496, 68)
        Me.RadioModIDEndGen.Name = "RadioModIDEndGen"
        Me.RadioModIDEndGen.Size = New System.Drawing.Size(60, 17)
        Me.RadioModIDEndGen.TabIndex = 25
        Me.RadioModIDEndGen.TabStop = True
        Me.RadioModIDEndGen.Text = "K.Ende"
        Me.RadioModIDEndGen.UseVisualStyleBackColor = True
        '
        'RadioModIDBeginGen
        '
        Me.RadioModIDBeginGen.AutoSize = True
        Me.RadioModIDBeginGen.Location = New System.Drawing.Point(413, 68)
        Me.RadioModIDBeginGen.Name = "RadioModIDBeginGen"
        Me.RadioModIDBeginGen.Size = New System.Drawing.Size(69, 17)
        Me.RadioModIDBeginGen.TabIndex = 24
        Me.RadioModIDBeginGen.TabStop = True
        Me.RadioModIDBeginGen.Text = "K.Anfang"
        Me.RadioModIDBeginGen.UseVisualStyleBackColor = True
        '
        'ComboNazioniGen
        '
        Me.ComboNazioniGen.FormattingEnabled = True
        Me.ComboNazioniGen.Location = New System.Drawing.Point(739, 41)
        Me.ComboNazioniGen.Name = "ComboNazioniGen"
        Me.ComboNazioniGen.Size = New System.Drawing.Size(168, 21)
        Me.ComboNazioniGen.TabIndex = 23
        '
        'labNazioneGen
        '
        Me.labNazioneGen.AutoSize = True
        Me.labNazioneGen.Location = New System.Drawing.Point(699, 44)
        Me.labNazioneGen.Name = "labNazioneGen"
        Me.labNazioneGen.Size = New System.Drawing.Size(34, 13)
        Me.labNazioneGen.TabIndex = 22
        Me.labNazioneGen.Text = "Land"
        '
        'txbCapGen
        '
        Me.txbCapGen.Location = New System.Drawing.Point(637, 41)
        Me.txbCapGen.Name = "txbCapGen"
        Me.txbCapGen.Size = New System.Drawing.Size(52, 21)
        Me.txbCapGen.TabIndex = 21
        '
        'labCapGen
        '
        Me.labCapGen.AutoSize = True
        Me.labCapGen.Location = New System.Drawing.Point(557, 44)
        Me.labCapGen.Name = "labCapGen"
        Me.labCapGen.Size = New System.Drawing.Size(70, 13)
        Me.labCapGen.TabIndex = 20
        Me.labCapGen.Text = "(Teil)P.L.Z."
        '
        'butCancelGen
        '
        Me.butCancelGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancelGen.BackgroundImage = CType(resources.GetObject("butCancelGen.BackgroundImage"), System.Drawing.Image)
        Me.butCancelGen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butCancelGen.Location = New System.Drawing.Point(940, 13)
        Me.butCancelGen.Name = "butCancelGen"
        Me.butCancelGen.Size = New System.Drawing.Size(32, 32)
        Me.butCancelGen.TabIndex = 19
        Me.butCancelGen.UseVisualStyleBackColor = True
        '
        'butStampaGen
        '
        Me.butStampaGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampaGen.BackgroundImage = CType(resources.GetObject("butStampaGen.BackgroundImage"), System.Drawing.Image)
        Me.butStampaGen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butStampaGen.Location = New System.Drawing.Point(940, 56)
        Me.butStampaGen.Name = "butStampaGen"
        Me.butStampaGen.Size = New System.Drawing.Size(32, 32)
        Me.butStampaGen.TabIndex = 18
        Me.butStampaGen.UseVisualStyleBackColor = True
        '
        'ComboGruppiGen
        '
        Me.ComboGruppiGen.DataSource = Me.TabArtGruppiBindingSource
        Me.ComboGruppiGen.DisplayMember = "GrupIta"
        Me.ComboGruppiGen.DropDownWidth = 260
        Me.ComboGruppiGen.FormattingEnabled = True
        Me.ComboGruppiGen.Location = New System.Drawing.Point(61, 67)
        Me.ComboGruppiGen.MaxDropDownItems = 32
        Me.ComboGruppiGen.Name = "ComboGruppiGen"
        Me.ComboGruppiGen.Size = New System.Drawing.Size(179, 21)
        Me.ComboGruppiGen.TabIndex = 17
        Me.ComboGruppiGen.ValueMember = "ID"
        '
        'TabArtGruppiBindingSource
        '
        Me.TabArtGruppiBindingSource.DataMember = "TabArtGruppi"
        Me.TabArtGruppiBindingSource.DataSource = Me.DsStat1
        '
        'DsStat1
        '
        Me.DsStat1.DataSetName = "dsStat"
        Me.DsStat1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsStat1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'labGruppoGen
        '
        Me.labGruppoGen.AutoSize = True
        Me.labGruppoGen.Location = New System.Drawing.Point(6, 70)
        Me.labGruppoGen.Name = "labGruppoGen"
        Me.labGruppoGen.Size = New System.Drawing.Size(49, 13)
        Me.labGruppoGen.TabIndex = 16
        Me.labGruppoGen.Text = "Gruppe"
        '
        'ComboColoriGen
        '
        Me.ComboColoriGen.DataSource = Me.TabColoriBindingSource
        Me.ComboColoriGen.DisplayMember = "DescIta"
        Me.ComboColoriGen.DropDownWidth = 220
        Me.ComboColoriGen.FormattingEnabled = True
        Me.ComboColoriGen.Location = New System.Drawing.Point(739, 67)
        Me.ComboColoriGen.MaxDropDownItems = 32
        Me.ComboColoriGen.Name = "ComboColoriGen"
        Me.ComboColoriGen.Size = New System.Drawing.Size(168, 21)
        Me.ComboColoriGen.TabIndex = 15
        Me.ComboColoriGen.ValueMember = "ID"
        '
        'TabColoriBindingSource
        '
        Me.TabColoriBindingSource.DataMember = "TabColori"
        Me.TabColoriBindingSource.DataSource = Me.DsStat1
        '
        'labColIDGen
        '
        Me.labColIDGen.AutoSize = True
        Me.labColIDGen.Location = New System.Drawing.Point(661, 70)
        Me.labColIDGen.Name = "labColIDGen"
        Me.labColIDGen.Size = New System.Drawing.Size(72, 13)
        Me.labColIDGen.TabIndex = 14
        Me.labColIDGen.Text = "Ausführung"
        '
        'txbMisIDGen
        '
        Me.txbMisIDGen.Location = New System.Drawing.Point(617, 67)
        Me.txbMisIDGen.Name = "txbMisIDGen"
        Me.txbMisIDGen.Size = New System.Drawing.Size(38, 21)
        Me.txbMisIDGen.TabIndex = 13
        '
        'labMisIDGen
        '
        Me.labMisIDGen.AutoSize = True
        Me.labMisIDGen.Location = New System.Drawing.Point(576, 70)
        Me.labMisIDGen.Name = "labMisIDGen"
        Me.labMisIDGen.Size = New System.Drawing.Size(35, 13)
        Me.labMisIDGen.TabIndex = 12
        Me.labMisIDGen.Text = "Mass"
        '
        'txbModIDGen
        '
        Me.txbModIDGen.Location = New System.Drawing.Point(323, 67)
        Me.txbModIDGen.Name = "txbModIDGen"
        Me.txbModIDGen.Size = New System.Drawing.Size(84, 21)
        Me.txbModIDGen.TabIndex = 11
        '
        'labModIDGen
        '
        Me.labModIDGen.AutoSize = True
        Me.labModIDGen.Location = New System.Drawing.Point(244, 70)
        Me.labModIDGen.Name = "labModIDGen"
        Me.labModIDGen.Size = New System.Drawing.Size(73, 13)
        Me.labModIDGen.TabIndex = 10
        Me.labModIDGen.Text = "(Teil)Kodex"
        '
        'ComboListePrezziGen
        '
        Me.ComboListePrezziGen.FormattingEnabled = True
        Me.ComboListePrezziGen.Location = New System.Drawing.Point(323, 41)
        Me.ComboListePrezziGen.Name = "ComboListePrezziGen"
        Me.ComboListePrezziGen.Size = New System.Drawing.Size(121, 21)
        Me.ComboListePrezziGen.TabIndex = 9
        '
        'labListinoGen
        '
        Me.labListinoGen.AutoSize = True
        Me.labListinoGen.Location = New System.Drawing.Point(259, 44)
        Me.labListinoGen.Name = "labListinoGen"
        Me.labListinoGen.Size = New System.Drawing.Size(58, 13)
        Me.labListinoGen.TabIndex = 8
        Me.labListinoGen.Text = "Preisliste"
        '
        'ComboClientiGen
        '
        Me.ComboClientiGen.DropDownWidth = 300
        Me.ComboClientiGen.FormattingEnabled = True
        Me.ComboClientiGen.Location = New System.Drawing.Point(637, 14)
        Me.ComboClientiGen.MaxDropDownItems = 32
        Me.ComboClientiGen.Name = "ComboClientiGen"
        Me.ComboClientiGen.Size = New System.Drawing.Size(270, 21)
        Me.ComboClientiGen.TabIndex = 7
        '
        'labClienteGen
        '
        Me.labClienteGen.AutoSize = True
        Me.labClienteGen.Location = New System.Drawing.Point(588, 18)
        Me.labClienteGen.Name = "labClienteGen"
        Me.labClienteGen.Size = New System.Drawing.Size(43, 13)
        Me.labClienteGen.TabIndex = 6
        Me.labClienteGen.Text = "Kunde"
        '
        'ComboDocumentoGen
        '
        Me.ComboDocumentoGen.FormattingEnabled = True
        Me.ComboDocumentoGen.Location = New System.Drawing.Point(323, 15)
        Me.ComboDocumentoGen.Name = "ComboDocumentoGen"
        Me.ComboDocumentoGen.Size = New System.Drawing.Size(147, 21)
        Me.ComboDocumentoGen.TabIndex = 5
        '
        'labDocumentoGen
        '
        Me.labDocumentoGen.AutoSize = True
        Me.labDocumentoGen.Location = New System.Drawing.Point(251, 18)
        Me.labDocumentoGen.Name = "labDocumentoGen"
        Me.labDocumentoGen.Size = New System.Drawing.Size(66, 13)
        Me.labDocumentoGen.TabIndex = 4
        Me.labDocumentoGen.Text = "Dokument"
        '
        'DateTimeAGen
        '
        Me.DateTimeAGen.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeAGen.Location = New System.Drawing.Point(61, 40)
        Me.DateTimeAGen.Name = "DateTimeAGen"
        Me.DateTimeAGen.Size = New System.Drawing.Size(91, 21)
        Me.DateTimeAGen.TabIndex = 3
        '
        'labDataAGen
        '
        Me.labDataAGen.AutoSize = True
        Me.labDataAGen.Location = New System.Drawing.Point(20, 44)
        Me.labDataAGen.Name = "labDataAGen"
        Me.labDataAGen.Size = New System.Drawing.Size(23, 13)
        Me.labDataAGen.TabIndex = 2
        Me.labDataAGen.Text = "bis"
        '
        'DateTimeDaGen
        '
        Me.DateTimeDaGen.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDaGen.Location = New System.Drawing.Point(61, 13)
        Me.DateTimeDaGen.Name = "DateTimeDaGen"
        Me.DateTimeDaGen.Size = New System.Drawing.Size(91, 21)
        Me.DateTimeDaGen.TabIndex = 1
        '
        'labPeriodoDaGen
        '
        Me.labPeriodoDaGen.AutoSize = True
        Me.labPeriodoDaGen.Location = New System.Drawing.Point(11, 17)
        Me.labPeriodoDaGen.Name = "labPeriodoDaGen"
        Me.labPeriodoDaGen.Size = New System.Drawing.Size(32, 13)
        Me.labPeriodoDaGen.TabIndex = 0
        Me.labPeriodoDaGen.Text = "vom"
        '
        'txbDescUnicaGen
        '
        Me.txbDescUnicaGen.Location = New System.Drawing.Point(637, 68)
        Me.txbDescUnicaGen.Name = "txbDescUnicaGen"
        Me.txbDescUnicaGen.Size = New System.Drawing.Size(270, 21)
        Me.txbDescUnicaGen.TabIndex = 31
        '
        'labDescUnicaGen
        '
        Me.labDescUnicaGen.AutoSize = True
        Me.labDescUnicaGen.Location = New System.Drawing.Point(581, 72)
        Me.labDescUnicaGen.Name = "labDescUnicaGen"
        Me.labDescUnicaGen.Size = New System.Drawing.Size(50, 13)
        Me.labDescUnicaGen.TabIndex = 30
        Me.labDescUnicaGen.Text = "Beschr."
        '
        'GroupPeriodoGen
        '
        Me.GroupPeriodoGen.Controls.Add(Me.ProgressBarGen)
        Me.GroupPeriodoGen.Controls.Add(Me.butLoadDataGen)
        Me.GroupPeriodoGen.Controls.Add(Me.ComboAnnoGen)
        Me.GroupPeriodoGen.Controls.Add(Me.labAnnoGen)
        Me.GroupPeriodoGen.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupPeriodoGen.Location = New System.Drawing.Point(3, 3)
        Me.GroupPeriodoGen.Name = "GroupPeriodoGen"
        Me.GroupPeriodoGen.Size = New System.Drawing.Size(978, 43)
        Me.GroupPeriodoGen.TabIndex = 2
        Me.GroupPeriodoGen.TabStop = False
        Me.GroupPeriodoGen.Text = "Datenauswahl"
        '
        'ProgressBarGen
        '
        Me.ProgressBarGen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarGen.Location = New System.Drawing.Point(132, 18)
        Me.ProgressBarGen.Name = "ProgressBarGen"
        Me.ProgressBarGen.Size = New System.Drawing.Size(730, 13)
        Me.ProgressBarGen.Step = 1
        Me.ProgressBarGen.TabIndex = 3
        '
        'butLoadDataGen
        '
        Me.butLoadDataGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butLoadDataGen.Location = New System.Drawing.Point(880, 12)
        Me.butLoadDataGen.Name = "butLoadDataGen"
        Me.butLoadDataGen.Size = New System.Drawing.Size(92, 23)
        Me.butLoadDataGen.TabIndex = 2
        Me.butLoadDataGen.Text = "lade Daten"
        Me.butLoadDataGen.UseVisualStyleBackColor = True
        '
        'ComboAnnoGen
        '
        Me.ComboAnnoGen.FormattingEnabled = True
        Me.ComboAnnoGen.Location = New System.Drawing.Point(49, 14)
        Me.ComboAnnoGen.Name = "ComboAnnoGen"
        Me.ComboAnnoGen.Size = New System.Drawing.Size(68, 21)
        Me.ComboAnnoGen.TabIndex = 1
        '
        'labAnnoGen
        '
        Me.labAnnoGen.AutoSize = True
        Me.labAnnoGen.Location = New System.Drawing.Point(12, 17)
        Me.labAnnoGen.Name = "labAnnoGen"
        Me.labAnnoGen.Size = New System.Drawing.Size(31, 13)
        Me.labAnnoGen.TabIndex = 0
        Me.labAnnoGen.Text = "Jahr"
        '
        'GroupArchivio
        '
        Me.GroupArchivio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupArchivio.Controls.Add(Me.PanelTotaliGen)
        Me.GroupArchivio.Controls.Add(Me.DataGridViewArchivio)
        Me.GroupArchivio.Location = New System.Drawing.Point(3, 140)
        Me.GroupArchivio.Name = "GroupArchivio"
        Me.GroupArchivio.Size = New System.Drawing.Size(978, 517)
        Me.GroupArchivio.TabIndex = 4
        Me.GroupArchivio.TabStop = False
        '
        'PanelTotaliGen
        '
        Me.PanelTotaliGen.Controls.Add(Me.labRigheGen)
        Me.PanelTotaliGen.Controls.Add(Me.labTotRigheGen)
        Me.PanelTotaliGen.Controls.Add(Me.labTotRigheVisualGen)
        Me.PanelTotaliGen.Controls.Add(Me.labTotaliRigheGen)
        Me.PanelTotaliGen.Controls.Add(Me.labTotQuantitaGen)
        Me.PanelTotaliGen.Controls.Add(Me.labTotImportiGen)
        Me.PanelTotaliGen.Controls.Add(Me.labTotaliGen)
        Me.PanelTotaliGen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelTotaliGen.Location = New System.Drawing.Point(3, 483)
        Me.PanelTotaliGen.Name = "PanelTotaliGen"
        Me.PanelTotaliGen.Size = New System.Drawing.Size(972, 31)
        Me.PanelTotaliGen.TabIndex = 1
        '
        'labRigheGen
        '
        Me.labRigheGen.Location = New System.Drawing.Point(176, 6)
        Me.labRigheGen.Name = "labRigheGen"
        Me.labRigheGen.Size = New System.Drawing.Size(33, 20)
        Me.labRigheGen.TabIndex = 4
        Me.labRigheGen.Text = "von"
        Me.labRigheGen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTotRigheGen
        '
        Me.labTotRigheGen.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheGen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheGen.Location = New System.Drawing.Point(215, 6)
        Me.labTotRigheGen.Name = "labTotRigheGen"
        Me.labTotRigheGen.Size = New System.Drawing.Size(77, 20)
        Me.labTotRigheGen.TabIndex = 5
        Me.labTotRigheGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotRigheVisualGen
        '
        Me.labTotRigheVisualGen.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheVisualGen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheVisualGen.Location = New System.Drawing.Point(93, 6)
        Me.labTotRigheVisualGen.Name = "labTotRigheVisualGen"
        Me.labTotRigheVisualGen.Size = New System.Drawing.Size(77, 20)
        Me.labTotRigheVisualGen.TabIndex = 4
        Me.labTotRigheVisualGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotaliRigheGen
        '
        Me.labTotaliRigheGen.Location = New System.Drawing.Point(3, 6)
        Me.labTotaliRigheGen.Name = "labTotaliRigheGen"
        Me.labTotaliRigheGen.Size = New System.Drawing.Size(84, 20)
        Me.labTotaliRigheGen.TabIndex = 3
        Me.labTotaliRigheGen.Text = "Datensätze"
        Me.labTotaliRigheGen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labTotQuantitaGen
        '
        Me.labTotQuantitaGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotQuantitaGen.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotQuantitaGen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotQuantitaGen.Location = New System.Drawing.Point(771, 6)
        Me.labTotQuantitaGen.Name = "labTotQuantitaGen"
        Me.labTotQuantitaGen.Size = New System.Drawing.Size(76, 20)
        Me.labTotQuantitaGen.TabIndex = 2
        Me.labTotQuantitaGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotImportiGen
        '
        Me.labTotImportiGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotImportiGen.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotImportiGen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotImportiGen.Location = New System.Drawing.Point(853, 6)
        Me.labTotImportiGen.Name = "labTotImportiGen"
        Me.labTotImportiGen.Size = New System.Drawing.Size(116, 20)
        Me.labTotImportiGen.TabIndex = 1
        Me.labTotImportiGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotaliGen
        '
        Me.labTotaliGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotaliGen.Location = New System.Drawing.Point(658, 6)
        Me.labTotaliGen.Name = "labTotaliGen"
        Me.labTotaliGen.Size = New System.Drawing.Size(107, 20)
        Me.labTotaliGen.TabIndex = 0
        Me.labTotaliGen.Text = "Gesamtsummen"
        Me.labTotaliGen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewArchivio
        '
        Me.DataGridViewArchivio.AllowUserToAddRows = False
        Me.DataGridViewArchivio.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.DataGridViewArchivio.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewArchivio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewArchivio.AutoGenerateColumns = False
        Me.DataGridViewArchivio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewArchivio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CauDeuDGVArcivioTextBoxColumn, Me.CauItaDGVArcivioTextBoxColumn, Me.DataOperazDGVArcivioTextBoxColumn, Me.DataDocDGVArcivioTextBoxColumn, Me.NumDocDGVArcivioTextBoxColumn, Me.ModIDDGVArcivioTextBoxColumn, Me.MisIDDGVArcivioTextBoxColumn, Me.ColIDDGVArcivioTextBoxColumn, Me.DescModDGVArcivioTextBoxColumn, Me.DescMisDGVArcivioTextBoxColumn, Me.DescColDGVArcivioTextBoxColumn, Me.QuantitaDGVArcivioTextBoxColumn, Me.PrezzoDGVArcivioTextBoxColumn, Me.ImportoDGVArcivioTextBoxColumn, Me.ValutaDGVArcivioTextBoxColumn, Me.CambioDGVArcivioTextBoxColumn, Me.ScontoDGVArcivioTextBoxColumn, Me.CliIDDGVArcivioTextBoxColumn, Me.RagioneSocDGVArcivioTextBoxColumn, Me.NoteDGVArcivioTextBoxColumn, Me.TabIDDGVArcivioTextBoxColumn, Me.GruppoDGVArcivioTextBoxColumn, Me.CapDGVArcivioTextBoxColumn, Me.LocalitaDGVArcivioTextBoxColumn, Me.NazioneDGVArcivioTextBoxColumn, Me.ImportoEuroDGVArcivioTextBoxColumn})
        Me.DataGridViewArchivio.DataSource = Me.SelArchivioBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewArchivio.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewArchivio.Location = New System.Drawing.Point(3, 12)
        Me.DataGridViewArchivio.Name = "DataGridViewArchivio"
        Me.DataGridViewArchivio.ReadOnly = True
        Me.DataGridViewArchivio.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewArchivio.Size = New System.Drawing.Size(972, 469)
        Me.DataGridViewArchivio.TabIndex = 0
        '
        'CauDeuDGVArcivioTextBoxColumn
        '
        Me.CauDeuDGVArcivioTextBoxColumn.DataPropertyName = "CauDeu"
        Me.CauDeuDGVArcivioTextBoxColumn.Frozen = True
        Me.CauDeuDGVArcivioTextBoxColumn.HeaderText = "Dokument"
        Me.CauDeuDGVArcivioTextBoxColumn.Name = "CauDeuDGVArcivioTextBoxColumn"
        Me.CauDeuDGVArcivioTextBoxColumn.ReadOnly = True
        Me.CauDeuDGVArcivioTextBoxColumn.Width = 70
        '
        'CauItaDGVArcivioTextBoxColumn
        '
        Me.CauItaDGVArcivioTextBoxColumn.DataPropertyName = "CauIta"
        Me.CauItaDGVArcivioTextBoxColumn.Frozen = True
        Me.CauItaDGVArcivioTextBoxColumn.HeaderText = "Documento"
        Me.CauItaDGVArcivioTextBoxColumn.Name = "CauItaDGVArcivioTextBoxColumn"
        Me.CauItaDGVArcivioTextBoxColumn.ReadOnly = True
        Me.CauItaDGVArcivioTextBoxColumn.Width = 70
        '
        'DataOperazDGVArcivioTextBoxColumn
        '
        Me.DataOperazDGVArcivioTextBoxColumn.DataPropertyName = "DataOperaz"
        DataGridViewCellStyle3.Format = "d"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DataOperazDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataOperazDGVArcivioTextBoxColumn.Frozen = True
        Me.DataOperazDGVArcivioTextBoxColumn.HeaderText = "Op.Datum"
        Me.DataOperazDGVArcivioTextBoxColumn.Name = "DataOperazDGVArcivioTextBoxColumn"
        Me.DataOperazDGVArcivioTextBoxColumn.ReadOnly = True
        Me.DataOperazDGVArcivioTextBoxColumn.Width = 75
        '
        'DataDocDGVArcivioTextBoxColumn
        '
        Me.DataDocDGVArcivioTextBoxColumn.DataPropertyName = "DataDoc"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataDocDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataDocDGVArcivioTextBoxColumn.Frozen = True
        Me.DataDocDGVArcivioTextBoxColumn.HeaderText = "Dok.Datum"
        Me.DataDocDGVArcivioTextBoxColumn.Name = "DataDocDGVArcivioTextBoxColumn"
        Me.DataDocDGVArcivioTextBoxColumn.ReadOnly = True
        Me.DataDocDGVArcivioTextBoxColumn.Width = 75
        '
        'NumDocDGVArcivioTextBoxColumn
        '
        Me.NumDocDGVArcivioTextBoxColumn.DataPropertyName = "NumDoc"
        Me.NumDocDGVArcivioTextBoxColumn.HeaderText = "Dok.Nr."
        Me.NumDocDGVArcivioTextBoxColumn.Name = "NumDocDGVArcivioTextBoxColumn"
        Me.NumDocDGVArcivioTextBoxColumn.ReadOnly = True
        Me.NumDocDGVArcivioTextBoxColumn.Width = 50
        '
        'ModIDDGVArcivioTextBoxColumn
        '
        Me.ModIDDGVArcivioTextBoxColumn.DataPropertyName = "ModID"
        Me.ModIDDGVArcivioTextBoxColumn.HeaderText = "Kodex"
        Me.ModIDDGVArcivioTextBoxColumn.Name = "ModIDDGVArcivioTextBoxColumn"
        Me.ModIDDGVArcivioTextBoxColumn.ReadOnly = True
        Me.ModIDDGVArcivioTextBoxColumn.Width = 75
        '
        'MisIDDGVArcivioTextBoxColumn
        '
        Me.MisIDDGVArcivioTextBoxColumn.DataPropertyName = "MisID"
        Me.MisIDDGVArcivioTextBoxColumn.HeaderText = ""
        Me.MisIDDGVArcivioTextBoxColumn.Name = "MisIDDGVArcivioTextBoxColumn"
        Me.MisIDDGVArcivioTextBoxColumn.ReadOnly = True
        Me.MisIDDGVArcivioTextBoxColumn.Width = 45
        '
        'ColIDDGVArcivioTextBoxColumn
        '
        Me.ColIDDGVArcivioTextBoxColumn.DataPropertyName = "ColID"
        Me.ColIDDGVArcivioTextBoxColumn.HeaderText = ""
        Me.ColIDDGVArcivioTextBoxColumn.Name = "ColIDDGVArcivioTextBoxColumn"
        Me.ColIDDGVArcivioTextBoxColumn.ReadOnly = True
        Me.ColIDDGVArcivioTextBoxColumn.Width = 35
        '
        'DescModDGVArcivioTextBoxColumn
        '
        Me.DescModDGVArcivioTextBoxColumn.DataPropertyName = "DescMod"
        Me.DescModDGVArcivioTextBoxColumn.HeaderText = "Beschreibung"
        Me.DescModDGVArcivioTextBoxColumn.Name = "DescModDGVArcivioTextBoxColumn"
        Me.DescModDGVArcivioTextBoxColumn.ReadOnly = True
        Me.DescModDGVArcivioTextBoxColumn.Width = 210
        '
        'DescMisDGVArcivioTextBoxColumn
        '
        Me.DescMisDGVArcivioTextBoxColumn.DataPropertyName = "DescMis"
        Me.DescMisDGVArcivioTextBoxColumn.HeaderText = "Mass"
        Me.DescMisDGVArcivioTextBoxColumn.Name = "DescMisDGVArcivioTextBoxColumn"
        Me.DescMisDGVArcivioTextBoxColumn.ReadOnly = True
        Me.DescMisDGVArcivioTextBoxColumn.Width = 55
        '
        'DescColDGVArcivioTextBoxColumn
        '
        Me.DescColDGVArcivioTextBoxColumn.DataPropertyName = "DescCol"
        Me.DescColDGVArcivioTextBoxColumn.HeaderText = "Ausführung"
        Me.DescColDGVArcivioTextBoxColumn.Name = "DescColDGVArcivioTextBoxColumn"
        Me.DescColDGVArcivioTextBoxColumn.ReadOnly = True
        Me.DescColDGVArcivioTextBoxColumn.Width = 90
        '
        'QuantitaDGVArcivioTextBoxColumn
        '
        Me.QuantitaDGVArcivioTextBoxColumn.DataPropertyName = "Quantita"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.QuantitaDGVArcivioTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDGVArcivioTextBoxColumn.Name = "QuantitaDGVArcivioTextBoxColumn"
        Me.QuantitaDGVArcivioTextBoxColumn.ReadOnly = True
        Me.QuantitaDGVArcivioTextBoxColumn.Width = 45
        '
        'PrezzoDGVArcivioTextBoxColumn
        '
        Me.PrezzoDGVArcivioTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.PrezzoDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.PrezzoDGVArcivioTextBoxColumn.HeaderText = "d.Preis"
        Me.PrezzoDGVArcivioTextBoxColumn.Name = "PrezzoDGVArcivioTextBoxColumn"
        Me.PrezzoDGVArcivioTextBoxColumn.ReadOnly = True
        Me.PrezzoDGVArcivioTextBoxColumn.Width = 65
        '
        'ImportoDGVArcivioTextBoxColumn
        '
        Me.ImportoDGVArcivioTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.ImportoDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ImportoDGVArcivioTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDGVArcivioTextBoxColumn.Name = "ImportoDGVArcivioTextBoxColumn"
        Me.ImportoDGVArcivioTextBoxColumn.ReadOnly = True
        Me.ImportoDGVArcivioTextBoxColumn.Width = 75
        '
        'ValutaDGVArcivioTextBoxColumn
        '
        Me.ValutaDGVArcivioTextBoxColumn.DataPropertyName = "Valuta"
        Me.ValutaDGVArcivioTextBoxColumn.HeaderText = "Val"
        Me.ValutaDGVArcivioTextBoxColumn.Name = "ValutaDGVArcivioTextBoxColumn"
        Me.ValutaDGVArcivioTextBoxColumn.ReadOnly = True
        Me.ValutaDGVArcivioTextBoxColumn.Width = 16
        '
        'CambioDGVArcivioTextBoxColumn
        '
        Me.CambioDGVArcivioTextBoxColumn.DataPropertyName = "Cambio"
        DataGridViewCellStyle8.Format = "N3"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.CambioDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.CambioDGVArcivioTextBoxColumn.HeaderText = "Kurs"
        Me.CambioDGVArcivioTextBoxColumn.Name = "CambioDGVArcivioTextBoxColumn"
        Me.CambioDGVArcivioTextBoxColumn.ReadOnly = True
        Me.CambioDGVArcivioTextBoxColumn.Width = 45
        '
        'ScontoDGVArcivioTextBoxColumn
        '
        Me.ScontoDGVArcivioTextBoxColumn.DataPropertyName = "Sconto"
        DataGridViewCellStyle9.Format = "p"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.ScontoDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.ScontoDGVArcivioTextBoxColumn.HeaderText = "Skonto"
        Me.ScontoDGVArcivioTextBoxColumn.Name = "ScontoDGVArcivioTextBoxColumn"
        Me.ScontoDGVArcivioTextBoxColumn.ReadOnly = True
        Me.ScontoDGVArcivioTextBoxColumn.Width = 50
        '
        'CliIDDGVArcivioTextBoxColumn
        '
        Me.CliIDDGVArcivioTextBoxColumn.DataPropertyName = "CliID"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CliIDDGVArcivioTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.CliIDDGVArcivioTextBoxColumn.HeaderText = "K.Nr."
        Me.CliIDDGVArcivioTextBoxColumn.Name = "CliIDDGVArcivioTextBoxColumn"
        Me.CliIDDGVArcivioTextBoxColumn.ReadOnly = True
        Me.CliIDDGVArcivioTextBoxColumn.Width = 45
        '
        'RagioneSocDGVArcivioTextBoxColumn
        '
        Me.RagioneSocDGVArcivioTextBoxColumn.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDGVArcivioTextBoxColumn.HeaderText = "Firma"
        Me.RagioneSocDGVArcivioTextBoxColumn.Name = "RagioneSocDGVArcivioTextBoxColumn"
        Me.RagioneSocDGVArcivioTextBoxColumn.ReadOnly = True
        Me.RagioneSocDGVArcivioTextBoxColumn.Width = 180
        '
        'NoteDGVArcivioTextBoxColumn
        '
        Me.NoteDGVArcivioTextBoxColumn.DataPropertyName = "Note"
        Me.NoteDGVArcivioTextBoxColumn.HeaderText = "Noten"
        Me.NoteDGVArcivioTextBoxColumn.Name = "NoteDGVArcivioTextBoxColumn"
        Me.NoteDGVArcivioTextBoxColumn.ReadOnly = True
        Me.NoteDGVArcivioTextBoxColumn.Width = 80
        '
        'TabIDDGVArcivioTextBoxColumn
        '
        Me.TabIDDGVArcivioTextBoxColumn.DataPropertyName = "TabID"
        Me.TabIDDGVArcivioTextBoxColumn.HeaderText = "P.Liste"
        Me.TabIDDGVArcivioTextBoxColumn.Name = "TabIDDGVArcivioTextBoxColumn"
        Me.TabIDDGVArcivioTextBoxColumn.ReadOnly = True
        Me.TabIDDGVArcivioTextBoxColumn.Width = 70
        '
        'GruppoDGVArcivioTextBoxColumn
        '
        Me.GruppoDGVArcivioTextBoxColumn.DataPropertyName = "Gruppo"
        Me.GruppoDGVArcivioTextBoxColumn.HeaderText = "Gruppe"
        Me.GruppoDGVArcivioTextBoxColumn.Name = "GruppoDGVArcivioTextBoxColumn"
        Me.GruppoDGVArcivioTextBoxColumn.ReadOnly = True
        Me.GruppoDGVArcivioTextBoxColumn.Width = 180
        '
        'CapDGVArcivioTextBoxColumn
        '
        Me.CapDGVArcivioTextBoxColumn.DataPropertyName = "Cap"
        Me.CapDGVArcivioTextBoxColumn.HeaderText = "P.L.Z."
        Me.CapDGVArcivioTextBoxColumn.Name = "CapDGVArcivioTextBoxColumn"
        Me.CapDGVArcivioTextBoxColumn.ReadOnly = True
        Me.CapDGVArcivioTextBoxColumn.Width = 45
        '
        'LocalitaDGVArcivioTextBoxColumn
        '
        Me.LocalitaDGVArcivioTextBoxColumn.DataPropertyName = "Localita"
        Me.LocalitaDGVArcivioTextBoxColumn.HeaderText = "Ortschaft"
        Me.LocalitaDGVArcivioTextBoxColumn.Name = "LocalitaDGVArcivioTextBoxColumn"
        Me.LocalitaDGVArcivioTextBoxColumn.ReadOnly = True
        Me.LocalitaDGVArcivioTextBoxColumn.Width = 140
        '
        'NazioneDGVArcivioTextBoxColumn
        '
        Me.NazioneDGVArcivioTextBoxColumn.DataPropertyName = "Nazione"
        Me.NazioneDGVArcivioTextBoxColumn.HeaderText = "Land"
        Me.NazioneDGVArcivioTextBoxColumn.Name = "NazioneDGVArcivioTextBoxColumn"
        Me.NazioneDGVArcivioTextBoxColumn.ReadOnly = True
        '
        'ImportoEuroDGVArcivioTextBoxColumn
        '
        Me.ImportoEuroDGVArcivioTextBoxColumn.DataPropertyName = "ImportoEuro"
        Me.ImportoEuroDGVArcivioTextBoxColumn.HeaderText = "ImportoEuro"
        Me.ImportoEuroDGVArcivioTextBoxColumn.Name = "ImportoEuroDGVArcivioTextBoxColumn"
        Me.ImportoEuroDGVArcivioTextBoxColumn.ReadOnly = True
        '
        'SelArchivioBindingSource
        '
        Me.SelArchivioBindingSource.AllowNew = False
        Me.SelArchivioBindingSource.DataMember = "SelArchivio"
        Me.SelArchivioBindingSource.DataSource = Me.DsStat1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageGenerale)
        Me.TabControl1.Controls.Add(Me.TabPageClienti)
        Me.TabControl1.Controls.Add(Me.TabPageArticoli)
        Me.TabControl1.Controls.Add(Me.TabServizi)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(992, 686)
        Me.TabControl1.TabIndex = 5
        '
        'TabPageClienti
        '
        Me.TabPageClienti.BackColor = System.Drawing.Color.Orange
        Me.TabPageClienti.Controls.Add(Me.GroupClienti)
        Me.TabPageClienti.Controls.Add(Me.GroupOpzioniClienti)
        Me.TabPageClienti.Controls.Add(Me.GroupPeriodoClienti)
        Me.TabPageClienti.Location = New System.Drawing.Point(4, 22)
        Me.TabPageClienti.Name = "TabPageClienti"
        Me.TabPageClienti.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageClienti.Size = New System.Drawing.Size(984, 660)
        Me.TabPageClienti.TabIndex = 1
        Me.TabPageClienti.Text = "Kunden"
        '
        'GroupClienti
        '
        Me.GroupClienti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupClienti.Controls.Add(Me.DataGridViewClienti)
        Me.GroupClienti.Controls.Add(Me.PanelTotaliClienti)
        Me.GroupClienti.Location = New System.Drawing.Point(3, 140)
        Me.GroupClienti.Name = "GroupClienti"
        Me.GroupClienti.Size = New System.Drawing.Size(978, 515)
        Me.GroupClienti.TabIndex = 5
        Me.GroupClienti.TabStop = False
        '
        'DataGridViewClienti
        '
        Me.DataGridViewClienti.AllowUserToAddRows = False
        Me.DataGridViewClienti.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Bisque
        Me.DataGridViewClienti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewClienti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewClienti.AutoGenerateColumns = False
        Me.DataGridViewClienti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewClienti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RankDGVCliColumn, Me.CliIDDGVCliColumn, Me.RagioneSocDGVCliColumn, Me.ModIDDGVCliColumn, Me.MisIDDGVCliColumn, Me.ColIDDGVCliColumn, Me.DescModDGVCliColumn, Me.DescMisDGVCliColumn, Me.DescColDGVCliColumn, Me.QuantitaDGVCliColumn, Me.PrezzoDGVCliColumn, Me.ImportoDGVCliColumn, Me.GruppoDGVCliColumn, Me.ImportoA1DGVCliColumn, Me.ImportoA2DGVCliColumn, Me.ImportoA3DGVCliColumn, Me.ImportoA4DGVCliColumn})
        Me.DataGridViewClienti.DataSource = Me.SelArcClientiBindingSource
        Me.DataGridViewClienti.Location = New System.Drawing.Point(3, 12)
        Me.DataGridViewClienti.Name = "DataGridViewClienti"
        Me.DataGridViewClienti.ReadOnly = True
        Me.DataGridViewClienti.Size = New System.Drawing.Size(972, 463)
        Me.DataGridViewClienti.TabIndex = 3
        '
        'RankDGVCliColumn
        '
        Me.RankDGVCliColumn.DataPropertyName = "Rank"
        Me.RankDGVCliColumn.HeaderText = "Rang"
        Me.RankDGVCliColumn.Name = "RankDGVCliColumn"
        Me.RankDGVCliColumn.ReadOnly = True
        Me.RankDGVCliColumn.Width = 52
        '
        'CliIDDGVCliColumn
        '
        Me.CliIDDGVCliColumn.DataPropertyName = "CliID"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CliIDDGVCliColumn.DefaultCellStyle = DataGridViewCellStyle12
        Me.CliIDDGVCliColumn.HeaderText = "K.Nr."
        Me.CliIDDGVCliColumn.Name = "CliIDDGVCliColumn"
        Me.CliIDDGVCliColumn.ReadOnly = True
        Me.CliIDDGVCliColumn.Width = 45
        '
        'RagioneSocDGVCliColumn
        '
        Me.RagioneSocDGVCliColumn.DataPropertyName = "RagioneSoc"
        Me.RagioneSocDGVCliColumn.HeaderText = "Firma"
        Me.RagioneSocDGVCliColumn.Name = "RagioneSocDGVCliColumn"
        Me.RagioneSocDGVCliColumn.ReadOnly = True
        Me.RagioneSocDGVCliColumn.Width = 148
        '
        'ModIDDGVCliColumn
        '
        Me.ModIDDGVCliColumn.DataPropertyName = "ModID"
        Me.ModIDDGVCliColumn.HeaderText = "Kodex"
        Me.ModIDDGVCliColumn.Name = "ModIDDGVCliColumn"
        Me.ModIDDGVCliColumn.ReadOnly = True
        Me.ModIDDGVCliColumn.Width = 78
        '
        'MisIDDGVCliColumn
        '
        Me.MisIDDGVCliColumn.DataPropertyName = "MisID"
        Me.MisIDDGVCliColumn.HeaderText = ""
        Me.MisIDDGVCliColumn.Name = "MisIDDGVCliColumn"
        Me.MisIDDGVCliColumn.ReadOnly = True
        Me.MisIDDGVCliColumn.Width = 45
        '
        'ColIDDGVCliColumn
        '
        Me.ColIDDGVCliColumn.DataPropertyName = "ColID"
        Me.ColIDDGVCliColumn.HeaderText = ""
        Me.ColIDDGVCliColumn.Name = "ColIDDGVCliColumn"
        Me.ColIDDGVCliColumn.ReadOnly = True
        Me.ColIDDGVCliColumn.Width = 35
        '
        'DescModDGVCliColumn
        '
        Me.DescModDGVCliColumn.DataPropertyName = "DescMod"
        Me.DescModDGVCliColumn.HeaderText = "Beschreibung"
        Me.DescModDGVCliColumn.Name = "DescModDGVCliColumn"
        Me.DescModDGVCliColumn.ReadOnly = True
        Me.DescModDGVCliColumn.Width = 220
        '
        'DescMisDGVCliColumn
        '
        Me.DescMisDGVCliColumn.DataPropertyName = "DescMis"
        Me.DescMisDGVCliColumn.HeaderText = "Mass"
        Me.DescMisDGVCliColumn.Name = "DescMisDGVCliColumn"
        Me.DescMisDGVCliColumn.ReadOnly = True
        Me.DescMisDGVCliColumn.Width = 55
        '
        'DescColDGVCliColumn
        '
        Me.DescColDGVCliColumn.DataPropertyName = "DescCol"
        Me.DescColDGVCliColumn.HeaderText = "Ausführung"
        Me.DescColDGVCliColumn.Name = "DescColDGVCliColumn"
        Me.DescColDGVCliColumn.ReadOnly = True
        Me.DescColDGVCliColumn.Width = 90
        '
        'QuantitaDGVCliColumn
        '
        Me.QuantitaDGVCliColumn.DataPropertyName = "Quantita"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDGVCliColumn.DefaultCellStyle = DataGridViewCellStyle13
        Me.QuantitaDGVCliColumn.HeaderText = "Menge"
        Me.QuantitaDGVCliColumn.Name = "QuantitaDGVCliColumn"
        Me.QuantitaDGVCliColumn.ReadOnly = True
        Me.QuantitaDGVCliColumn.Width = 45
        '
        'PrezzoDGVCliColumn
        '
        Me.PrezzoDGVCliColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.PrezzoDGVCliColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.PrezzoDGVCliColumn.HeaderText = "Preis"
        Me.PrezzoDGVCliColumn.Name = "PrezzoDGVCliColumn"
        Me.PrezzoDGVCliColumn.ReadOnly = True
        Me.PrezzoDGVCliColumn.Width = 65
        '
        'ImportoDGVCliColumn
        '
        Me.ImportoDGVCliColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle15.Format = "N2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.ImportoDGVCliColumn.DefaultCellStyle = DataGridViewCellStyle15
        Me.ImportoDGVCliColumn.HeaderText = "Betrag"
        Me.ImportoDGVCliColumn.Name = "ImportoDGVCliColumn"
        Me.ImportoDGVCliColumn.ReadOnly = True
        Me.ImportoDGVCliColumn.Width = 86
        '
        'GruppoDGVCliColumn
        '
        Me.GruppoDGVCliColumn.DataPropertyName = "Gruppo"
        Me.GruppoDGVCliColumn.HeaderText = "Gruppe"
        Me.GruppoDGVCliColumn.Name = "GruppoDGVCliColumn"
        Me.GruppoDGVCliColumn.ReadOnly = True
        Me.GruppoDGVCliColumn.Width = 190
        '
        'ImportoA1DGVCliColumn
        '
        Me.ImportoA1DGVCliColumn.DataPropertyName = "ImportoA1"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.ImportoA1DGVCliColumn.DefaultCellStyle = DataGridViewCellStyle16
        Me.ImportoA1DGVCliColumn.HeaderText = "Jahr-1"
        Me.ImportoA1DGVCliColumn.Name = "ImportoA1DGVCliColumn"
        Me.ImportoA1DGVCliColumn.ReadOnly = True
        Me.ImportoA1DGVCliColumn.Width = 90
        '
        'ImportoA2DGVCliColumn
        '
        Me.ImportoA2DGVCliColumn.DataPropertyName = "ImportoA2"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N2"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.ImportoA2DGVCliColumn.DefaultCellStyle = DataGridViewCellStyle17
        Me.ImportoA2DGVCliColumn.HeaderText = "Jahr-2"
        Me.ImportoA2DGVCliColumn.Name = "ImportoA2DGVCliColumn"
        Me.ImportoA2DGVCliColumn.ReadOnly = True
        Me.ImportoA2DGVCliColumn.Width = 90
        '
        'ImportoA3DGVCliColumn
        '
        Me.ImportoA3DGVCliColumn.DataPropertyName = "ImportoA3"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.ImportoA3DGVCliColumn.DefaultCellStyle = DataGridViewCellStyle18
        Me.ImportoA3DGVCliColumn.HeaderText = "Jahr-3"
        Me.ImportoA3DGVCliColumn.Name = "ImportoA3DGVCliColumn"
        Me.ImportoA3DGVCliColumn.ReadOnly = True
        Me.ImportoA3DGVCliColumn.Width = 90
        '
        'ImportoA4DGVCliColumn
        '
        Me.ImportoA4DGVCliColumn.DataPropertyName = "ImportoA4"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        DataGridViewCellStyle19.NullValue = Nothing
        Me.ImportoA4DGVCliColumn.DefaultCellStyle = DataGridViewCellStyle19
        Me.ImportoA4DGVCliColumn.HeaderText = "Jahr-4"
        Me.ImportoA4DGVCliColumn.Name = "ImportoA4DGVCliColumn"
        Me.ImportoA4DGVCliColumn.ReadOnly = True
        Me.ImportoA4DGVCliColumn.Width = 90
        '
        'SelArcClientiBindingSource
        '
        Me.SelArcClientiBindingSource.DataMember = "SelArcClienti"
        Me.SelArcClientiBindingSource.DataSource = Me.DsStat1
        '
        'PanelTotaliClienti
        '
        Me.PanelTotaliClienti.Controls.Add(Me.labRigheCli)
        Me.PanelTotaliClienti.Controls.Add(Me.labTotRigheCli)
        Me.PanelTotaliClienti.Controls.Add(Me.labTotRigheVisualCli)
        Me.PanelTotaliClienti.Controls.Add(Me.labTotaliRigheCli)
        Me.PanelTotaliClienti.Controls.Add(Me.labTotQuantitaCli)
        Me.PanelTotaliClienti.Controls.Add(Me.labTotImportiCli)
        Me.PanelTotaliClienti.Controls.Add(Me.labTotaliCli)
        Me.PanelTotaliClienti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelTotaliClienti.Location = New System.Drawing.Point(3, 481)
        Me.PanelTotaliClienti.Name = "PanelTotaliClienti"
        Me.PanelTotaliClienti.Size = New System.Drawing.Size(972, 31)
        Me.PanelTotaliClienti.TabIndex = 2
        '
        'labRigheCli
        '
        Me.labRigheCli.Location = New System.Drawing.Point(176, 6)
        Me.labRigheCli.Name = "labRigheCli"
        Me.labRigheCli.Size = New System.Drawing.Size(33, 20)
        Me.labRigheCli.TabIndex = 4
        Me.labRigheCli.Text = "von"
        Me.labRigheCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTotRigheCli
        '
        Me.labTotRigheCli.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheCli.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheCli.Location = New System.Drawing.Point(215, 6)
        Me.labTotRigheCli.Name = "labTotRigheCli"
        Me.labTotRigheCli.Size = New System.Drawing.Size(77, 20)
        Me.labTotRigheCli.TabIndex = 5
        Me.labTotRigheCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotRigheVisualCli
        '
        Me.labTotRigheVisualCli.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheVisualCli.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheVisualCli.Location = New System.Drawing.Point(93, 6)
        Me.labTotRigheVisualCli.Name = "labTotRigheVisualCli"
        Me.labTotRigheVisualCli.Size = New System.Drawing.Size(77, 20)
        Me.labTotRigheVisualCli.TabIndex = 4
        Me.labTotRigheVisualCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotaliRigheCli
        '
        Me.labTotaliRigheCli.Location = New System.Drawing.Point(3, 6)
        Me.labTotaliRigheCli.Name = "labTotaliRigheCli"
        Me.labTotaliRigheCli.Size = New System.Drawing.Size(84, 20)
        Me.labTotaliRigheCli.TabIndex = 3
        Me.labTotaliRigheCli.Text = "Datensätze"
        Me.labTotaliRigheCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labTotQuantitaCli
        '
        Me.labTotQuantitaCli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotQuantitaCli.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotQuantitaCli.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotQuantitaCli.Location = New System.Drawing.Point(771, 6)
        Me.labTotQuantitaCli.Name = "labTotQuantitaCli"
        Me.labTotQuantitaCli.Size = New System.Drawing.Size(76, 20)
        Me.labTotQuantitaCli.TabIndex = 2
        Me.labTotQuantitaCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotImportiCli
        '
        Me.labTotImportiCli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotImportiCli.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotImportiCli.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotImportiCli.Location = New System.Drawing.Point(853, 6)
        Me.labTotImportiCli.Name = "labTotImportiCli"
        Me.labTotImportiCli.Size = New System.Drawing.Size(116, 20)
        Me.labTotImportiCli.TabIndex = 1
        Me.labTotImportiCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotaliCli
        '
        Me.labTotaliCli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotaliCli.Location = New System.Drawing.Point(352, 6)
        Me.labTotaliCli.Name = "labTotaliCli"
        Me.labTotaliCli.Size = New System.Drawing.Size(413, 20)
        Me.labTotaliCli.TabIndex = 0
        Me.labTotaliCli.Text = "Gesamtsummen (entsprechen nicht unbedingt den Verkaufssummen)"
        Me.labTotaliCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.labTotaliCli, "Abweichungen in den Mengen werden von der Aufteilung der Sammelkodexe verursacht," &
        "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Abweichungen in den Beträgen, von Preisen in Fremdwährung")
        '
        'GroupOpzioniClienti
        '
        Me.GroupOpzioniClienti.Controls.Add(Me.ButPreviewClienti)
        Me.GroupOpzioniClienti.Controls.Add(Me.GroupSubOpzioniClienti)
        Me.GroupOpzioniClienti.Controls.Add(Me.butCancelClienti)
        Me.GroupOpzioniClienti.Controls.Add(Me.butStampaClienti)
        Me.GroupOpzioniClienti.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupOpzioniClienti.Location = New System.Drawing.Point(3, 69)
        Me.GroupOpzioniClienti.Name = "GroupOpzioniClienti"
        Me.GroupOpzioniClienti.Size = New System.Drawing.Size(978, 69)
        Me.GroupOpzioniClienti.TabIndex = 4
        Me.GroupOpzioniClienti.TabStop = False
        Me.GroupOpzioniClienti.Text = "Abfrage Optionen"
        '
        'ButPreviewClienti
        '
        Me.ButPreviewClienti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButPreviewClienti.BackgroundImage = CType(resources.GetObject("ButPreviewClienti.BackgroundImage"), System.Drawing.Image)
        Me.ButPreviewClienti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButPreviewClienti.Location = New System.Drawing.Point(870, 32)
        Me.ButPreviewClienti.Name = "ButPreviewClienti"
        Me.ButPreviewClienti.Size = New System.Drawing.Size(30, 30)
        Me.ButPreviewClienti.TabIndex = 47
        Me.ButPreviewClienti.UseVisualStyleBackColor = True
        '
        'GroupSubOpzioniClienti
        '
        Me.GroupSubOpzioniClienti.Controls.Add(Me.ComboColoriCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.RadioModIDEndCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.labClientiClienti)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.RadioModIDBeginCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.ComboClientiClienti)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.labGruppoClienti)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.labColIDCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.ComboGruppiClienti)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.txbMisIDCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.labModIDCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.labMisIDCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.txbModIDCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.txbDescUnicaCli)
        Me.GroupSubOpzioniClienti.Controls.Add(Me.labDescUnicaCli)
        Me.GroupSubOpzioniClienti.Location = New System.Drawing.Point(166, 0)
        Me.GroupSubOpzioniClienti.Name = "GroupSubOpzioniClienti"
        Me.GroupSubOpzioniClienti.Size = New System.Drawing.Size(673, 68)
        Me.GroupSubOpzioniClienti.TabIndex = 46
        Me.GroupSubOpzioniClienti.TabStop = False
        '
        'ComboColoriCli
        '
        Me.ComboColoriCli.DataSource = Me.TabColoriCliBindingSource
        Me.ComboColoriCli.DisplayMember = "DescIta"
        Me.ComboColoriCli.DropDownWidth = 220
        Me.ComboColoriCli.FormattingEnabled = True
        Me.ComboColoriCli.Location = New System.Drawing.Point(489, 41)
        Me.ComboColoriCli.MaxDropDownItems = 32
        Me.ComboColoriCli.Name = "ComboColoriCli"
        Me.ComboColoriCli.Size = New System.Drawing.Size(168, 21)
        Me.ComboColoriCli.TabIndex = 43
        Me.ComboColoriCli.ValueMember = "ID"
        '
        'TabColoriCliBindingSource
        '
        Me.TabColoriCliBindingSource.DataMember = "TabColoriCli"
        Me.TabColoriCliBindingSource.DataSource = Me.DsStat1
        '
        'RadioModIDEndCli
        '
        Me.RadioModIDEndCli.AutoSize = True
        Me.RadioModIDEndCli.Location = New System.Drawing.Point(255, 42)
        Me.RadioModIDEndCli.Name = "RadioModIDEndCli"
        Me.RadioModIDEndCli.Size = New System.Drawing.Size(60, 17)
        Me.RadioModIDEndCli.TabIndex = 45
        Me.RadioModIDEndCli.TabStop = True
        Me.RadioModIDEndCli.Text = "K.Ende"
        Me.RadioModIDEndCli.UseVisualStyleBackColor = True
        '
        'labClientiClienti
        '
        Me.labClientiClienti.AutoSize = True
        Me.labClientiClienti.Location = New System.Drawing.Point(32, 18)
        Me.labClientiClienti.Name = "labClientiClienti"
        Me.labClientiClienti.Size = New System.Drawing.Size(43, 13)
        Me.labClientiClienti.TabIndex = 34
        Me.labClientiClienti.Text = "Kunde"
        '
        'RadioModIDBeginCli
        '
        Me.RadioModIDBeginCli.AutoSize = True
        Me.RadioModIDBeginCli.Location = New System.Drawing.Point(172, 42)
        Me.RadioModIDBeginCli.Name = "RadioModIDBeginCli"
        Me.RadioModIDBeginCli.Size = New System.Drawing.Size(69, 17)
        Me.RadioModIDBeginCli.TabIndex = 44
        Me.RadioModIDBeginCli.TabStop = True
        Me.RadioModIDBeginCli.Text = "K.Anfang"
        Me.RadioModIDBeginCli.UseVisualStyleBackColor = True
        '
        'ComboClientiClienti
        '
        Me.ComboClientiClienti.DropDownWidth = 300
        Me.ComboClientiClienti.FormattingEnabled = True
        Me.ComboClientiClienti.Location = New System.Drawing.Point(81, 14)
        Me.ComboClientiClienti.MaxDropDownItems = 32
        Me.ComboClientiClienti.Name = "ComboClientiClienti"
        Me.ComboClientiClienti.Size = New System.Drawing.Size(290, 21)
        Me.ComboClientiClienti.TabIndex = 35
        '
        'labGruppoClienti
        '
        Me.labGruppoClienti.AutoSize = True
        Me.labGruppoClienti.Location = New System.Drawing.Point(377, 18)
        Me.labGruppoClienti.Name = "labGruppoClienti"
        Me.labGruppoClienti.Size = New System.Drawing.Size(49, 13)
        Me.labGruppoClienti.TabIndex = 36
        Me.labGruppoClienti.Text = "Gruppe"
        '
        'labColIDCli
        '
        Me.labColIDCli.AutoSize = True
        Me.labColIDCli.Location = New System.Drawing.Point(411, 44)
        Me.labColIDCli.Name = "labColIDCli"
        Me.labColIDCli.Size = New System.Drawing.Size(72, 13)
        Me.labColIDCli.TabIndex = 42
        Me.labColIDCli.Text = "Ausführung"
        '
        'ComboGruppiClienti
        '
        Me.ComboGruppiClienti.DataSource = Me.TabArtGruppiCliBindingSource
        Me.ComboGruppiClienti.DisplayMember = "GrupIta"
        Me.ComboGruppiClienti.DropDownWidth = 260
        Me.ComboGruppiClienti.FormattingEnabled = True
        Me.ComboGruppiClienti.Location = New System.Drawing.Point(432, 14)
        Me.ComboGruppiClienti.MaxDropDownItems = 32
        Me.ComboGruppiClienti.Name = "ComboGruppiClienti"
        Me.ComboGruppiClienti.Size = New System.Drawing.Size(225, 21)
        Me.ComboGruppiClienti.TabIndex = 37
        Me.ComboGruppiClienti.ValueMember = "ID"
        '
        'TabArtGruppiCliBindingSource
        '
        Me.TabArtGruppiCliBindingSource.DataMember = "TabArtGruppiCli"
        Me.TabArtGruppiCliBindingSource.DataSource = Me.DsStat1
        '
        'txbMisIDCli
        '
        Me.txbMisIDCli.Location = New System.Drawing.Point(367, 41)
        Me.txbMisIDCli.Name = "txbMisIDCli"
        Me.txbMisIDCli.Size = New System.Drawing.Size(38, 21)
        Me.txbMisIDCli.TabIndex = 41
        '
        'labModIDCli
        '
        Me.labModIDCli.AutoSize = True
        Me.labModIDCli.Location = New System.Drawing.Point(7, 44)
        Me.labModIDCli.Name = "labModIDCli"
        Me.labModIDCli.Size = New System.Drawing.Size(73, 13)
        Me.labModIDCli.TabIndex = 38
        Me.labModIDCli.Text = "(Teil)Kodex"
        '
        'labMisIDCli
        '
        Me.labMisIDCli.AutoSize = True
        Me.labMisIDCli.Location = New System.Drawing.Point(326, 44)
        Me.labMisIDCli.Name = "labMisIDCli"
        Me.labMisIDCli.Size = New System.Drawing.Size(35, 13)
        Me.labMisIDCli.TabIndex = 40
        Me.labMisIDCli.Text = "Mass"
        '
        'txbModIDCli
        '
        Me.txbModIDCli.Location = New System.Drawing.Point(82, 41)
        Me.txbModIDCli.Name = "txbModIDCli"
        Me.txbModIDCli.Size = New System.Drawing.Size(84, 21)
        Me.txbModIDCli.TabIndex = 39
        '
        'txbDescUnicaCli
        '
        Me.txbDescUnicaCli.Location = New System.Drawing.Point(432, 41)
        Me.txbDescUnicaCli.Name = "txbDescUnicaCli"
        Me.txbDescUnicaCli.Size = New System.Drawing.Size(225, 21)
        Me.txbDescUnicaCli.TabIndex = 47
        '
        'labDescUnicaCli
        '
        Me.labDescUnicaCli.AutoSize = True
        Me.labDescUnicaCli.Location = New System.Drawing.Point(376, 44)
        Me.labDescUnicaCli.Name = "labDescUnicaCli"
        Me.labDescUnicaCli.Size = New System.Drawing.Size(50, 13)
        Me.labDescUnicaCli.TabIndex = 46
        Me.labDescUnicaCli.Text = "Beschr."
        '
        'butCancelClienti
        '
        Me.butCancelClienti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancelClienti.BackgroundImage = CType(resources.GetObject("butCancelClienti.BackgroundImage"), System.Drawing.Image)
        Me.butCancelClienti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butCancelClienti.Location = New System.Drawing.Point(942, 32)
        Me.butCancelClienti.Name = "butCancelClienti"
        Me.butCancelClienti.Size = New System.Drawing.Size(30, 30)
        Me.butCancelClienti.TabIndex = 33
        Me.butCancelClienti.UseVisualStyleBackColor = True
        '
        'butStampaClienti
        '
        Me.butStampaClienti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampaClienti.BackgroundImage = CType(resources.GetObject("butStampaClienti.BackgroundImage"), System.Drawing.Image)
        Me.butStampaClienti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butStampaClienti.Location = New System.Drawing.Point(906, 32)
        Me.butStampaClienti.Name = "butStampaClienti"
        Me.butStampaClienti.Size = New System.Drawing.Size(30, 30)
        Me.butStampaClienti.TabIndex = 32
        Me.butStampaClienti.UseVisualStyleBackColor = True
        '
        'GroupPeriodoClienti
        '
        Me.GroupPeriodoClienti.Controls.Add(Me.CheckModelliRaggrArtCli)
        Me.GroupPeriodoClienti.Controls.Add(Me.labNumAnniCli2)
        Me.GroupPeriodoClienti.Controls.Add(Me.labNumAnniCli1)
        Me.GroupPeriodoClienti.Controls.Add(Me.NumericNumAnniCli)
        Me.GroupPeriodoClienti.Controls.Add(Me.RadioClientiSomme)
        Me.GroupPeriodoClienti.Controls.Add(Me.RadioClientiDetail)
        Me.GroupPeriodoClienti.Controls.Add(Me.ProgressBarClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.butLoadDataClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.ComboAnnoClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.labAnnoClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.labPeriodoDaClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.DateTimeDaClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.labPeriodoAClienti)
        Me.GroupPeriodoClienti.Controls.Add(Me.DateTimeAClienti)
        Me.GroupPeriodoClienti.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupPeriodoClienti.Location = New System.Drawing.Point(3, 3)
        Me.GroupPeriodoClienti.Name = "GroupPeriodoClienti"
        Me.GroupPeriodoClienti.Size = New System.Drawing.Size(978, 66)
        Me.GroupPeriodoClienti.TabIndex = 3
        Me.GroupPeriodoClienti.TabStop = False
        Me.GroupPeriodoClienti.Text = "Datenauswahl"
        '
        'CheckModelliRaggrArtCli
        '
        Me.CheckModelliRaggrArtCli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckModelliRaggrArtCli.AutoSize = True
        Me.CheckModelliRaggrArtCli.Location = New System.Drawing.Point(804, 43)
        Me.CheckModelliRaggrArtCli.Name = "CheckModelliRaggrArtCli"
        Me.CheckModelliRaggrArtCli.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckModelliRaggrArtCli.Size = New System.Drawing.Size(141, 17)
        Me.CheckModelliRaggrArtCli.TabIndex = 34
        Me.CheckModelliRaggrArtCli.Text = "Sammelkodexe aufteilen"
        Me.CheckModelliRaggrArtCli.UseVisualStyleBackColor = True
        '
        'labNumAnniCli2
        '
        Me.labNumAnniCli2.AutoSize = True
        Me.labNumAnniCli2.Location = New System.Drawing.Point(400, 18)
        Me.labNumAnniCli2.Name = "labNumAnniCli2"
        Me.labNumAnniCli2.Size = New System.Drawing.Size(38, 13)
        Me.labNumAnniCli2.TabIndex = 33
        Me.labNumAnniCli2.Text = "Jahre"
        '
        'labNumAnniCli1
        '
        Me.labNumAnniCli1.AutoSize = True
        Me.labNumAnniCli1.Location = New System.Drawing.Point(284, 19)
        Me.labNumAnniCli1.Name = "labNumAnniCli1"
        Me.labNumAnniCli1.Size = New System.Drawing.Size(68, 13)
        Me.labNumAnniCli1.TabIndex = 32
        Me.labNumAnniCli1.Text = "der letzten"
        '
        'NumericNumAnniCli
        '
        Me.NumericNumAnniCli.Location = New System.Drawing.Point(355, 15)
        Me.NumericNumAnniCli.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNumAnniCli.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNumAnniCli.Name = "NumericNumAnniCli"
        Me.NumericNumAnniCli.Size = New System.Drawing.Size(39, 21)
        Me.NumericNumAnniCli.TabIndex = 31
        Me.NumericNumAnniCli.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioClientiSomme
        '
        Me.RadioClientiSomme.AutoSize = True
        Me.RadioClientiSomme.Location = New System.Drawing.Point(201, 17)
        Me.RadioClientiSomme.Name = "RadioClientiSomme"
        Me.RadioClientiSomme.Size = New System.Drawing.Size(69, 17)
        Me.RadioClientiSomme.TabIndex = 5
        Me.RadioClientiSomme.TabStop = True
        Me.RadioClientiSomme.Text = "Rangliste"
        Me.RadioClientiSomme.UseVisualStyleBackColor = True
        '
        'RadioClientiDetail
        '
        Me.RadioClientiDetail.AutoSize = True
        Me.RadioClientiDetail.Checked = True
        Me.RadioClientiDetail.Location = New System.Drawing.Point(524, 17)
        Me.RadioClientiDetail.Name = "RadioClientiDetail"
        Me.RadioClientiDetail.Size = New System.Drawing.Size(76, 17)
        Me.RadioClientiDetail.TabIndex = 4
        Me.RadioClientiDetail.TabStop = True
        Me.RadioClientiDetail.Text = "ausführlich"
        Me.RadioClientiDetail.UseVisualStyleBackColor = True
        '
        'ProgressBarClienti
        '
        Me.ProgressBarClienti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarClienti.Location = New System.Drawing.Point(15, 47)
        Me.ProgressBarClienti.Name = "ProgressBarClienti"
        Me.ProgressBarClienti.Size = New System.Drawing.Size(732, 13)
        Me.ProgressBarClienti.Step = 1
        Me.ProgressBarClienti.TabIndex = 3
        '
        'butLoadDataClienti
        '
        Me.butLoadDataClienti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butLoadDataClienti.Location = New System.Drawing.Point(880, 15)
        Me.butLoadDataClienti.Name = "butLoadDataClienti"
        Me.butLoadDataClienti.Size = New System.Drawing.Size(92, 23)
        Me.butLoadDataClienti.TabIndex = 2
        Me.butLoadDataClienti.Text = "lade Daten"
        Me.butLoadDataClienti.UseVisualStyleBackColor = True
        '
        'ComboAnnoClienti
        '
        Me.ComboAnnoClienti.FormattingEnabled = True
        Me.ComboAnnoClienti.Location = New System.Drawing.Point(89, 15)
        Me.ComboAnnoClienti.Name = "ComboAnnoClienti"
        Me.ComboAnnoClienti.Size = New System.Drawing.Size(68, 21)
        Me.ComboAnnoClienti.TabIndex = 1
        '
        'labAnnoClienti
        '
        Me.labAnnoClienti.AutoSize = True
        Me.labAnnoClienti.Location = New System.Drawing.Point(12, 19)
        Me.labAnnoClienti.Name = "labAnnoClienti"
        Me.labAnnoClienti.Size = New System.Drawing.Size(71, 13)
        Me.labAnnoClienti.TabIndex = 0
        Me.labAnnoClienti.Text = "Bezugsjahr"
        '
        'labPeriodoDaClienti
        '
        Me.labPeriodoDaClienti.AutoSize = True
        Me.labPeriodoDaClienti.Location = New System.Drawing.Point(618, 19)
        Me.labPeriodoDaClienti.Name = "labPeriodoDaClienti"
        Me.labPeriodoDaClienti.Size = New System.Drawing.Size(32, 13)
        Me.labPeriodoDaClienti.TabIndex = 27
        Me.labPeriodoDaClienti.Text = "vom"
        '
        'DateTimeDaClienti
        '
        Me.DateTimeDaClienti.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDaClienti.Location = New System.Drawing.Point(656, 15)
        Me.DateTimeDaClienti.Name = "DateTimeDaClienti"
        Me.DateTimeDaClienti.Size = New System.Drawing.Size(91, 21)
        Me.DateTimeDaClienti.TabIndex = 28
        '
        'labPeriodoAClienti
        '
        Me.labPeriodoAClienti.AutoSize = True
        Me.labPeriodoAClienti.Location = New System.Drawing.Point(753, 19)
        Me.labPeriodoAClienti.Name = "labPeriodoAClienti"
        Me.labPeriodoAClienti.Size = New System.Drawing.Size(23, 13)
        Me.labPeriodoAClienti.TabIndex = 29
        Me.labPeriodoAClienti.Text = "bis"
        '
        'DateTimeAClienti
        '
        Me.DateTimeAClienti.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeAClienti.Location = New System.Drawing.Point(777, 15)
        Me.DateTimeAClienti.Name = "DateTimeAClienti"
        Me.DateTimeAClienti.Size = New System.Drawing.Size(91, 21)
        Me.DateTimeAClienti.TabIndex = 30
        '
        'TabPageArticoli
        '
        Me.TabPageArticoli.BackColor = System.Drawing.Color.DarkKhaki
        Me.TabPageArticoli.Controls.Add(Me.GroupArticoli)
        Me.TabPageArticoli.Controls.Add(Me.GroupOpzioniArticoli)
        Me.TabPageArticoli.Controls.Add(Me.GroupPeriodoArticoli)
        Me.TabPageArticoli.Location = New System.Drawing.Point(4, 22)
        Me.TabPageArticoli.Name = "TabPageArticoli"
        Me.TabPageArticoli.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageArticoli.Size = New System.Drawing.Size(984, 660)
        Me.TabPageArticoli.TabIndex = 2
        Me.TabPageArticoli.Text = "Artikel"
        '
        'GroupArticoli
        '
        Me.GroupArticoli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupArticoli.Controls.Add(Me.DataGridViewArticoli)
        Me.GroupArticoli.Controls.Add(Me.PanelTotaliArticoli)
        Me.GroupArticoli.Location = New System.Drawing.Point(3, 141)
        Me.GroupArticoli.Name = "GroupArticoli"
        Me.GroupArticoli.Size = New System.Drawing.Size(978, 516)
        Me.GroupArticoli.TabIndex = 6
        Me.GroupArticoli.TabStop = False
        '
        'DataGridViewArticoli
        '
        Me.DataGridViewArticoli.AllowUserToAddRows = False
        Me.DataGridViewArticoli.AllowUserToDeleteRows = False
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.Honeydew
        Me.DataGridViewArticoli.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewArticoli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewArticoli.AutoGenerateColumns = False
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DataGridViewArticoli.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewArticoli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewArticoli.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RankDGVArtColumn, Me.ModIDDGVArtColumn, Me.MisIDDGVArtColumn, Me.ColIDDGVArtColumn, Me.DescModDGVArtColumn, Me.DescMisDGVArtColumn, Me.DescColDGVArtColumn, Me.QuantitaA0DGVArtColumn, Me.QuantitaA1DGVArtColumn, Me.Percent1DGVArtColumn, Me.QuantitaA2DGVArtColumn, Me.Percent2DGVArtColumn, Me.QuantitaA3DGVArtColumn, Me.Percent3DGVArtColumn, Me.QuantitaA4DGVArtColumn, Me.Percent4DGVArtColumn, Me.GruppoDGVArtColumn})
        Me.DataGridViewArticoli.DataSource = Me.SelArcArticoliBindingSource
        Me.DataGridViewArticoli.Location = New System.Drawing.Point(3, 11)
        Me.DataGridViewArticoli.Name = "DataGridViewArticoli"
        Me.DataGridViewArticoli.ReadOnly = True
        Me.DataGridViewArticoli.Size = New System.Drawing.Size(969, 465)
        Me.DataGridViewArticoli.TabIndex = 3
        '
        'RankDGVArtColumn
        '
        Me.RankDGVArtColumn.DataPropertyName = "Rank"
        Me.RankDGVArtColumn.HeaderText = "Rang"
        Me.RankDGVArtColumn.Name = "RankDGVArtColumn"
        Me.RankDGVArtColumn.ReadOnly = True
        Me.RankDGVArtColumn.Width = 45
        '
        'ModIDDGVArtColumn
        '
        Me.ModIDDGVArtColumn.DataPropertyName = "ModID"
        Me.ModIDDGVArtColumn.HeaderText = "Kodex"
        Me.ModIDDGVArtColumn.Name = "ModIDDGVArtColumn"
        Me.ModIDDGVArtColumn.ReadOnly = True
        Me.ModIDDGVArtColumn.Width = 75
        '
        'MisIDDGVArtColumn
        '
        Me.MisIDDGVArtColumn.DataPropertyName = "MisID"
        Me.MisIDDGVArtColumn.HeaderText = ""
        Me.MisIDDGVArtColumn.Name = "MisIDDGVArtColumn"
        Me.MisIDDGVArtColumn.ReadOnly = True
        Me.MisIDDGVArtColumn.Width = 45
        '
        'ColIDDGVArtColumn
        '
        Me.ColIDDGVArtColumn.DataPropertyName = "ColID"
        Me.ColIDDGVArtColumn.HeaderText = ""
        Me.ColIDDGVArtColumn.Name = "ColIDDGVArtColumn"
        Me.ColIDDGVArtColumn.ReadOnly = True
        Me.ColIDDGVArtColumn.Width = 35
        '
        'DescModDGVArtColumn
        '
        Me.DescModDGVArtColumn.DataPropertyName = "DescMod"
        Me.DescModDGVArtColumn.HeaderText = "Beschreibung"
        Me.DescModDGVArtColumn.Name = "DescModDGVArtColumn"
        Me.DescModDGVArtColumn.ReadOnly = True
        Me.DescModDGVArtColumn.Width = 200
        '
        'DescMisDGVArtColumn
        '
        Me.DescMisDGVArtColumn.DataPropertyName = "DescMis"
        Me.DescMisDGVArtColumn.HeaderText = "Mass"
        Me.DescMisDGVArtColumn.Name = "DescMisDGVArtColumn"
        Me.DescMisDGVArtColumn.ReadOnly = True
        Me.DescMisDGVArtColumn.Width = 55
        '
        'DescColDGVArtColumn
        '
        Me.DescColDGVArtColumn.DataPropertyName = "DescCol"
        Me.DescColDGVArtColumn.HeaderText = "Ausführung"
        Me.DescColDGVArtColumn.Name = "DescColDGVArtColumn"
        Me.DescColDGVArtColumn.ReadOnly = True
        Me.DescColDGVArtColumn.Width = 90
        '
        'QuantitaA0DGVArtColumn
        '
        Me.QuantitaA0DGVArtColumn.DataPropertyName = "QuantitaA0"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.QuantitaA0DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle22
        Me.QuantitaA0DGVArtColumn.HeaderText = "Menge"
        Me.QuantitaA0DGVArtColumn.Name = "QuantitaA0DGVArtColumn"
        Me.QuantitaA0DGVArtColumn.ReadOnly = True
        Me.QuantitaA0DGVArtColumn.Width = 70
        '
        'QuantitaA1DGVArtColumn
        '
        Me.QuantitaA1DGVArtColumn.DataPropertyName = "QuantitaA1"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.LemonChiffon
        Me.QuantitaA1DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle23
        Me.QuantitaA1DGVArtColumn.HeaderText = "Mng J-1"
        Me.QuantitaA1DGVArtColumn.Name = "QuantitaA1DGVArtColumn"
        Me.QuantitaA1DGVArtColumn.ReadOnly = True
        Me.QuantitaA1DGVArtColumn.Width = 60
        '
        'Percent1DGVArtColumn
        '
        Me.Percent1DGVArtColumn.DataPropertyName = "Percent1"
        DataGridViewCellStyle24.NullValue = Nothing
        Me.Percent1DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle24
        Me.Percent1DGVArtColumn.HeaderText = "% J-1"
        Me.Percent1DGVArtColumn.Name = "Percent1DGVArtColumn"
        Me.Percent1DGVArtColumn.ReadOnly = True
        Me.Percent1DGVArtColumn.Width = 60
        '
        'QuantitaA2DGVArtColumn
        '
        Me.QuantitaA2DGVArtColumn.DataPropertyName = "QuantitaA2"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.LemonChiffon
        Me.QuantitaA2DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle25
        Me.QuantitaA2DGVArtColumn.HeaderText = "Mng J-2"
        Me.QuantitaA2DGVArtColumn.Name = "QuantitaA2DGVArtColumn"
        Me.QuantitaA2DGVArtColumn.ReadOnly = True
        Me.QuantitaA2DGVArtColumn.Width = 60
        '
        'Percent2DGVArtColumn
        '
        Me.Percent2DGVArtColumn.DataPropertyName = "Percent2"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.Percent2DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle26
        Me.Percent2DGVArtColumn.HeaderText = "% J-2"
        Me.Percent2DGVArtColumn.Name = "Percent2DGVArtColumn"
        Me.Percent2DGVArtColumn.ReadOnly = True
        Me.Percent2DGVArtColumn.Width = 60
        '
        'QuantitaA3DGVArtColumn
        '
        Me.QuantitaA3DGVArtColumn.DataPropertyName = "QuantitaA3"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.LemonChiffon
        Me.QuantitaA3DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle27
        Me.QuantitaA3DGVArtColumn.HeaderText = "Mng J-3"
        Me.QuantitaA3DGVArtColumn.Name = "QuantitaA3DGVArtColumn"
        Me.QuantitaA3DGVArtColumn.ReadOnly = True
        Me.QuantitaA3DGVArtColumn.Width = 60
        '
        'Percent3DGVArtColumn
        '
        Me.Percent3DGVArtColumn.DataPropertyName = "Percent3"
        Me.Percent3DGVArtColumn.HeaderText = "% J-3"
        Me.Percent3DGVArtColumn.Name = "Percent3DGVArtColumn"
        Me.Percent3DGVArtColumn.ReadOnly = True
        Me.Percent3DGVArtColumn.Width = 60
        '
        'QuantitaA4DGVArtColumn
        '
        Me.QuantitaA4DGVArtColumn.DataPropertyName = "QuantitaA4"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.LemonChiffon
        Me.QuantitaA4DGVArtColumn.DefaultCellStyle = DataGridViewCellStyle28
        Me.QuantitaA4DGVArtColumn.HeaderText = "Mng J-4"
        Me.QuantitaA4DGVArtColumn.Name = "QuantitaA4DGVArtColumn"
        Me.QuantitaA4DGVArtColumn.ReadOnly = True
        Me.QuantitaA4DGVArtColumn.Width = 60
        '
        'Percent4DGVArtColumn
        '
        Me.Percent4DGVArtColumn.DataPropertyName = "Percent4"
        Me.Percent4DGVArtColumn.HeaderText = "% J-4"
        Me.Percent4DGVArtColumn.Name = "Percent4DGVArtColumn"
        Me.Percent4DGVArtColumn.ReadOnly = True
        Me.Percent4DGVArtColumn.Width = 60
        '
        'GruppoDGVArtColumn
        '
        Me.GruppoDGVArtColumn.DataPropertyName = "Gruppo"
        Me.GruppoDGVArtColumn.HeaderText = "Gruppe"
        Me.GruppoDGVArtColumn.Name = "GruppoDGVArtColumn"
        Me.GruppoDGVArtColumn.ReadOnly = True
        Me.GruppoDGVArtColumn.Width = 160
        '
        'SelArcArticoliBindingSource
        '
        Me.SelArcArticoliBindingSource.DataMember = "SelArcArticoli"
        Me.SelArcArticoliBindingSource.DataSource = Me.DsStat1
        '
        'PanelTotaliArticoli
        '
        Me.PanelTotaliArticoli.Controls.Add(Me.labRigheArt)
        Me.PanelTotaliArticoli.Controls.Add(Me.labTotRigheArt)
        Me.PanelTotaliArticoli.Controls.Add(Me.labTotRigheVisualArt)
        Me.PanelTotaliArticoli.Controls.Add(Me.labTotaliRigheArt)
        Me.PanelTotaliArticoli.Controls.Add(Me.labTotQuantitaArt)
        Me.PanelTotaliArticoli.Controls.Add(Me.labTotImportiArt)
        Me.PanelTotaliArticoli.Controls.Add(Me.labTotaliArticoli)
        Me.PanelTotaliArticoli.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelTotaliArticoli.Location = New System.Drawing.Point(3, 482)
        Me.PanelTotaliArticoli.Name = "PanelTotaliArticoli"
        Me.PanelTotaliArticoli.Size = New System.Drawing.Size(972, 31)
        Me.PanelTotaliArticoli.TabIndex = 2
        '
        'labRigheArt
        '
        Me.labRigheArt.Location = New System.Drawing.Point(176, 6)
        Me.labRigheArt.Name = "labRigheArt"
        Me.labRigheArt.Size = New System.Drawing.Size(33, 20)
        Me.labRigheArt.TabIndex = 4
        Me.labRigheArt.Text = "von"
        Me.labRigheArt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTotRigheArt
        '
        Me.labTotRigheArt.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheArt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheArt.Location = New System.Drawing.Point(215, 6)
        Me.labTotRigheArt.Name = "labTotRigheArt"
        Me.labTotRigheArt.Size = New System.Drawing.Size(77, 20)
        Me.labTotRigheArt.TabIndex = 5
        Me.labTotRigheArt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotRigheVisualArt
        '
        Me.labTotRigheVisualArt.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotRigheVisualArt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotRigheVisualArt.Location = New System.Drawing.Point(93, 6)
        Me.labTotRigheVisualArt.Name = "labTotRigheVisualArt"
        Me.labTotRigheVisualArt.Size = New System.Drawing.Size(77, 20)
        Me.labTotRigheVisualArt.TabIndex = 4
        Me.labTotRigheVisualArt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotaliRigheArt
        '
        Me.labTotaliRigheArt.Location = New System.Drawing.Point(3, 6)
        Me.labTotaliRigheArt.Name = "labTotaliRigheArt"
        Me.labTotaliRigheArt.Size = New System.Drawing.Size(84, 20)
        Me.labTotaliRigheArt.TabIndex = 3
        Me.labTotaliRigheArt.Text = "Datensätze"
        Me.labTotaliRigheArt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labTotQuantitaArt
        '
        Me.labTotQuantitaArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotQuantitaArt.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotQuantitaArt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotQuantitaArt.Location = New System.Drawing.Point(771, 6)
        Me.labTotQuantitaArt.Name = "labTotQuantitaArt"
        Me.labTotQuantitaArt.Size = New System.Drawing.Size(76, 20)
        Me.labTotQuantitaArt.TabIndex = 2
        Me.labTotQuantitaArt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotImportiArt
        '
        Me.labTotImportiArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotImportiArt.BackColor = System.Drawing.Color.LemonChiffon
        Me.labTotImportiArt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTotImportiArt.Location = New System.Drawing.Point(853, 6)
        Me.labTotImportiArt.Name = "labTotImportiArt"
        Me.labTotImportiArt.Size = New System.Drawing.Size(116, 20)
        Me.labTotImportiArt.TabIndex = 1
        Me.labTotImportiArt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTotaliArticoli
        '
        Me.labTotaliArticoli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labTotaliArticoli.Location = New System.Drawing.Point(356, 6)
        Me.labTotaliArticoli.Name = "labTotaliArticoli"
        Me.labTotaliArticoli.Size = New System.Drawing.Size(409, 20)
        Me.labTotaliArticoli.TabIndex = 0
        Me.labTotaliArticoli.Text = "Gesamtsummen (entsprechen nicht unbedingt den Verkaufssummen)"
        Me.labTotaliArticoli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.labTotaliArticoli, resources.GetString("labTotaliArticoli.ToolTip"))
        '
        'GroupOpzioniArticoli
        '
        Me.GroupOpzioniArticoli.Controls.Add(Me.GroupSortArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.butPreviewArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.ComboColoriArt)
        Me.GroupOpzioniArticoli.Controls.Add(Me.RadioModIDEndArt)
        Me.GroupOpzioniArticoli.Controls.Add(Me.labColoriArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.butCancelArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.RadioModIDBeginArt)
        Me.GroupOpzioniArticoli.Controls.Add(Me.butStampaArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.ComboGruppiArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.labGruppoArticoli)
        Me.GroupOpzioniArticoli.Controls.Add(Me.txbMisIDArt)
        Me.GroupOpzioniArticoli.Controls.Add(Me.txbModIDArt)
        Me.GroupOpzioniArticoli.Controls.Add(Me.labModIDArt)
        Me.GroupOpzioniArticoli.Controls.Add(Me.labMisIDArt)
        Me.GroupOpzioniArticoli.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupOpzioniArticoli.Location = New System.Drawing.Point(3, 69)
        Me.GroupOpzioniArticoli.Name = "GroupOpzioniArticoli"
        Me.GroupOpzioniArticoli.Size = New System.Drawing.Size(978, 72)
        Me.GroupOpzioniArticoli.TabIndex = 5
        Me.GroupOpzioniArticoli.TabStop = False
        Me.GroupOpzioniArticoli.Text = "Abfrage Optionen"
        '
        'GroupSortArticoli
        '
        Me.GroupSortArticoli.Controls.Add(Me.RadioArtModColMis)
        Me.GroupSortArticoli.Controls.Add(Me.RadioArtGruppoModMisCol)
        Me.GroupSortArticoli.Controls.Add(Me.RadioArtSortModMisCol)
        Me.GroupSortArticoli.Location = New System.Drawing.Point(6, 18)
        Me.GroupSortArticoli.Name = "GroupSortArticoli"
        Me.GroupSortArticoli.Size = New System.Drawing.Size(363, 48)
        Me.GroupSortArticoli.TabIndex = 49
        Me.GroupSortArticoli.TabStop = False
        Me.GroupSortArticoli.Text = "Zeilenreihenfolge"
        '
        'RadioArtModColMis
        '
        Me.RadioArtModColMis.Location = New System.Drawing.Point(113, 14)
        Me.RadioArtModColMis.Name = "RadioArtModColMis"
        Me.RadioArtModColMis.Size = New System.Drawing.Size(105, 30)
        Me.RadioArtModColMis.TabIndex = 2
        Me.RadioArtModColMis.TabStop = True
        Me.RadioArtModColMis.Text = "nach  Ausf, Modell, Mass"
        Me.RadioArtModColMis.UseVisualStyleBackColor = True
        '
        'RadioArtGruppoModMisCol
        '
        Me.RadioArtGruppoModMisCol.Location = New System.Drawing.Point(224, 14)
        Me.RadioArtGruppoModMisCol.Name = "RadioArtGruppoModMisCol"
        Me.RadioArtGruppoModMisCol.Size = New System.Drawing.Size(136, 30)
        Me.RadioArtGruppoModMisCol.TabIndex = 1
        Me.RadioArtGruppoModMisCol.TabStop = True
        Me.RadioArtGruppoModMisCol.Text = "nach Gruppe, Mod, Mass, Ausführung"
        Me.RadioArtGruppoModMisCol.UseVisualStyleBackColor = True
        '
        'RadioArtSortModMisCol
        '
        Me.RadioArtSortModMisCol.Location = New System.Drawing.Point(6, 14)
        Me.RadioArtSortModMisCol.Name = "RadioArtSortModMisCol"
        Me.RadioArtSortModMisCol.Size = New System.Drawing.Size(101, 30)
        Me.RadioArtSortModMisCol.TabIndex = 0
        Me.RadioArtSortModMisCol.TabStop = True
        Me.RadioArtSortModMisCol.Text = "nach Modell, Mass, Ausf"
        Me.RadioArtSortModMisCol.UseVisualStyleBackColor = True
        '
        'butPreviewArticoli
        '
        Me.butPreviewArticoli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPreviewArticoli.BackgroundImage = CType(resources.GetObject("butPreviewArticoli.BackgroundImage"), System.Drawing.Image)
        Me.butPreviewArticoli.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPreviewArticoli.Location = New System.Drawing.Point(881, 36)
        Me.butPreviewArticoli.Name = "butPreviewArticoli"
        Me.butPreviewArticoli.Size = New System.Drawing.Size(30, 30)
        Me.butPreviewArticoli.TabIndex = 48
        Me.butPreviewArticoli.UseVisualStyleBackColor = True
        '
        'ComboColoriArt
        '
        Me.ComboColoriArt.DataSource = Me.TabColoriArtBindingSource
        Me.ComboColoriArt.DisplayMember = "DescIta"
        Me.ComboColoriArt.DropDownWidth = 220
        Me.ComboColoriArt.FormattingEnabled = True
        Me.ComboColoriArt.Location = New System.Drawing.Point(710, 45)
        Me.ComboColoriArt.MaxDropDownItems = 32
        Me.ComboColoriArt.Name = "ComboColoriArt"
        Me.ComboColoriArt.Size = New System.Drawing.Size(165, 21)
        Me.ComboColoriArt.TabIndex = 43
        Me.ComboColoriArt.ValueMember = "ID"
        '
        'TabColoriArtBindingSource
        '
        Me.TabColoriArtBindingSource.DataMember = "TabColoriArt"
        Me.TabColoriArtBindingSource.DataSource = Me.DsStat1
        '
        'RadioModIDEndArt
        '
        Me.RadioModIDEndArt.AutoSize = True
        Me.RadioModIDEndArt.Location = New System.Drawing.Point(889, 18)
        Me.RadioModIDEndArt.Name = "RadioModIDEndArt"
        Me.RadioModIDEndArt.Size = New System.Drawing.Size(60, 17)
        Me.RadioModIDEndArt.TabIndex = 45
        Me.RadioModIDEndArt.TabStop = True
        Me.RadioModIDEndArt.Text = "K.Ende"
        Me.RadioModIDEndArt.UseVisualStyleBackColor = True
        '
        'labColoriArticoli
        '
        Me.labColoriArticoli.AutoSize = True
        Me.labColoriArticoli.Location = New System.Drawing.Point(632, 48)
        Me.labColoriArticoli.Name = "labColoriArticoli"
        Me.labColoriArticoli.Size = New System.Drawing.Size(72, 13)
        Me.labColoriArticoli.TabIndex = 42
        Me.labColoriArticoli.Text = "Ausführung"
        '
        'butCancelArticoli
        '
        Me.butCancelArticoli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancelArticoli.BackgroundImage = CType(resources.GetObject("butCancelArticoli.BackgroundImage"), System.Drawing.Image)
        Me.butCancelArticoli.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butCancelArticoli.Location = New System.Drawing.Point(942, 36)
        Me.butCancelArticoli.Name = "butCancelArticoli"
        Me.butCancelArticoli.Size = New System.Drawing.Size(30, 30)
        Me.butCancelArticoli.TabIndex = 33
        Me.butCancelArticoli.UseVisualStyleBackColor = True
        '
        'RadioModIDBeginArt
        '
        Me.RadioModIDBeginArt.AutoSize = True
        Me.RadioModIDBeginArt.Location = New System.Drawing.Point(806, 18)
        Me.RadioModIDBeginArt.Name = "RadioModIDBeginArt"
        Me.RadioModIDBeginArt.Size = New System.Drawing.Size(69, 17)
        Me.RadioModIDBeginArt.TabIndex = 44
        Me.RadioModIDBeginArt.TabStop = True
        Me.RadioModIDBeginArt.Text = "K.Anfang"
        Me.RadioModIDBeginArt.UseVisualStyleBackColor = True
        '
        'butStampaArticoli
        '
        Me.butStampaArticoli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butStampaArticoli.BackgroundImage = CType(resources.GetObject("butStampaArticoli.BackgroundImage"), System.Drawing.Image)
        Me.butStampaArticoli.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butStampaArticoli.Location = New System.Drawing.Point(910, 36)
        Me.butStampaArticoli.Name = "butStampaArticoli"
        Me.butStampaArticoli.Size = New System.Drawing.Size(30, 30)
        Me.butStampaArticoli.TabIndex = 32
        Me.butStampaArticoli.UseVisualStyleBackColor = True
        '
        'ComboGruppiArticoli
        '
        Me.ComboGruppiArticoli.DataSource = Me.TabArtGruppiArtBindingSource
        Me.ComboGruppiArticoli.DisplayMember = "GrupIta"
        Me.ComboGruppiArticoli.DropDownWidth = 260
        Me.ComboGruppiArticoli.FormattingEnabled = True
        Me.ComboGruppiArticoli.Location = New System.Drawing.Point(451, 17)
        Me.ComboGruppiArticoli.MaxDropDownItems = 32
        Me.ComboGruppiArticoli.Name = "ComboGruppiArticoli"
        Me.ComboGruppiArticoli.Size = New System.Drawing.Size(174, 21)
        Me.ComboGruppiArticoli.TabIndex = 37
        Me.ComboGruppiArticoli.ValueMember = "ID"
        '
        'TabArtGruppiArtBindingSource
        '
        Me.TabArtGruppiArtBindingSource.DataMember = "TabArtGruppiArt"
        Me.TabArtGruppiArtBindingSource.DataSource = Me.DsStat1
        '
        'labGruppoArticoli
        '
        Me.labGruppoArticoli.AutoSize = True
        Me.labGruppoArticoli.Location = New System.Drawing.Point(396, 20)
        Me.labGruppoArticoli.Name = "labGruppoArticoli"
        Me.labGruppoArticoli.Size = New System.Drawing.Size(49, 13)
        Me.labGruppoArticoli.TabIndex = 36
        Me.labGruppoArticoli.Text = "Gruppe"
        '
        'txbMisIDArt
        '
        Me.txbMisIDArt.Location = New System.Drawing.Point(588, 45)
        Me.txbMisIDArt.Name = "txbMisIDArt"
        Me.txbMisIDArt.Size = New System.Drawing.Size(38, 21)
        Me.txbMisIDArt.TabIndex = 41
        '
        'txbModIDArt
        '
        Me.txbModIDArt.Location = New System.Drawing.Point(710, 17)
        Me.txbModIDArt.Name = "txbModIDArt"
        Me.txbModIDArt.Size = New System.Drawing.Size(84, 21)
        Me.txbModIDArt.TabIndex = 39
        '
        'labModIDArt
        '
        Me.labModIDArt.AutoSize = True
        Me.labModIDArt.Location = New System.Drawing.Point(631, 20)
        Me.labModIDArt.Name = "labModIDArt"
        Me.labModIDArt.Size = New System.Drawing.Size(73, 13)
        Me.labModIDArt.TabIndex = 38
        Me.labModIDArt.Text = "(Teil)Kodex"
        '
        'labMisIDArt
        '
        Me.labMisIDArt.AutoSize = True
        Me.labMisIDArt.Location = New System.Drawing.Point(547, 48)
        Me.labMisIDArt.Name = "labMisIDArt"
        Me.labMisIDArt.Size = New System.Drawing.Size(35, 13)
        Me.labMisIDArt.TabIndex = 40
        Me.labMisIDArt.Text = "Mass"
        '
        'GroupPeriodoArticoli
        '
        Me.GroupPeriodoArticoli.Controls.Add(Me.CheckNoColoriArt)
        Me.GroupPeriodoArticoli.Controls.Add(Me.CheckModelliRaggrArtArt)
        Me.GroupPeriodoArticoli.Controls.Add(Me.labNumAnniArt2)
        Me.GroupPeriodoArticoli.Controls.Add(Me.lanNumAnniArt1)
        Me.GroupPeriodoArticoli.Controls.Add(Me.NumericNumAnniArt)
        Me.GroupPeriodoArticoli.Controls.Add(Me.ProgressBarArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.butLoadDataArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.ComboAnnoArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.labAnnoArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.labPeriodoDaArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.DateTimeDaArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.labPeriodoAArticoli)
        Me.GroupPeriodoArticoli.Controls.Add(Me.DateTimeAArticoli)
        Me.GroupPeriodoArticoli.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupPeriodoArticoli.Location = New System.Drawing.Point(3, 3)
        Me.GroupPeriodoArticoli.Name = "GroupPeriodoArticoli"
        Me.GroupPeriodoArticoli.Size = New System.Drawing.Size(978, 66)
        Me.GroupPeriodoArticoli.TabIndex = 4
        Me.GroupPeriodoArticoli.TabStop = False
        Me.GroupPeriodoArticoli.Text = "Datenauswahl"
        '
        'CheckNoColoriArt
        '
        Me.CheckNoColoriArt.AutoSize = True
        Me.CheckNoColoriArt.Location = New System.Drawing.Point(603, 43)
        Me.CheckNoColoriArt.Name = "CheckNoColoriArt"
        Me.CheckNoColoriArt.Size = New System.Drawing.Size(154, 17)
        Me.CheckNoColoriArt.TabIndex = 36
        Me.CheckNoColoriArt.Text = "Alle Ausf. zusammenfassen"
        Me.CheckNoColoriArt.UseVisualStyleBackColor = True
        '
        'CheckModelliRaggrArtArt
        '
        Me.CheckModelliRaggrArtArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckModelliRaggrArtArt.AutoSize = True
        Me.CheckModelliRaggrArtArt.Location = New System.Drawing.Point(831, 43)
        Me.CheckModelliRaggrArtArt.Name = "CheckModelliRaggrArtArt"
        Me.CheckModelliRaggrArtArt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckModelliRaggrArtArt.Size = New System.Drawing.Size(141, 17)
        Me.CheckModelliRaggrArtArt.TabIndex = 35
        Me.CheckModelliRaggrArtArt.Text = "Sammelkodexe aufteilen"
        Me.CheckModelliRaggrArtArt.UseVisualStyleBackColor = True
        '
        'labNumAnniArt2
        '
        Me.labNumAnniArt2.AutoSize = True
        Me.labNumAnniArt2.Location = New System.Drawing.Point(448, 19)
        Me.labNumAnniArt2.Name = "labNumAnniArt2"
        Me.labNumAnniArt2.Size = New System.Drawing.Size(128, 13)
        Me.labNumAnniArt2.TabIndex = 33
        Me.labNumAnniArt2.Text = "Jahre miteinbeziehen"
        '
        'lanNumAnniArt1
        '
        Me.lanNumAnniArt1.AutoSize = True
        Me.lanNumAnniArt1.Location = New System.Drawing.Point(291, 19)
        Me.lanNumAnniArt1.Name = "lanNumAnniArt1"
        Me.lanNumAnniArt1.Size = New System.Drawing.Size(106, 13)
        Me.lanNumAnniArt1.TabIndex = 32
        Me.lanNumAnniArt1.Text = "Daten der letzten"
        '
        'NumericNumAnniArt
        '
        Me.NumericNumAnniArt.Location = New System.Drawing.Point(403, 15)
        Me.NumericNumAnniArt.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericNumAnniArt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericNumAnniArt.Name = "NumericNumAnniArt"
        Me.NumericNumAnniArt.Size = New System.Drawing.Size(39, 21)
        Me.NumericNumAnniArt.TabIndex = 31
        Me.NumericNumAnniArt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ProgressBarArticoli
        '
        Me.ProgressBarArticoli.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarArticoli.Location = New System.Drawing.Point(15, 47)
        Me.ProgressBarArticoli.Name = "ProgressBarArticoli"
        Me.ProgressBarArticoli.Size = New System.Drawing.Size(561, 13)
        Me.ProgressBarArticoli.Step = 1
        Me.ProgressBarArticoli.TabIndex = 3
        '
        'butLoadDataArticoli
        '
        Me.butLoadDataArticoli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butLoadDataArticoli.Location = New System.Drawing.Point(880, 14)
        Me.butLoadDataArticoli.Name = "butLoadDataArticoli"
        Me.butLoadDataArticoli.Size = New System.Drawing.Size(92, 23)
        Me.butLoadDataArticoli.TabIndex = 2
        Me.butLoadDataArticoli.Text = "lade Daten"
        Me.butLoadDataArticoli.UseVisualStyleBackColor = True
        '
        'ComboAnnoArticoli
        '
        Me.ComboAnnoArticoli.FormattingEnabled = True
        Me.ComboAnnoArticoli.Location = New System.Drawing.Point(89, 15)
        Me.ComboAnnoArticoli.Name = "ComboAnnoArticoli"
        Me.ComboAnnoArticoli.Size = New System.Drawing.Size(68, 21)
        Me.ComboAnnoArticoli.TabIndex = 1
        '
        'labAnnoArticoli
        '
        Me.labAnnoArticoli.AutoSize = True
        Me.labAnnoArticoli.Location = New System.Drawing.Point(12, 19)
        Me.labAnnoArticoli.Name = "labAnnoArticoli"
        Me.labAnnoArticoli.Size = New System.Drawing.Size(71, 13)
        Me.labAnnoArticoli.TabIndex = 0
        Me.labAnnoArticoli.Text = "Bezugsjahr"
        '
        'labPeriodoDaArticoli
        '
        Me.labPeriodoDaArticoli.AutoSize = True
        Me.labPeriodoDaArticoli.Location = New System.Drawing.Point(600, 19)
        Me.labPeriodoDaArticoli.Name = "labPeriodoDaArticoli"
        Me.labPeriodoDaArticoli.Size = New System.Drawing.Size(32, 13)
        Me.labPeriodoDaArticoli.TabIndex = 27
        Me.labPeriodoDaArticoli.Text = "vom"
        '
        'DateTimeDaArticoli
        '
        Me.DateTimeDaArticoli.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDaArticoli.Location = New System.Drawing.Point(638, 15)
        Me.DateTimeDaArticoli.Name = "DateTimeDaArticoli"
        Me.DateTimeDaArticoli.Size = New System.Drawing.Size(91, 21)
        Me.DateTimeDaArticoli.TabIndex = 28
        '
        'labPeriodoAArticoli
        '
        Me.labPeriodoAArticoli.AutoSize = True
        Me.labPeriodoAArticoli.Location = New System.Drawing.Point(735, 19)
        Me.labPeriodoAArticoli.Name = "labPeriodoAArticoli"
        Me.labPeriodoAArticoli.Size = New System.Drawing.Size(23, 13)
        Me.labPeriodoAArticoli.TabIndex = 29
        Me.labPeriodoAArticoli.Text = "bis"
        '
        'DateTimeAArticoli
        '
        Me.DateTimeAArticoli.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeAArticoli.Location = New System.Drawing.Point(759, 15)
        Me.DateTimeAArticoli.Name = "DateTimeAArticoli"
        Me.DateTimeAArticoli.Size = New System.Drawing.Size(91, 21)
        Me.DateTimeAArticoli.TabIndex = 30
        '
        'TabServizi
        '
        Me.TabServizi.BackColor = System.Drawing.Color.Gainsboro
        Me.TabServizi.Controls.Add(Me.GroupEditArchivio)
        Me.TabServizi.Location = New System.Drawing.Point(4, 22)
        Me.TabServizi.Name = "TabServizi"
        Me.TabServizi.Padding = New System.Windows.Forms.Padding(3)
        Me.TabServizi.Size = New System.Drawing.Size(984, 660)
        Me.TabServizi.TabIndex = 3
        Me.TabServizi.Text = "Dienste"
        '
        'GroupEditArchivio
        '
        Me.GroupEditArchivio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupEditArchivio.BackColor = System.Drawing.Color.DarkGray
        Me.GroupEditArchivio.Controls.Add(Me.Panel1)
        Me.GroupEditArchivio.Controls.Add(Me.butArchivioSalva)
        Me.GroupEditArchivio.Controls.Add(Me.butIncongRepair)
        Me.GroupEditArchivio.Controls.Add(Me.DataGridViewArc)
        Me.GroupEditArchivio.Controls.Add(Me.butIncongLoad)
        Me.GroupEditArchivio.Location = New System.Drawing.Point(3, 3)
        Me.GroupEditArchivio.Name = "GroupEditArchivio"
        Me.GroupEditArchivio.Size = New System.Drawing.Size(978, 654)
        Me.GroupEditArchivio.TabIndex = 0
        Me.GroupEditArchivio.TabStop = False
        Me.GroupEditArchivio.Text = "Archivdaten bearbeiten"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel1.Controls.Add(Me.labDiffImporti)
        Me.Panel1.Controls.Add(Me.labInfoDiffImporti)
        Me.Panel1.Controls.Add(Me.labRowsCount)
        Me.Panel1.Controls.Add(Me.labInfoRowsCount)
        Me.Panel1.Location = New System.Drawing.Point(6, 558)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(966, 36)
        Me.Panel1.TabIndex = 4
        '
        'labDiffImporti
        '
        Me.labDiffImporti.BackColor = System.Drawing.Color.LemonChiffon
        Me.labDiffImporti.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDiffImporti.Location = New System.Drawing.Point(839, 8)
        Me.labDiffImporti.Name = "labDiffImporti"
        Me.labDiffImporti.Size = New System.Drawing.Size(118, 21)
        Me.labDiffImporti.TabIndex = 3
        Me.labDiffImporti.Text = "0"
        Me.labDiffImporti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labInfoDiffImporti
        '
        Me.labInfoDiffImporti.AutoSize = True
        Me.labInfoDiffImporti.Location = New System.Drawing.Point(617, 12)
        Me.labInfoDiffImporti.Name = "labInfoDiffImporti"
        Me.labInfoDiffImporti.Size = New System.Drawing.Size(216, 13)
        Me.labInfoDiffImporti.TabIndex = 2
        Me.labInfoDiffImporti.Text = "Differenz in der Summe der Beträge"
        '
        'labRowsCount
        '
        Me.labRowsCount.BackColor = System.Drawing.Color.LemonChiffon
        Me.labRowsCount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labRowsCount.Location = New System.Drawing.Point(137, 8)
        Me.labRowsCount.Name = "labRowsCount"
        Me.labRowsCount.Size = New System.Drawing.Size(118, 21)
        Me.labRowsCount.TabIndex = 1
        Me.labRowsCount.Text = "0"
        Me.labRowsCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labInfoRowsCount
        '
        Me.labInfoRowsCount.AutoSize = True
        Me.labInfoRowsCount.Location = New System.Drawing.Point(12, 12)
        Me.labInfoRowsCount.Name = "labInfoRowsCount"
        Me.labInfoRowsCount.Size = New System.Drawing.Size(119, 13)
        Me.labInfoRowsCount.TabIndex = 0
        Me.labInfoRowsCount.Text = "Anzahl der Einträge"
        '
        'butArchivioSalva
        '
        Me.butArchivioSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butArchivioSalva.Location = New System.Drawing.Point(861, 604)
        Me.butArchivioSalva.Name = "butArchivioSalva"
        Me.butArchivioSalva.Size = New System.Drawing.Size(111, 40)
        Me.butArchivioSalva.TabIndex = 3
        Me.butArchivioSalva.Text = "Änderungen speichern"
        Me.butArchivioSalva.UseVisualStyleBackColor = True
        '
        'butIncongRepair
        '
        Me.butIncongRepair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butIncongRepair.Location = New System.Drawing.Point(6, 604)
        Me.butIncongRepair.Name = "butIncongRepair"
        Me.butIncongRepair.Size = New System.Drawing.Size(111, 40)
        Me.butIncongRepair.TabIndex = 2
        Me.butIncongRepair.Text = "Inkongruenzen beheben"
        Me.butIncongRepair.UseVisualStyleBackColor = True
        '
        'DataGridViewArc
        '
        Me.DataGridViewArc.AllowUserToAddRows = False
        Me.DataGridViewArc.AllowUserToDeleteRows = False
        Me.DataGridViewArc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewArc.AutoGenerateColumns = False
        Me.DataGridViewArc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewArc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataDocDataGridViewTextBoxColumn, Me.NumDocDataGridViewTextBoxColumn, Me.CliIDDataGridViewTextBoxColumn, Me.ModIDDataGridViewTextBoxColumn, Me.MisIDDataGridViewTextBoxColumn, Me.ColIDDataGridViewTextBoxColumn, Me.DescModDataGridViewTextBoxColumn, Me.DescMisDataGridViewTextBoxColumn, Me.DescColDataGridViewTextBoxColumn, Me.QuantitaDataGridViewTextBoxColumn, Me.PrezzoDataGridViewTextBoxColumn, Me.ImportoDataGridViewTextBoxColumn, Me.CauPartiIDDataGridViewTextBoxColumn})
        Me.DataGridViewArc.DataSource = Me.ArchivioBindingSource
        Me.DataGridViewArc.Location = New System.Drawing.Point(6, 49)
        Me.DataGridViewArc.Name = "DataGridViewArc"
        Me.DataGridViewArc.ReadOnly = True
        Me.DataGridViewArc.Size = New System.Drawing.Size(966, 507)
        Me.DataGridViewArc.TabIndex = 1
        '
        'DataDocDataGridViewTextBoxColumn
        '
        Me.DataDocDataGridViewTextBoxColumn.DataPropertyName = "DataDoc"
        DataGridViewCellStyle29.Format = "d"
        DataGridViewCellStyle29.NullValue = Nothing
        Me.DataDocDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataDocDataGridViewTextBoxColumn.HeaderText = "Dok.Datum"
        Me.DataDocDataGridViewTextBoxColumn.Name = "DataDocDataGridViewTextBoxColumn"
        Me.DataDocDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataDocDataGridViewTextBoxColumn.Width = 78
        '
        'NumDocDataGridViewTextBoxColumn
        '
        Me.NumDocDataGridViewTextBoxColumn.DataPropertyName = "NumDoc"
        Me.NumDocDataGridViewTextBoxColumn.HeaderText = "Dok.Nr."
        Me.NumDocDataGridViewTextBoxColumn.Name = "NumDocDataGridViewTextBoxColumn"
        Me.NumDocDataGridViewTextBoxColumn.ReadOnly = True
        Me.NumDocDataGridViewTextBoxColumn.Width = 60
        '
        'CliIDDataGridViewTextBoxColumn
        '
        Me.CliIDDataGridViewTextBoxColumn.DataPropertyName = "CliID"
        Me.CliIDDataGridViewTextBoxColumn.HeaderText = "K.Nr."
        Me.CliIDDataGridViewTextBoxColumn.Name = "CliIDDataGridViewTextBoxColumn"
        Me.CliIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CliIDDataGridViewTextBoxColumn.Width = 45
        '
        'ModIDDataGridViewTextBoxColumn
        '
        Me.ModIDDataGridViewTextBoxColumn.DataPropertyName = "ModID"
        Me.ModIDDataGridViewTextBoxColumn.HeaderText = "Kodex"
        Me.ModIDDataGridViewTextBoxColumn.Name = "ModIDDataGridViewTextBoxColumn"
        Me.ModIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.ModIDDataGridViewTextBoxColumn.Width = 75
        '
        'MisIDDataGridViewTextBoxColumn
        '
        Me.MisIDDataGridViewTextBoxColumn.DataPropertyName = "MisID"
        Me.MisIDDataGridViewTextBoxColumn.HeaderText = ""
        Me.MisIDDataGridViewTextBoxColumn.Name = "MisIDDataGridViewTextBoxColumn"
        Me.MisIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.MisIDDataGridViewTextBoxColumn.Width = 45
        '
        'ColIDDataGridViewTextBoxColumn
        '
        Me.ColIDDataGridViewTextBoxColumn.DataPropertyName = "ColID"
        Me.ColIDDataGridViewTextBoxColumn.HeaderText = ""
        Me.ColIDDataGridViewTextBoxColumn.Name = "ColIDDataGridViewTextBoxColumn"
        Me.ColIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.ColIDDataGridViewTextBoxColumn.Width = 35
        '
        'DescModDataGridViewTextBoxColumn
        '
        Me.DescModDataGridViewTextBoxColumn.DataPropertyName = "DescMod"
        Me.DescModDataGridViewTextBoxColumn.HeaderText = "Beschreibung"
        Me.DescModDataGridViewTextBoxColumn.Name = "DescModDataGridViewTextBoxColumn"
        Me.DescModDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescModDataGridViewTextBoxColumn.Width = 200
        '
        'DescMisDataGridViewTextBoxColumn
        '
        Me.DescMisDataGridViewTextBoxColumn.DataPropertyName = "DescMis"
        Me.DescMisDataGridViewTextBoxColumn.HeaderText = "Mass"
        Me.DescMisDataGridViewTextBoxColumn.Name = "DescMisDataGridViewTextBoxColumn"
        Me.DescMisDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescMisDataGridViewTextBoxColumn.Width = 55
        '
        'DescColDataGridViewTextBoxColumn
        '
        Me.DescColDataGridViewTextBoxColumn.DataPropertyName = "DescCol"
        Me.DescColDataGridViewTextBoxColumn.HeaderText = "Ausführung"
        Me.DescColDataGridViewTextBoxColumn.Name = "DescColDataGridViewTextBoxColumn"
        Me.DescColDataGridViewTextBoxColumn.ReadOnly = True
        Me.DescColDataGridViewTextBoxColumn.Width = 90
        '
        'QuantitaDataGridViewTextBoxColumn
        '
        Me.QuantitaDataGridViewTextBoxColumn.DataPropertyName = "Quantita"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.QuantitaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle30
        Me.QuantitaDataGridViewTextBoxColumn.HeaderText = "Menge"
        Me.QuantitaDataGridViewTextBoxColumn.Name = "QuantitaDataGridViewTextBoxColumn"
        Me.QuantitaDataGridViewTextBoxColumn.ReadOnly = True
        Me.QuantitaDataGridViewTextBoxColumn.Width = 55
        '
        'PrezzoDataGridViewTextBoxColumn
        '
        Me.PrezzoDataGridViewTextBoxColumn.DataPropertyName = "Prezzo"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N2"
        DataGridViewCellStyle31.NullValue = Nothing
        Me.PrezzoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle31
        Me.PrezzoDataGridViewTextBoxColumn.HeaderText = "Preis"
        Me.PrezzoDataGridViewTextBoxColumn.Name = "PrezzoDataGridViewTextBoxColumn"
        Me.PrezzoDataGridViewTextBoxColumn.ReadOnly = True
        Me.PrezzoDataGridViewTextBoxColumn.Width = 75
        '
        'ImportoDataGridViewTextBoxColumn
        '
        Me.ImportoDataGridViewTextBoxColumn.DataPropertyName = "Importo"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "N2"
        DataGridViewCellStyle32.NullValue = Nothing
        Me.ImportoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle32
        Me.ImportoDataGridViewTextBoxColumn.HeaderText = "Betrag"
        Me.ImportoDataGridViewTextBoxColumn.Name = "ImportoDataGridViewTextBoxColumn"
        Me.ImportoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ImportoDataGridViewTextBoxColumn.Width = 85
        '
        'CauPartiIDDataGridViewTextBoxColumn
        '
        Me.CauPartiIDDataGridViewTextBoxColumn.DataPropertyName = "CauPartiID"
        Me.CauPartiIDDataGridViewTextBoxColumn.HeaderText = "CauPartiID"
        Me.CauPartiIDDataGridViewTextBoxColumn.Name = "CauPartiIDDataGridViewTextBoxColumn"
        Me.CauPartiIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.CauPartiIDDataGridViewTextBoxColumn.Width = 5
        '
        'ArchivioBindingSource
        '
        Me.ArchivioBindingSource.DataMember = "Archivio"
        Me.ArchivioBindingSource.DataSource = Me.DsStat1
        '
        'butIncongLoad
        '
        Me.butIncongLoad.Location = New System.Drawing.Point(6, 20)
        Me.butIncongLoad.Name = "butIncongLoad"
        Me.butIncongLoad.Size = New System.Drawing.Size(146, 23)
        Me.butIncongLoad.TabIndex = 0
        Me.butIncongLoad.Text = "Inkongruenzen laden"
        Me.butIncongLoad.UseVisualStyleBackColor = True
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT     ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdIta, ProdDeu, P" &
    "rodEng, ProdEsp, ProdFra" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabArtGruppi"
        Me.SqlSelectCommand2.Connection = Me.SqlConn
        '
        'daTabArtGruppi
        '
        Me.daTabArtGruppi.SelectCommand = Me.SqlSelectCommand2
        Me.daTabArtGruppi.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtGruppi", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("GrupIta", "GrupIta"), New System.Data.Common.DataColumnMapping("GrupDeu", "GrupDeu"), New System.Data.Common.DataColumnMapping("GrupEng", "GrupEng"), New System.Data.Common.DataColumnMapping("GrupEsp", "GrupEsp"), New System.Data.Common.DataColumnMapping("GrupFra", "GrupFra"), New System.Data.Common.DataColumnMapping("ProdIta", "ProdIta"), New System.Data.Common.DataColumnMapping("ProdDeu", "ProdDeu"), New System.Data.Common.DataColumnMapping("ProdEng", "ProdEng"), New System.Data.Common.DataColumnMapping("ProdEsp", "ProdEsp"), New System.Data.Common.DataColumnMapping("ProdFra", "ProdFra")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT     TabColori.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabColori"
        Me.SqlSelectCommand3.Connection = Me.SqlConn
        '
        'daTabColori
        '
        Me.daTabColori.SelectCommand = Me.SqlSelectCommand3
        Me.daTabColori.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabColori", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT     ModID, CompoID, QCompo, ColCompo, MisCompo, ShowMis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabArtCo" &
    "mponenti"
        Me.SqlSelectCommand4.Connection = Me.SqlConn
        '
        'daTabArtComponenti
        '
        Me.daTabArtComponenti.SelectCommand = Me.SqlSelectCommand4
        Me.daTabArtComponenti.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabArtComponenti", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("CompoID", "CompoID"), New System.Data.Common.DataColumnMapping("QCompo", "QCompo"), New System.Data.Common.DataColumnMapping("ColCompo", "ColCompo"), New System.Data.Common.DataColumnMapping("MisCompo", "MisCompo"), New System.Data.Common.DataColumnMapping("ShowMis", "ShowMis")})})
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = resources.GetString("SqlSelectCommand5.CommandText")
        Me.SqlSelectCommand5.Connection = Me.SqlConn
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConn
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataOperaz", System.Data.SqlDbType.DateTime, 0, "DataOperaz"), New System.Data.SqlClient.SqlParameter("@DataDoc", System.Data.SqlDbType.DateTime, 0, "DataDoc"), New System.Data.SqlClient.SqlParameter("@NumDoc", System.Data.SqlDbType.Int, 0, "NumDoc"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@DescMod", System.Data.SqlDbType.NVarChar, 0, "DescMod"), New System.Data.SqlClient.SqlParameter("@DescMis", System.Data.SqlDbType.NVarChar, 0, "DescMis"), New System.Data.SqlClient.SqlParameter("@DescCol", System.Data.SqlDbType.NVarChar, 0, "DescCol"), New System.Data.SqlClient.SqlParameter("@Quantita", System.Data.SqlDbType.Real, 0, "Quantita"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.NVarChar, 0, "Note"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 0, "CodControl"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 0, "TabID"), New System.Data.SqlClient.SqlParameter("@CauPartiID", System.Data.SqlDbType.NVarChar, 0, "CauPartiID"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 0, "PoolCliID"), New System.Data.SqlClient.SqlParameter("@DescUnica", System.Data.SqlDbType.NVarChar, 0, "DescUnica")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConn
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataOperaz", System.Data.SqlDbType.DateTime, 0, "DataOperaz"), New System.Data.SqlClient.SqlParameter("@DataDoc", System.Data.SqlDbType.DateTime, 0, "DataDoc"), New System.Data.SqlClient.SqlParameter("@NumDoc", System.Data.SqlDbType.Int, 0, "NumDoc"), New System.Data.SqlClient.SqlParameter("@CliID", System.Data.SqlDbType.Int, 0, "CliID"), New System.Data.SqlClient.SqlParameter("@ModID", System.Data.SqlDbType.NVarChar, 0, "ModID"), New System.Data.SqlClient.SqlParameter("@MisID", System.Data.SqlDbType.NVarChar, 0, "MisID"), New System.Data.SqlClient.SqlParameter("@ColID", System.Data.SqlDbType.NVarChar, 0, "ColID"), New System.Data.SqlClient.SqlParameter("@DescMod", System.Data.SqlDbType.NVarChar, 0, "DescMod"), New System.Data.SqlClient.SqlParameter("@DescMis", System.Data.SqlDbType.NVarChar, 0, "DescMis"), New System.Data.SqlClient.SqlParameter("@DescCol", System.Data.SqlDbType.NVarChar, 0, "DescCol"), New System.Data.SqlClient.SqlParameter("@Quantita", System.Data.SqlDbType.Real, 0, "Quantita"), New System.Data.SqlClient.SqlParameter("@Prezzo", System.Data.SqlDbType.Money, 0, "Prezzo"), New System.Data.SqlClient.SqlParameter("@Importo", System.Data.SqlDbType.Money, 0, "Importo"), New System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.NVarChar, 0, "Note"), New System.Data.SqlClient.SqlParameter("@CodControl", System.Data.SqlDbType.NVarChar, 0, "CodControl"), New System.Data.SqlClient.SqlParameter("@Gruppo", System.Data.SqlDbType.NVarChar, 0, "Gruppo"), New System.Data.SqlClient.SqlParameter("@TabID", System.Data.SqlDbType.NVarChar, 0, "TabID"), New System.Data.SqlClient.SqlParameter("@CauPartiID", System.Data.SqlDbType.NVarChar, 0, "CauPartiID"), New System.Data.SqlClient.SqlParameter("@Sconto", System.Data.SqlDbType.SmallMoney, 0, "Sconto"), New System.Data.SqlClient.SqlParameter("@PoolCliID", System.Data.SqlDbType.Int, 0, "PoolCliID"), New System.Data.SqlClient.SqlParameter("@DescUnica", System.Data.SqlDbType.NVarChar, 0, "DescUnica"), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [Archivio] WHERE (([ID] = @Original_ID))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConn
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daArchivio
        '
        Me.daArchivio.DeleteCommand = Me.SqlDeleteCommand1
        Me.daArchivio.InsertCommand = Me.SqlInsertCommand1
        Me.daArchivio.SelectCommand = Me.SqlSelectCommand5
        Me.daArchivio.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Archivio", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DataOperaz", "DataOperaz"), New System.Data.Common.DataColumnMapping("DataDoc", "DataDoc"), New System.Data.Common.DataColumnMapping("NumDoc", "NumDoc"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("CodControl", "CodControl"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("CauPartiID", "CauPartiID"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("PoolCliID", "PoolCliID"), New System.Data.Common.DataColumnMapping("DescUnica", "DescUnica")})})
        Me.daArchivio.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT     TabMisure.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         TabMisure"
        Me.SqlSelectCommand6.Connection = Me.SqlConn
        '
        'daTabMisure
        '
        Me.daTabMisure.SelectCommand = Me.SqlSelectCommand6
        Me.daTabMisure.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TabMisure", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("DescIta", "DescIta"), New System.Data.Common.DataColumnMapping("DescDeu", "DescDeu"), New System.Data.Common.DataColumnMapping("DescEng", "DescEng"), New System.Data.Common.DataColumnMapping("DescEsp", "DescEsp"), New System.Data.Common.DataColumnMapping("DescFra", "DescFra")})})
        '
        'ArchivioForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 686)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ArchivioForm"
        Me.Text = "Archivauswertungen"
        Me.TabPageGenerale.ResumeLayout(False)
        Me.GroupOpzioniGen.ResumeLayout(False)
        Me.GroupOpzioniGen.PerformLayout()
        CType(Me.TabArtGruppiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStat1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabColoriBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPeriodoGen.ResumeLayout(False)
        Me.GroupPeriodoGen.PerformLayout()
        Me.GroupArchivio.ResumeLayout(False)
        Me.PanelTotaliGen.ResumeLayout(False)
        CType(Me.DataGridViewArchivio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelArchivioBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelArchivioBindingSource.Sort = "DataDoc, NumDoc"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageClienti.ResumeLayout(False)
        Me.GroupClienti.ResumeLayout(False)
        CType(Me.DataGridViewClienti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelArcClientiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelArcClientiBindingSource.Sort = "RagioneSoc, ModID, MisID, ColID"
        Me.PanelTotaliClienti.ResumeLayout(False)
        Me.GroupOpzioniClienti.ResumeLayout(False)
        Me.GroupSubOpzioniClienti.ResumeLayout(False)
        Me.GroupSubOpzioniClienti.PerformLayout()
        CType(Me.TabColoriCliBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabArtGruppiCliBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPeriodoClienti.ResumeLayout(False)
        Me.GroupPeriodoClienti.PerformLayout()
        CType(Me.NumericNumAnniCli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageArticoli.ResumeLayout(False)
        Me.GroupArticoli.ResumeLayout(False)
        CType(Me.DataGridViewArticoli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelArcArticoliBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelArcArticoliBindingSource.Sort = "QuantitaA0 DESC"
        Me.PanelTotaliArticoli.ResumeLayout(False)
        Me.GroupOpzioniArticoli.ResumeLayout(False)
        Me.GroupOpzioniArticoli.PerformLayout()
        Me.GroupSortArticoli.ResumeLayout(False)
        CType(Me.TabColoriArtBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabArtGruppiArtBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPeriodoArticoli.ResumeLayout(False)
        Me.GroupPeriodoArticoli.PerformLayout()
        CType(Me.NumericNumAnniArt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabServizi.ResumeLayout(False)
        Me.GroupEditArchivio.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridViewArc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchivioBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
