Imports System.Globalization
Imports Config

''' <summary>
''' Start-up and set-up of the statistics form: the flags the hosts set before Show, the culture,
''' the configuration, the state of the controls and the print texts.
''' </summary>
Partial Public Class StatDocForm
    Inherits System.Windows.Forms.Form

    Private Const PKGNAME As String = "Elriren"

    ''' <summary>Set by the orders form before Show: the form opens on the ordered lines.</summary>
    Public Property StatOrdini As Boolean
        Get
            Return _StatOrdini
        End Get
        Set(value As Boolean)
            _StatOrdini = value
        End Set
    End Property

    ''' <summary>Set by the invoices form before Show: the form opens on the invoiced lines.</summary>
    Public Property StatFatture As Boolean
        Get
            Return _StatFatture
        End Get
        Set(value As Boolean)
            _StatFatture = value
        End Set
    End Property

    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
        Category = Cfg.ReadCfg("Category")
        ' The lines carry a description per language, and the universal category its single one.
        DescFldName = "Desc" & VarCulture
        If Category = "universal" Then DescFldName = "DescUnica"
    End Sub

    Private Sub StatDocForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ReadConfiguration()
        Termini()

        ' The universal category filters on its single description instead of size and finish.
        labDescUnica.Visible = (Category = "universal")
        txbDescUnica.Visible = (Category = "universal")
        labMisura.Visible = (Category <> "universal")
        txbMisID.Visible = (Category <> "universal")
        LabColore.Visible = (Category <> "universal")
        txbColID.Visible = (Category <> "universal")

        DataGridTextBoxColumn6.MappingName = DescFldName
        DataGridTextBoxColumn22.MappingName = DescFldName
        DataGridTextBoxColumn8.MappingName = "Col" & VarCulture
        DataGridTextBoxColumn24.MappingName = "Col" & VarCulture
        ' Mono's DataGrid binds its columns to a new list only, not again to a changed MappingName.
        DataGridOrdiniDetail.DataSource = Nothing : DataGridOrdiniDetail.DataSource = DataViewOrdiniDetail
        DataGridFattureDetail.DataSource = Nothing : DataGridFattureDetail.DataSource = DataViewFattureDetail
        ComboPagamenti.DisplayMember = "Desc" & VarCulture
        DataGridComboBoxColumn1.ColumnComboBox.DataSource = DsStat1.Clienti
        DataGridComboBoxColumn1.ColumnComboBox.DisplayMember = "RagioneSoc"
        DataGridComboBoxColumn1.ColumnComboBox.ValueMember = "ID"
        DataGridComboBoxColumn2.ColumnComboBox.DataSource = DsStat1.Fornitori
        DataGridComboBoxColumn2.ColumnComboBox.DisplayMember = "RagioneSoc"
        DataGridComboBoxColumn2.ColumnComboBox.ValueMember = "ID"
        DataGridComboBoxColumn3.ColumnComboBox.DataSource = DsStat1.Clienti
        DataGridComboBoxColumn3.ColumnComboBox.DisplayMember = "RagioneSoc"
        DataGridComboBoxColumn3.ColumnComboBox.ValueMember = "ID"
        DataGridComboBoxColumn4.ColumnComboBox.DataSource = DsStat1.TabPagamenti
        DataGridComboBoxColumn4.ColumnComboBox.DisplayMember = "Desc" & VarCulture
        DataGridComboBoxColumn4.ColumnComboBox.ValueMember = "ID"

        ' The period runs by default from the first of January to today.
        DateTimeDa.Value = New Date(Date.Today.Year, 1, 1)
        DateTimeA.Value = Date.Today

        SetupControlsEnableState(False)
        SetupMainButState(Not isStatLocked)
        ToolBarButton2.Enabled = False
        ToolBarButton3.Enabled = False
        butAbort.Enabled = False

        ' The hosts choose the kind of lines; otherwise the user picks it from the menu.
        If _StatOrdini Then
            Ordinato()
        ElseIf _StatFatture Then
            Fatturato()
        End If
    End Sub

    ''' <summary>
    ''' Reads the settings of the statistics. An empty setting keeps the default written here.
    ''' </summary>
    Private Sub ReadConfiguration()
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        PkgLevel = Cfg.GetPkgLevel(PKGNAME)
        DittaKey = Cfg.ReadCfg("DittaKey")
        PicturePath = Cfg.ReadCfg("PicturePath")
        ' The purchase prices of the sportswear category come from the imported price list.
        ListinoAcquisto = Cfg.ReadCfg("ImpDefListino")
        Try
            Dim s As String = Cfg.ReadCfg("CompoInAllMisure")
            If s <> "" Then CompoInAllMisure = CBool(s)
            s = Cfg.ReadCfg("PwdNumber")
            If s <> "" Then PwdNumber = CInt(s)
            Pwd1 = Config.Cfg.DeCripta(Cfg.ReadCfg("Pwd1"))
            Pwd2 = Config.Cfg.DeCripta(Cfg.ReadCfg("Pwd2"))
            Pwd3 = Config.Cfg.DeCripta(Cfg.ReadCfg("Pwd3"))
            VendPrtCodiceArt = 3
            s = Cfg.ReadCfg("VendPrtCodiceArt")
            If s <> "" Then VendPrtCodiceArt = CInt(s)
            ' A detail row is one line of the print font high.
            DefDetailLineH = 1
            s = Cfg.ReadCfg("StatOrdFattNbrOfCopies")
            If s <> "" Then NumericNbrOfCopies.Value = CInt(s)
            Dim Margini As String = "6;6;6;6"
            s = Cfg.ReadCfg("DefDocMargini")
            If s <> "" Then Margini = s
            PrintDoc.DefaultPageSettings.Margins = New Config.Printing().SimoMarginiToMargins(Margini)
            s = Cfg.ReadCfg("SalesFont")
            FontStd = If(s <> "", New Config.Printing().GetFontFromText(s), Me.Font)
        Catch ex As Exception
            MsgBox("StatDocForm ReadConfiguration():" & vbCrLf & ex.Message)
        End Try
        FormatRight = New StringFormat() : FormatRight.Alignment = StringAlignment.Far
        FormatCenter = New StringFormat() : FormatCenter.Alignment = StringAlignment.Center

        ' The commission rates of the agents are needed for every load.
        DsStat1.TabAgenti.Clear()
        daTabAgenti.Fill(DsStat1.TabAgenti)
    End Sub

    ''' <summary>With loaded lines the filters, grids and print options work and the period is fixed.</summary>
    Private Sub SetupControlsEnableState(ByVal State As Boolean)
        GroupSelOptions.Enabled = State
        GroupSelOrdOptions.Enabled = State And TipoDocumento = "Ordini"
        GroupSelFattOptions.Enabled = State And TipoDocumento = "Fatture"
        GroupPrtOptions.Enabled = State
        GroupSetupPage.Enabled = State
        DataGridOrdiniDetail.Enabled = State
        DataGridFattureDetail.Enabled = State
        ' The period is chosen again only through "Zeitraum ändern" or the menu.
        GroupPeriodo.Enabled = False
        If Not State Then
            ToolBarButton2.Enabled = False
            ToolBarButton3.Enabled = False
        End If
    End Sub

    ''' <summary>The menus that choose ordered or invoiced lines.</summary>
    Private Sub SetupMainButState(ByVal State As Boolean)
        MenuOrdini.Enabled = State
        MenuFatture.Enabled = State
    End Sub

    ''' <summary>Empties the lines, the lookups and the filters of the last load.</summary>
    Private Sub ClearData()
        Dim WasLoading As Boolean = IsLoading
        IsLoading = True
        DsStat1.SelOrdFornitori.Clear()
        DsStat1.SelStatFatture.Clear()
        DsStat1.Clienti.Clear()
        DsStat1.Fornitori.Clear()
        DsStat1.TabArtGruppi.Clear()
        DsStat1.TabPagamenti.Clear()
        ComboAgente.Items.Clear()
        ComboNazioneCli.Items.Clear()
        txbModID.Text = ""
        txbMisID.Text = ""
        txbColID.Text = ""
        txbDescUnica.Text = ""
        DataGridOrdiniDetail.CaptionText = ""
        DataGridFattureDetail.CaptionText = ""
        labTotQuantita.Text = ""
        labTotImporto.Text = ""
        labTotImportoSco.Text = ""
        labTotProvvQEvaso.Text = ""
        ProgressBar1.Value = 0
        IsLoading = WasLoading
    End Sub

    ''' <summary>
    ''' Column titles and the other print texts in the configured language. Columns 8 and 9 hold the
    ''' purchase figures or the commission for sportswear, the delivered and prepared quantities for
    ''' other orders, and the commission for other invoices (see PrtDetail).
    ''' </summary>
    Private Sub GetProdFieldDesc()
        Dim Ordini As Boolean = (TipoDocumento = "Ordini")
        Dim Sport As Boolean = (Category = "sportswear")
        Select Case VarCulture
            Case "Ita"
                ProdFieldDesc = New String() {"Articolo", "Descrizione", "Misura", "Finitura", "Pezzi", "Prezzo", "Sco.", "Importo",
                    If(Sport, If(Ordini, "Prezzo acq.", "Provvigione"), If(Ordini, "Evaso", "Provvigione")),
                    If(Sport, "Importo acq.", If(Ordini, "Preparato", ""))}
                HeadLine1Desc(0) = If(Ordini, "Statistica ordini", "Statistica fatture")
                HeadLine1Desc(3) = If(Ordini, "Ordine", "Fattura")
                FootDesc(0) = "Totale"
                Pagina = "pagina "
            Case "Deu"
                ProdFieldDesc = New String() {"Artikel", "Beschreibung", "Mass", "Ausführung", "Stück", "Preis", "Sko.", "Betrag",
                    If(Sport, If(Ordini, "EK-Preis", "Provision"), If(Ordini, "geliefert", "Provision")),
                    If(Sport, "EK-Betrag", If(Ordini, "bereit", ""))}
                HeadLine1Desc(0) = If(Ordini, "Auswertung Bestellungen", "Auswertung Fakturierungen")
                HeadLine1Desc(3) = If(Ordini, "Bestellung", "Rechnung")
                FootDesc(0) = "Summe"
                Pagina = "Seite "
            Case Else
                ProdFieldDesc = New String() {"Article", "Description", "Size", "Color", "Pieces", "Price", "Disc.", "Amount",
                    If(Sport, If(Ordini, "Purch. price", "Commission"), If(Ordini, "Delivered", "Commission")),
                    If(Sport, "Purch. amount", If(Ordini, "Prepared", ""))}
                HeadLine1Desc(0) = If(Ordini, "Order statistics", "Invoice statistics")
                HeadLine1Desc(3) = If(Ordini, "Order", "Invoice")
                FootDesc(0) = "Total"
                Pagina = "page "
        End Select
    End Sub

End Class
