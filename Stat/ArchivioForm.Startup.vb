' Sets up the archive statistics form before and during its first display: reads culture, category
' and printing settings from the configuration and hides or widens grid columns to suit. The
' constructor fixes the culture and category first, and the Load handler then binds the
' description columns, reads the rest of the configuration and fills the year lists. Three
' parallel tabs (general, customers, articles) each have an enable routine. Each of these toggles
' between choosing a period and working with filter options, and resets the filters to their "all"
' entries when switched on. The InitArray routines seed lookup tables and ArrayLists with those
' "all" entries, and LoadArrayGen adds distinct values from each data row.
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Globalization
Imports System.Drawing

Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configuration reader shared by every routine here; all settings, the connection string
    ''' included, come through its ReadCfg calls.
    ''' </summary>
    Dim Cfg As New Config.Config
    ''' <summary>
    ''' Page settings for this document get their margins in ReadConfiguration.
    ''' </summary>
    Private WithEvents PrintDoc As New PrintDocument
    ''' <summary>
    ''' Data column shown as the model description; CfgCulture switches it to "DescUnica" for the
    ''' universal category, and the Load handler binds both description grid columns to it.
    ''' </summary>
    Dim DescFldName As String = "DescMod"


    Dim BrushStd As SolidBrush = New SolidBrush(Color.Black)

    ''' <summary>
    ''' CfgCulture runs before InitializeComponent so the thread's UI culture is already the
    ''' configured one when the designer code builds the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        CfgCulture()
        ' Fixed en-US culture kept beside the configured one, for code that needs
        ' culture-independent formatting.
        ciEnUs = New CultureInfo("en-US")

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Reads culture and category and may force the category to "universal"; DescFldName follows
    ''' the final category, so the Load handler's column bindings depend on this having run first.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        ' Throws CultureNotFoundException if the configured culture name is unknown, and that
        ' aborts the constructor.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
        Category = Cfg.ReadCfg("Category")
        Dim DittaKey As String = Cfg.ReadCfg("DittaKey")
        Dim UserName As String = Environment.UserName
        Dim UserUniversal As String = Cfg.ReadCfg("UserNameUniversal")
        ' With no configured universal user name, a built-in default name is used for the
        ' comparison below.
        If UserUniversal = "" Then
            UserUniversal = "UNIVUSER"
        End If
        ' And binds tighter than OrElse, so the first company key alone sets universal, while the
        ' second needs the Windows user name to match as well, compared case-insensitively through
        ' ToUpper.
        If DittaKey = "SIMO" OrElse DittaKey = "ZALMEFEN" And UserName.ToUpper() = UserUniversal.ToUpper() Then
            Category = "universal"
        End If
        If Category = "universal" Then
            DescFldName = "DescUnica"
        End If
    End Sub

    Private Sub ArchivioForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Preview buttons stay visible only when the working directory lies under the configured
        ' development folder and the machine name matches too; And evaluates both sides.
        If Not (Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName) Then
            butPreviewGen.Visible = False
            ButPreviewClienti.Visible = False
            butPreviewArticoli.Visible = False
        End If
        ' The original width and sorts are saved before any enable routine changes them;
        ' ClientiEnableControls restores these saved values when it leaves totals mode.
        SaveRagioneSocDGVCliColumnW = RagioneSocDGVCliColumn.Width
        SaveSelArcClientiBindingSourceSort = SelArcClientiBindingSource.Sort
        SaveSelArcArticoliBindingSourceSort = SelArcArticoliBindingSource.Sort
        DescModDGVArcivioTextBoxColumn.DataPropertyName = DescFldName
        DescModDGVCliColumn.DataPropertyName = DescFldName
        ' ReadConfiguration must precede the data loads because it sets the connection string.
        ' LoadInitData sets the "all" captions that the enable and InitArray routines later look
        ' up.
        ReadConfiguration()
        SetupControlsAccordingCategory()
        LoadAnni()
        LoadInitData()
        ' Only one cause column stays visible: the German one for "Deu", the Italian one for every
        ' other culture.
        If VarCulture = "Deu" Then
            CauItaDGVArcivioTextBoxColumn.Visible = False
        Else
            CauDeuDGVArcivioTextBoxColumn.Visible = False
        End If
        DataOperazDGVArcivioTextBoxColumn.Visible = False
        CambioDGVArcivioTextBoxColumn.Visible = False
        ' Both tabs start in period-selection mode with options disabled; the articles tab is not
        ' switched here.
        GeneraleEnableControls(False)
        ClientiEnableControls(False)
    End Sub

    ''' <summary>
    ''' Raises the shared IsLoading flag while the form closes, the same flag the enable routines
    ''' raise around their programmatic resets.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        IsLoading = True
    End Sub

    Private Sub ReadConfiguration()
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        ' CBool throws if the setting is empty or not a Boolean text; both model-grouping
        ' checkboxes take the same default.
        CheckModelliRaggrArtCli.Checked = CBool(Cfg.ReadCfg("StatModelliRaggrArtDef"))
        CheckModelliRaggrArtArt.Checked = CBool(Cfg.ReadCfg("StatModelliRaggrArtDef"))
        CheckNoColoriArt.Checked = True
        ' Default margins apply when DefDocMargini is empty; the string has four
        ' semicolon-separated values handed to SimoMarginiToMargins.
        Dim Margini As String = "6;6;6;6"
        If Cfg.ReadCfg("DefDocMargini") <> "" Then Margini = Cfg.ReadCfg("DefDocMargini")
        PrintDoc.DefaultPageSettings.Margins = New Config.Printing().SimoMarginiToMargins(Margini)
        FontStd = New Config.Printing().GetFontFromText(Cfg.ReadCfg("StatArchivFont"))
        FormatRight = New StringFormat()
        FormatRight.Alignment = StringAlignment.Far
        FormatCenter = New StringFormat()
        FormatCenter.Alignment = StringAlignment.Center
        ' Two decimals with group separators: 1234.5 formats as 1,234.50 under en-US, and
        ' separators follow whatever culture does the formatting.
        FormatTotali = "#,#0.00"
    End Sub

    ''' <summary>
    ''' Universal category shows the single-description fields and hides size and colour filters and
    ''' columns; other categories do the reverse.
    ''' </summary>
    Private Sub SetupControlsAccordingCategory()
        If Category = "universal" Then
            labDescUnicaGen.Visible = True
            labDescUnicaCli.Visible = True
            txbDescUnicaGen.Visible = True
            txbDescUnicaCli.Visible = True
            labMisIDGen.Visible = False
            txbMisIDGen.Visible = False
            labColIDGen.Visible = False
            ComboColoriGen.Visible = False
            labMisIDCli.Visible = False
            txbMisIDCli.Visible = False
            labColIDCli.Visible = False
            ComboColoriCli.Visible = False
            ' The description column absorbs the widths of the four columns it hides, keeping the
            ' grid's total width: 200 plus 40, 40, 100 and 100 gives 480.
            DescModDGVArcivioTextBoxColumn.Width += MisIDDGVArcivioTextBoxColumn.Width + ColIDDGVArcivioTextBoxColumn.Width + DescMisDGVArcivioTextBoxColumn.Width + DescColDGVArcivioTextBoxColumn.Width
            MisIDDGVArcivioTextBoxColumn.Visible = False
            ColIDDGVArcivioTextBoxColumn.Visible = False
            DescMisDGVArcivioTextBoxColumn.Visible = False
            DescColDGVArcivioTextBoxColumn.Visible = False
            ' The customer grid gets the same widening here; ClientiEnableControls never re-shows
            ' these four columns for universal, so the extra width stays.
            DescModDGVCliColumn.Width += MisIDDGVCliColumn.Width + ColIDDGVCliColumn.Width + DescMisDGVCliColumn.Width + DescColDGVCliColumn.Width
            MisIDDGVCliColumn.Visible = False
            ColIDDGVCliColumn.Visible = False
            DescMisDGVCliColumn.Visible = False
            DescColDGVCliColumn.Visible = False
        Else
            labDescUnicaGen.Visible = False
            labDescUnicaCli.Visible = False
            txbDescUnicaGen.Visible = False
            txbDescUnicaCli.Visible = False
            labMisIDGen.Visible = True
            txbMisIDGen.Visible = True
            labColIDGen.Visible = True
            ComboColoriGen.Visible = True
            labMisIDCli.Visible = True
            txbMisIDCli.Visible = True
            labColIDCli.Visible = True
            ComboColoriCli.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' False enables only the period group; True locks the period and opens the options and archive
    ''' grid. Each filter combo then returns to its "all" entry, or to the select-customer prompt.
    ''' </summary>
    Private Sub GeneraleEnableControls(ByVal State As Boolean)
        GroupPeriodoGen.Enabled = Not State
        GroupOpzioniGen.Enabled = State
        GroupArchivio.Enabled = State
        If State Then
            IsLoading = True
            ' FindStringExact returns -1 when the caption is absent, and index -1 leaves the combo
            ' with no selection.
            ComboDocumentoGen.SelectedIndex = ComboDocumentoGen.FindStringExact(AllDocumenti)
            ComboClientiGen.SelectedIndex = ComboClientiGen.FindStringExact(SelectCliente)
            ComboGruppiGen.SelectedIndex = ComboGruppiGen.FindStringExact(AllGruppi)
            ComboNazioniGen.SelectedIndex = ComboNazioniGen.FindStringExact(AllNazioni)
            ComboListePrezziGen.SelectedIndex = ComboListePrezziGen.FindStringExact(AllListePrezzi)
            txbCapGen.Text = ""
            txbModIDGen.Text = ""
            txbMisIDGen.Text = ""
            ComboColoriGen.SelectedIndex = ComboColoriGen.FindStringExact(AllColori)
            IsLoading = True
        End If
    End Sub

    ''' <summary>
    ''' Column layout follows the sums radio on every call, whatever State is. Sums mode shows rank
    ''' and the four yearly amounts, hides the per-article columns and widens the company-name
    ''' column.
    ''' </summary>
    Private Sub ClientiEnableControls(ByVal State As Boolean)
        GroupPeriodoClienti.Enabled = Not State
        GroupOpzioniClienti.Enabled = State
        GroupClienti.Enabled = State
        ' Width added to the company-name column in sums mode: a saved width of 200 becomes 365,
        ' and the other branch restores exactly 200.
        Dim DeltaW As Integer = 165
        If RadioClientiSomme.Checked Then
            RankDGVCliColumn.Visible = True
            ModIDDGVCliColumn.Visible = False
            MisIDDGVCliColumn.Visible = False
            ColIDDGVCliColumn.Visible = False
            DescModDGVCliColumn.Visible = False
            DescMisDGVCliColumn.Visible = False
            DescColDGVCliColumn.Visible = False
            PrezzoDGVCliColumn.Visible = False
            GruppoDGVCliColumn.Visible = False
            ImportoA1DGVCliColumn.Visible = True
            ImportoA2DGVCliColumn.Visible = True
            ImportoA3DGVCliColumn.Visible = True
            ImportoA4DGVCliColumn.Visible = True
            RagioneSocDGVCliColumn.Width = SaveRagioneSocDGVCliColumnW + DeltaW
            GroupSubOpzioniClienti.Enabled = False
        Else
            RankDGVCliColumn.Visible = False
            ' Size and colour columns come back only outside universal, matching what
            ' SetupControlsAccordingCategory hid.
            If Category <> "universal" Then
                MisIDDGVCliColumn.Visible = True
                ColIDDGVCliColumn.Visible = True
                DescMisDGVCliColumn.Visible = True
                DescColDGVCliColumn.Visible = True
            End If
            ModIDDGVCliColumn.Visible = True
            DescModDGVCliColumn.Visible = True
            PrezzoDGVCliColumn.Visible = True
            GruppoDGVCliColumn.Visible = True
            ImportoA1DGVCliColumn.Visible = False
            ImportoA2DGVCliColumn.Visible = False
            ImportoA3DGVCliColumn.Visible = False
            ImportoA4DGVCliColumn.Visible = False
            RagioneSocDGVCliColumn.Width = SaveRagioneSocDGVCliColumnW
            GroupSubOpzioniClienti.Enabled = True
        End If
        If State Then
            IsLoading = True
            ComboClientiClienti.SelectedIndex = ComboClientiClienti.FindStringExact(SelectCliente)
            txbModIDCli.Text = ""
            txbMisIDCli.Text = ""
            IsLoading = True
            If RadioClientiSomme.Checked Then
                ' Sums mode ranks customers by amount, largest first, breaking ties alphabetically
                ' by company name; the other mode returns to the sort saved at load.
                SelArcClientiBindingSource.Sort = "Importo DESC, RagioneSoc ASC"
            Else
                SelArcClientiBindingSource.Sort = SaveSelArcClientiBindingSourceSort
            End If
            SelArcArticoliBindingSource.Sort = SaveSelArcArticoliBindingSourceSort
        End If
    End Sub

    ''' <summary>
    ''' With one year selected, the four per-year quantity columns and their percentage columns are
    ''' hidden, since a single year has nothing to compare.
    ''' </summary>
    Private Sub ArticoliEnableControls(ByVal State As Boolean)
        GroupPeriodoArticoli.Enabled = Not State
        GroupOpzioniArticoli.Enabled = State
        GroupArticoli.Enabled = State
        If NumericNumAnniArt.Value = 1 Then
            QuantitaA1DGVArtColumn.Visible = False
            QuantitaA2DGVArtColumn.Visible = False
            QuantitaA3DGVArtColumn.Visible = False
            QuantitaA4DGVArtColumn.Visible = False
            Percent1DGVArtColumn.Visible = False
            Percent2DGVArtColumn.Visible = False
            Percent3DGVArtColumn.Visible = False
            Percent4DGVArtColumn.Visible = False
        Else
            QuantitaA1DGVArtColumn.Visible = True
            QuantitaA2DGVArtColumn.Visible = True
            QuantitaA3DGVArtColumn.Visible = True
            QuantitaA4DGVArtColumn.Visible = True
            Percent1DGVArtColumn.Visible = True
            Percent2DGVArtColumn.Visible = True
            Percent3DGVArtColumn.Visible = True
            Percent4DGVArtColumn.Visible = True
        End If
        If State Then
            IsLoading = True
            txbModIDArt.Text = ""
            txbMisIDArt.Text = ""
            IsLoading = True
        End If
    End Sub

    ''' <summary>
    ''' Each year combo gets every year from 2004 through the current year, and the last entry, the
    ''' current year, is selected.
    ''' </summary>
    Private Sub LoadAnni()
        For Anno As Integer = 2004 To DateTime.Now.Year
            ComboAnnoGen.Items.Add(Anno)
            ComboAnnoClienti.Items.Add(Anno)
            ComboAnnoArticoli.Items.Add(Anno)
        Next
        ComboAnnoGen.SelectedIndex = ComboAnnoGen.Items.Count - 1
        ComboAnnoClienti.SelectedIndex = ComboAnnoClienti.Items.Count - 1
        ComboAnnoArticoli.SelectedIndex = ComboAnnoArticoli.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Fills the article components table and sets the localized captions used as "all" and
    ''' "select" entries: German for "Deu", Italian otherwise.
    ''' </summary>
    Private Sub LoadInitData()
        daTabArtComponenti.Fill(DsStat1.TabArtComponenti)
        Select Case VarCulture
            Case "Deu"
                AllDocumenti = " alle Dokumente"
                AllClienti = " alle Kunden"
                AllListePrezzi = " alle Preislisten"
                AllGruppi = " alle Gruppen"
                AllColori = " alle Ausführungen"
                AllNazioni = " alle Länder"
                ' The select-customer caption has two leading spaces, the "all" captions one.
                SelectCliente = "  wähle Kunde"
            Case Else
                AllDocumenti = " tutti i documenti"
                AllClienti = " tutti i clienti"
                AllListePrezzi = " tutti i listini"
                AllGruppi = " tutti i gruppi"
                AllColori = " tutte le finiture"
                AllNazioni = " tutte le nazioni"
                SelectCliente = "  seleziona Cliente"
        End Select
    End Sub

    ''' <summary>
    ''' FindByID guards make repeated calls add each "all" row only once; Fill runs on every call.
    ''' </summary>
    Private Sub InitArrayGenerale()
        daTabArtGruppi.Fill(DsStat1.TabArtGruppi)
        daTabColori.Fill(DsStat1.TabColori)
        Dim dr As DataRow
        If DsStat1.TabArtGruppi.FindByID(AllGruppi) Is Nothing Then
            dr = DsStat1.TabArtGruppi.NewRow()
            dr("ID") = AllGruppi
            dr("GrupIta") = AllGruppi
            dr("GrupDeu") = AllGruppi
            dr("GrupEng") = AllGruppi
            dr("GrupEsp") = AllGruppi
            dr("GrupFra") = AllGruppi
            dr("ProdIta") = AllGruppi
            dr("ProdDeu") = AllGruppi
            dr("ProdEng") = AllGruppi
            dr("ProdEsp") = AllGruppi
            dr("ProdFra") = AllGruppi
            DsStat1.TabArtGruppi.Rows.Add(dr)
        End If
        ' Colour IDs use only the first five characters of the caption, so " alle Ausführungen" is
        ' keyed as " alle"; ArrColoriGen holds that same key, not the full caption.
        If DsStat1.TabColori.FindByID(AllColori.Substring(0, 5)) Is Nothing Then
            dr = DsStat1.TabColori.NewRow()
            dr("ID") = AllColori.Substring(0, 5)
            dr("DescIta") = AllColori
            dr("DescDeu") = AllColori
            dr("DescEng") = AllColori
            dr("DescEsp") = AllColori
            dr("DescFra") = AllColori
            DsStat1.TabColori.Rows.Add(dr)
        End If
        ' The lists are rebuilt from scratch on each call, each starting with its "all" entry;
        ' LoadArrayGen then appends distinct row values.
        ArrDocumentiGen = New ArrayList()
        ArrClientiGen = New ArrayList()
        ArrListePrezziGen = New ArrayList()
        ArrGruppiGen = New ArrayList()
        ArrColoriGen = New ArrayList()
        ArrNazioniGen = New ArrayList()
        ArrDocumentiGen.Add(AllDocumenti)
        ' The customer list starts with the select prompt, then the all-customers entry.
        ArrClientiGen.Add(SelectCliente)
        ArrClientiGen.Add(AllClienti)
        ArrListePrezziGen.Add(AllListePrezzi)
        ArrGruppiGen.Add(AllGruppi)
        ArrColoriGen.Add(AllColori.Substring(0, 5))
        ArrNazioniGen.Add(AllNazioni)
    End Sub

    ''' <summary>
    ''' Same seeding as InitArrayGenerale, aimed at the customer tab's own tables and lists.
    ''' </summary>
    Private Sub InitArrayClienti()
        daTabArtGruppi.Fill(DsStat1.TabArtGruppiCli)
        daTabColori.Fill(DsStat1.TabColoriCli)
        Dim dr As DataRow
        If DsStat1.TabArtGruppiCli.FindByID(AllGruppi) Is Nothing Then
            dr = DsStat1.TabArtGruppiCli.NewRow()
            dr("ID") = AllGruppi
            dr("GrupIta") = AllGruppi
            dr("GrupDeu") = AllGruppi
            dr("GrupEng") = AllGruppi
            dr("GrupEsp") = AllGruppi
            dr("GrupFra") = AllGruppi
            dr("ProdIta") = AllGruppi
            dr("ProdDeu") = AllGruppi
            dr("ProdEng") = AllGruppi
            dr("ProdEsp") = AllGruppi
            dr("ProdFra") = AllGruppi
            DsStat1.TabArtGruppiCli.Rows.Add(dr)
        End If
        If DsStat1.TabColoriCli.FindByID(AllColori.Substring(0, 5)) Is Nothing Then
            dr = DsStat1.TabColoriCli.NewRow()
            dr("ID") = AllColori.Substring(0, 5)
            dr("DescIta") = AllColori
            dr("DescDeu") = AllColori
            dr("DescEng") = AllColori
            dr("DescEsp") = AllColori
            dr("DescFra") = AllColori
            DsStat1.TabColoriCli.Rows.Add(dr)
        End If
        ArrClientiClienti = New ArrayList()
        ArrGruppiClienti = New ArrayList()
        ArrColoriClienti = New ArrayList()
        ArrClientiClienti.Add(SelectCliente)
        ArrClientiClienti.Add(AllClienti)
        ArrGruppiClienti.Add(AllGruppi)
        ArrColoriClienti.Add(AllColori.Substring(0, 5))
    End Sub

    ''' <summary>
    ''' Same seeding again for the articles tab, which keeps only group and colour lists.
    ''' </summary>
    Private Sub InitArrayArticoli()
        daTabArtGruppi.Fill(DsStat1.TabArtGruppiArt)
        daTabColori.Fill(DsStat1.TabColoriArt)
        Dim dr As DataRow
        If DsStat1.TabArtGruppiArt.FindByID(AllGruppi) Is Nothing Then
            dr = DsStat1.TabArtGruppiArt.NewRow()
            dr("ID") = AllGruppi
            dr("GrupIta") = AllGruppi
            dr("GrupDeu") = AllGruppi
            dr("GrupEng") = AllGruppi
            dr("GrupEsp") = AllGruppi
            dr("GrupFra") = AllGruppi
            dr("ProdIta") = AllGruppi
            dr("ProdDeu") = AllGruppi
            dr("ProdEng") = AllGruppi
            dr("ProdEsp") = AllGruppi
            dr("ProdFra") = AllGruppi
            DsStat1.TabArtGruppiArt.Rows.Add(dr)
        End If
        If DsStat1.TabColoriArt.FindByID(AllColori.Substring(0, 5)) Is Nothing Then
            dr = DsStat1.TabColoriArt.NewRow()
            dr("ID") = AllColori.Substring(0, 5)
            dr("DescIta") = AllColori
            dr("DescDeu") = AllColori
            dr("DescEng") = AllColori
            dr("DescEsp") = AllColori
            dr("DescFra") = AllColori
            DsStat1.TabColoriArt.Rows.Add(dr)
        End If
        ArrGruppiArticoli = New ArrayList()
        ArrColoriArticoli = New ArrayList()
        ArrGruppiArticoli.Add(AllGruppi)
        ArrColoriArticoli.Add(AllColori.Substring(0, 5))
    End Sub

    ''' <summary>
    ''' Adds each value from the row to its filter list unless the list already holds an equal
    ''' value, so each list stays distinct.
    ''' </summary>
    Private Sub LoadArrayGen(ByVal drSel As DataRow)
        ' The cause column is chosen by culture, e.g. "CauDeu" when VarCulture is "Deu". Null
        ' causes, price-list IDs and nations are skipped.
        If drSel("Cau" & VarCulture) IsNot DBNull.Value AndAlso Not ArrDocumentiGen.Contains(drSel("Cau" & VarCulture)) Then
            ArrDocumentiGen.Add(drSel("Cau" & VarCulture))
        End If
        ' Company name, group and colour ID have no DBNull check, so a null value can enter these
        ' lists once.
        If Not ArrClientiGen.Contains(drSel("RagioneSoc")) Then
            ArrClientiGen.Add(drSel("RagioneSoc"))
        End If
        If drSel("TabID") IsNot DBNull.Value AndAlso Not ArrListePrezziGen.Contains(drSel("TabID")) Then
            ArrListePrezziGen.Add(drSel("TabID"))
        End If
        If Not ArrGruppiGen.Contains(drSel("Gruppo")) Then
            ArrGruppiGen.Add(drSel("Gruppo"))
        End If
        If Not ArrColoriGen.Contains(drSel("ColID")) Then
            ArrColoriGen.Add(drSel("ColID"))
        End If
        If drSel("Nazione") IsNot DBNull.Value AndAlso Not ArrNazioniGen.Contains(drSel("Nazione")) Then
            ArrNazioniGen.Add(drSel("Nazione"))
        End If
    End Sub

End Class
