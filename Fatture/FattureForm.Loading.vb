' Prepares the invoice form when it opens and keeps it in step with configuration and lookup-table
' changes made in other forms. On Load it saves the designer column widths, applies the layout and
' then reads localized messages and settings. It fills the tables and closes the form if that
' fails, checks the distributor number, sets the date filter, attaches the data-table handlers and
' sizes the combo drop-downs to the screen. ReadConfiguration sets IsDistributor and QueryPoolCli,
' which Load tests right after it, and the width array must be filled before
' SetupControlsAccordingLayout reads it. When isFattDiretta is set, Load creates the automatic
' invoices and closes at once, and Form_Closing then skips the Esci check.
#Region " Imports "

Imports System.Data.SqlClient
Imports Impostazioni
Imports TabVendite
Imports OutlookImport
Imports StampaEtichette
Imports PackageList

#End Region

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Viewstate "

    ''' <summary>
    ''' Only the "Deu" and "Ita" cultures assign texts here, and "Ita" sets only SplitPayMessage.
    ''' Any other culture keeps whatever BelvevikMsg already holds. Texts with a "|" carry the
    ''' message before it and the caption after it.
    ''' </summary>
    Private Sub GetBelvevikMsg()

        Select Case VarCulture
            Case "Deu"
                'Ord.Fatt. 110802
                BelvevikMsg.ErrInFatture = "Fehler im Rechnungskopf"
                BelvevikMsg.ErrInFattureDetailCaption = "Fehler in den Rechnungszeilen"
                BelvevikMsg.ErrInFattureDetail = "die Fehlerzeile is durch einen roten Punkt gekennzeichnet!"
                'Ord.Fatt. 111113
                BelvevikMsg.ErrInIntraMassa = "Fehler im Intrastat: fehlt die Angabe 'Massa netta'!"
                BelvevikMsg.ErrInIntraNomenc = "Fehler im Intrastat: 'Nom.Combinata' oder 'Cod.Servizio' ungültig!"
                BelvevikMsg.ErrInIntraNoCodice = "Hinweis: 'Nom.Combinata' oder 'Cod.Servizio' wurde nicht angegeben" + vbCrLf + "(Sie werden diese Angabe später im Intrastat 2010 b.z.w Inzta@Web vervollständigen müssen)" + vbCrLf + "Trotzdem fortfahren?"
                'Ord.Fatt. 111112
                BelvevikMsg.ConfirmRowDel = "lösche diese Zeile?"
                BelvevikMsg.ConfirmDoCDel = "Wird der Löschvorgang bestätigt ?|löschen"
                'Ord.Fatt. 113303
                ' Aggiornare Faq_Var_Item.PPdi_message per cambiare sotto con la istruzione indicata gli FAQ
                BelvevikMsg.Intra2010Istruzioni = "Intrastat 2010: lesen Sie unbedingt die Anleitungen dazu. Siehe Verkauf -> Intrastat -> Istruzioni|Intrastat 2010"
                BelvevikMsg.FatturaEuSenzaIntra = "Ab 2010 sollte keine Innergemeinschftliche Rechnung oder Gutschrift vom Intrastat ausgeschlossen werden!" + vbCrLf + "Proforma Rechnungen werden automatisch ausgeschlossen und müssen die Intrastat Daten enthalten um später korrekt in Rechnung umgewandelt werden zu können." + vbCrLf + "(Die Funktion ""Intrastat ausschliessen"" bleibt nur aus Rückwertskömpatibilität erhalten)" + vbCrLf + "Soll Intrastat wirklich ausgeschlossen werden?|Intrastat auf Inn.Rechnung"
                'Ord.Fatt. 114800
                BelvevikMsg.ErrMaxIva = "es sind max 3 Mehrwertsteuersätze erlaubt!"
                BelvevikMsg.ErrMaxConti = "es sind max 3 Konten erlaubt!"
                'Ord.Fatt.v.173300.110759 - Split Payment
                BelvevikMsg.SplitPayMessage = "MwSt. zu Lasten des Kunden"
            Case "Ita"
                'Ord.Fatt.v.173300.110759 - Split Payment
                BelvevikMsg.SplitPayMessage = "Iva a carico del Cliente"
        End Select

    End Sub

#Region " Impostazioni "

    ''' <summary>
    ''' Declared WithEvents so UpdConfig can handle its ConfigUpdated event and re-read the settings
    ''' while the form stays open.
    ''' </summary>
    Private WithEvents Impost As ImpostazioniForm

    ''' <summary>
    ''' Each TabVenditeForm update event (payments, carriers, agents, banks) has a handler below
    ''' that clears and refills the matching DsFatture1 table.
    ''' </summary>
    Private WithEvents TabVend As TabVenditeForm
    Private WithEvents EFattura As E_FatturaForm

#End Region

#End Region

#Region " Attribs "

    ''' <summary>
    ''' When True, Load bases the date filter on FattDirettaDataEsecuzione, runs
    ''' CreaFattureAutomatiche and closes the form, and Form_Closing lets it close without Esci.
    ''' </summary>
    Public Property isFattDiretta As Boolean
    Public Property isFattDirettaTestOk As Boolean
    Public Property FattDirettaDataEsecuzione As Date

    Public Property msgAvvisoFattDiretta As List(Of String)
    Public Property msgBloccoFattDiretta As List(Of String)
    Public Property MaxAutoFatture As Integer
    ''' <summary>
    ''' LocCulture is the configured culture name, and VarCulture is derived from it by
    ''' Cfg.VarCulture. VarCulture picks the messages in GetBelvevikMsg, the no-image file name and
    ''' the "Cau" column shown in the document combo.
    ''' </summary>
    Private Sub CfgCulture()

        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)

    End Sub

#End Region

#Region " Attributes "

    ''' <summary>
    ''' Re-runs the whole of ReadConfiguration, so the connection string, visibility toggles and
    ''' flags reflect the new settings without reopening the form.
    ''' </summary>
    Private Sub UpdConfig() Handles Impost.ConfigUpdated

        ReadConfiguration()

    End Sub

    Private Sub TabPagUpdated() Handles TabVend.TabPagamentiUpdated

        ' Clearing first drops rows that no longer exist in the database, because Fill alone only
        ' adds or refreshes rows.
        Me.DsFatture1.TabPagamenti.Clear()
        TabPagamentiTableAdapter1.Fill(DsFatture1.TabPagamenti)

    End Sub

    Private Sub TabVetUpdated() Handles TabVend.TabVettoriUpdated

        Me.DsFatture1.TabVettori.Clear()
        Me.daVettori.Fill(Me.DsFatture1.TabVettori)

    End Sub

    Private Sub TabAgeUpdated() Handles TabVend.TabAgentiUpdated

        Me.DsFatture1.TabAgenti.Clear()
        Me.daAgenti.Fill(Me.DsFatture1.TabAgenti)

    End Sub

    Private Sub TabBanUpdated() Handles TabVend.TabBancheUpdated

        Me.DsFatture1.TabBanche.Clear()
        Me.daBanche.Fill(Me.DsFatture1.TabBanche)

    End Sub

#End Region

#Region " Events & Methods "

    Private Sub FattureForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both conditions are evaluated (And, not AndAlso), and the development image folder and
        ' ToolBarButton14 apply only when the directory and the machine name both match.
        If (Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName) Then
            ' With VarCulture "Deu" the file name becomes "No_ImageDeu.jpg".
            NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
            ToolBarButton14.Visible = True
        Else
            NoBild = Environment.CurrentDirectory & "\No_Image" & VarCulture & ".jpg"
            ToolBarButton14.Visible = False
        End If

        LinkLabCliente.LinkArea = New LinkArea(0, LinkLabCliente.Width) 'fix per usare il vs designer

        FormInitialWidth = Me.Size.Width 'salva larghezza iniziale x ridim.descr.

        ArtDescInitialWidth = DataGridTextBoxColumn10.Width 'salva larg.col.desc.
        DocColInitalWidth = DataGridComboBoxColumn1.Width 'salva largh.originaria della colonna documento
        ' Keeps the larger of the current maximum and the designer width, so Form_Resize never
        ' caps the document column below its starting width.
        MaxDocColumnWidth = Math.Max(MaxDocColumnWidth, DocColInitalWidth)    'le combo possono avere differenti larghezza 
        'salva larghezze iniziali colonne per poterle ripristinare circa.
        saveDGColumnWidth(0) = DataGridTextBoxColumn7.Width
        ' Index 0..5 holds columns 7, 8, 9, 10, 11 and 13, and SetDescModColumnWidth and
        ' SetupControlsAccordingLayout rely on this mapping.
        saveDGColumnWidth(1) = DataGridTextBoxColumn8.Width
        saveDGColumnWidth(2) = DataGridTextBoxColumn9.Width
        saveDGColumnWidth(3) = DataGridTextBoxColumn10.Width
        saveDGColumnWidth(4) = DataGridTextBoxColumn11.Width
        saveDGColumnWidth(5) = DataGridTextBoxColumn13.Width

        LoadInsegnaLayout()
        ' Uses CurrLayout and the widths saved just above, so it must follow them.
        SetupControlsAccordingLayout()

        With DataGridComboBoxColumn1.ColumnComboBox
            .DataSource = DsFatture1.TabCauParti.DefaultView
            ' The combo shows the culture-specific text column, e.g. "CauDeu", while the bound
            ' value stays the row ID.
            .DisplayMember = "Cau" & VarCulture
            .ValueMember = "ID"
        End With

        GroupProvvig.BringToFront()
        SaveProvvigColW = DataGridTextBoxColumn20.Width

        SaveGroupSelArtWidth = GroupSelArt.Width
        SaveListViewArtWidth = ListViewArt.Width

        'Simoname & Simomsg sono statiche e quindi lette una sola volta all'inizio
        GetBelvevikMsg()
        ' Must run before the IsDistributor and QueryPoolCli tests below, because it is what
        ' assigns them.
        ReadConfiguration()

        If IsDistributor = False And QueryPoolCli = False Then
            ' A width of 0 hides the client-number column unless distributor mode or the client
            ' pool query is on.
            DataGridTextBoxColumn12.Width = 0 ' nr.cliente
        End If

        ' Returning after Close stops the rest of Load, so no handlers are attached and no
        ' automatic invoices are created.
        If LoadTables() = False Then
            Me.Close()
            Return
        End If


        If IsDistributor Then
            ' If the configured distributor has no client row, distributor mode is switched off in
            ' memory for this session. A later ReadConfiguration sets it again from Ctl.
            If GetCliRow(CfgDistributorID, 0) Is Nothing Then
                ' The text is split on Chr(124) "|" into message and caption, the same convention
                ' as the BelvevikMsg strings.
                Dim s() As String = ("Die definierte Distributor Nummer " & CfgDistributorID & " ist ungültig!" & vbCrLf _
                                  & "Distributorenverwaltung wird ausgeschaltet!|Distributor ID Check").Split(Chr(124))
                MessageBox.Show(s(0), s(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                IsDistributor = False
            End If
        End If

        ' The invoice list view is read-only.
        DataViewFatture.AllowNew = False
        DataViewFatture.AllowEdit = False
        DataViewFatture.AllowDelete = False

        DateTimeDa.Value = "#1/1/1980#"

        ' The upper date bound is two days after the later of now and the execution date. An
        ' execution date ten days ahead gives that date plus 2, and a past one gives today plus 2.
        If (isFattDiretta) Then
            If FattDirettaDataEsecuzione > Date.Now Then
                DateTimeA.Value = FattDirettaDataEsecuzione.AddDays(2)
            Else
                DateTimeA.Value = Date.Now.AddDays(2)
            End If

        Else
            DateTimeA.Value = Date.Now.AddDays(2)
        End If

        Dim x As Short
        ' Adds the items "1" through "9".
        For x = 1 To 9
            ComboNatTrans.Items.Add(CStr(x))
        Next

        ApplyPackageLicenseSettings()
        SetupControlsEnableState(False)
        SetupMainButState(True)
        bmTblMain = Me.BindingContext(Me.DataViewFatture)
        ' These handlers are attached only after LoadTables has filled the tables, so the initial
        ' fill raises none of them.
        AddHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsFatture1.FattureDetail.RowDeleted, AddressOf TblDetail_RowDeleted

        AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
        AddHandler DsFatture1.IntraStat.ColumnChanged, AddressOf TblIntra_ColumnChanged
        AddHandler ComboCodiceIva.SelectedIndexChanged, AddressOf ComboCodiceIva_SelectedIndexChanged
        ListViewArt.HeaderStyle = ColumnHeaderStyle.None
        IsInEditMode = False
        SetToolTip()

        ' Heights up to 768 keep the designer values. For example, 1080 falls in the last band and
        ' gives 46/44/44.
        Select Case Screen.PrimaryScreen.Bounds.Height
            Case 769 To 1023
                ComboGruppo.MaxDropDownItems = 32
                ComboMisura.MaxDropDownItems = 30
                ComboColore.MaxDropDownItems = 30
            Case 1024 To 1079
                ComboGruppo.MaxDropDownItems = 38
                ComboMisura.MaxDropDownItems = 36
                ComboColore.MaxDropDownItems = 36
            Case Is > 1079
                ComboGruppo.MaxDropDownItems = 46
                ComboMisura.MaxDropDownItems = 44
                ComboColore.MaxDropDownItems = 44
        End Select

        ComboGruppo.DropDownWidth = ComboGruppo.Width * 2

        ' Runs after all setup, because the automatic invoice creation needs the loaded tables and
        ' configuration. The form then closes without user interaction.
        If (isFattDiretta) Then
            CreaFattureAutomatiche()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' In normal mode a False from Esci cancels the close. In automatic mode e.Cancel is left
    ''' unchanged.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If (Not isFattDiretta) Then
            If Esci() = False Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End If

    End Sub

    Private Sub Form_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' FormInitialWidth is 0 until Load sets it, which blocks Resize events raised earlier.
        ' Take initial 1000, document column 120 and maximum 200: width 1050 gives column 170 and
        ' FormDiffWidth 50, while width 1200 gives min(320, 200) = 200.
        If FormInitialWidth > 0 AndAlso Me.Size.Width >= FormInitialWidth Then
            'resize colonna Documneto
            DataGridComboBoxColumn1.Width = Math.Min(DocColInitalWidth + Me.Size.Width - FormInitialWidth, MaxDocColumnWidth) 'max 32 o quando basta lo spaz.
            'meno per lo sportello doc
            FormDiffWidth = Me.Size.Width - FormInitialWidth
            SetDescModColumnWidth()
        Else
            ' When the form is narrower than its initial width only FormDiffWidth is reset, and
            ' the column widths keep their last values.
            FormDiffWidth = 0
        End If

    End Sub

    ''' <summary>
    ''' In "universal" the description column absorbs the widths of the hidden columns 8, 9, 11 and
    ''' 13 plus the extra form width. In "woodcarvings" it grows only by the extra width, and other
    ''' layouts leave it unchanged. With description 200, hidden widths 40+40+40+60 and
    ''' FormDiffWidth 50, universal gives 430.
    ''' </summary>
    Private Sub SetDescModColumnWidth()

        If CurrLayout = "universal" Then
            DataGridTextBoxColumn10.Width = ArtDescInitialWidth + FormDiffWidth + saveDGColumnWidth(1) + _
            saveDGColumnWidth(2) + saveDGColumnWidth(4) + saveDGColumnWidth(5)
        ElseIf CurrLayout = "woodcarvings" Then
            DataGridTextBoxColumn10.Width = ArtDescInitialWidth + FormDiffWidth
        End If

    End Sub

    Private Sub SetupControlsAccordingLayout()

        ' Column 10 is sized here first, and the branches below handle only the other columns.
        SetDescModColumnWidth()
        If CurrLayout = "universal" Then
            DataGridTextBoxColumn7.Width = saveDGColumnWidth(0)
            DataGridTextBoxColumn8.Width = 0 'LarghezzaCol
            DataGridTextBoxColumn9.Width = 0 'ProfonditaCol
            DataGridTextBoxColumn11.Width = 0 'AltezzCol
            DataGridTextBoxColumn13.Width = 0 'GradatureCol

        ElseIf CurrLayout = "woodcarvings" Then
            DataGridTextBoxColumn7.Width = saveDGColumnWidth(0)
            DataGridTextBoxColumn8.Width = saveDGColumnWidth(1) 'LarghezzaCol
            DataGridTextBoxColumn9.Width = saveDGColumnWidth(2) 'ProfonditaCol
            DataGridTextBoxColumn11.Width = saveDGColumnWidth(4) 'AltezzCol
            DataGridTextBoxColumn13.Width = saveDGColumnWidth(5) 'GradatureCol
        End If

    End Sub

    Private Sub SetToolTip()

        ToolTip1.SetToolTip(DataGridFatture, "Die Liste der Rechnungen kann durch 'Kunde', 'Re.Nr.' und 'Datum' eingeschränkt werden!")
    End Sub

    Private Sub ReadConfiguration()

        Try
            ' One shared SqlConn is given to every adapter listed, so they all follow the
            ' configured connection string.
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")
            Me.OrdiniTableAdapter1.Connection = SqlConn
            Me.OfferteTableAdapter1.Connection = SqlConn
            Me.FattureAutoTableAdapter1.Connection = SqlConn
            Me.PianoFattDetailTableAdapter1.Connection = SqlConn

            Me.FattureTableAdapter1.Connection = SqlConn
            Me.FattureDetailTableAdapter1.Connection = SqlConn
            Me.TabPagamentiTableAdapter1.Connection = SqlConn
            Me.IntraStatTableAdapter1.Connection = SqlConn

            Me.PartiCliTableAdapter1.Connection = SqlConn
            Me.PacchiListaTableAdapter1.Connection = SqlConn

            PackageCountry = Cfg.ReadCfg("PackageCountry")

            DefIvaID = Cfg.ReadCfg("DefIvaID")      'Codice Iva aliquota ordinaria
            DefNoIvaID = Cfg.ReadCfg("DefNoIvaID")  'Codice Iva non imponibile art7

            EuIvaID = Cfg.ReadCfg("EuIvaID")       'Codice Iva non imponibile art41
            NoEuIvaID = Cfg.ReadCfg("NoEuIvaID")     'Codice Iva non imponibile art7
            RifBolleOnClose = Cfg.ReadCfg("ChkRifBolleOnClose")
            ScontoActive = Cfg.ReadCfg("ScontoActive")
            ' A value of 0 hides the discount label and box, and any other value shows them.
            If ScontoActive = 0 Then
                labSconto.Visible = False
                txbSconto.Visible = False
            Else
                labSconto.Visible = True
                txbSconto.Visible = True
            End If


            MagActive = Cfg.ReadCfg("MagActive")

            ToolBarButton7.Pushed = Cfg.ReadCfg("FattDefAccompagna")

            If Cfg.ReadCfg("RicevutaActive") Then
                MenuRicevuta.Visible = True
                MenuRicevutaDaBolla.Visible = True
                MenuRicevutaDaOrdineOfferta.Visible = True
            Else
                MenuRicevuta.Visible = False
                MenuRicevutaDaBolla.Visible = False
                MenuRicevutaDaOrdineOfferta.Visible = False
            End If

            ' Outside "IT" the Intrastat group is hidden, and the article selection and its list
            ' widen by exactly the group's width to fill the space.
            If PackageCountry = "IT" Then
                GroupIntra.Visible = True
                GroupSelArt.Width = SaveGroupSelArtWidth
                ListViewArt.Width = SaveListViewArtWidth
            Else
                GroupIntra.Visible = False
                GroupSelArt.Width = SaveGroupSelArtWidth + GroupIntra.Width
                ListViewArt.Width = SaveListViewArtWidth + GroupIntra.Width
            End If
            ' The single header spans the list width minus 22 pixels.
            ColumnHeader1.Width = ListViewArt.Width - 22

            If Cfg.ReadCfg("FattNoPrtAfterSave") Then
                ToolBarButton1.ToolTipText = "speichern"
            Else
                ToolBarButton1.ToolTipText = "speichern, drucken"
            End If

            Dim str As String

            str = Cfg.ReadCfg("DocEditPeriodo")
            ' An empty or non-numeric value leaves DocEditPeriodo at its previous value.
            If str <> "" Then
                If IsNumeric(str) Then
                    DocEditPeriodo = Integer.Parse(str)
                End If
            End If

            ' These three values come from Ctl, not from Cfg.
            IsDistributor = CBool(Ctl.CtlRead("BoolIsDistributor"))
            CfgDistributorID = CInt(Ctl.CtlRead("Int32DistributorID"))
            QueryPoolCli = CBool(Ctl.CtlRead("BoolQryPoolCliSenzaDistributor"))
            TipoAttribIvaConti = Cfg.ReadCfg("TipoAttribIvaConti")
            DefPagamentoID = Cfg.ReadCfg("FattDefPagamentoID")
            DefBancaID = Cfg.ReadCfg("FattDefBancaID")
            CompoInAllMisure = Cfg.ReadCfg("CompoInAllMisure")
            InitIntrastat2010()
            FattProgUnivoco = Cfg.ReadCfg("FattProgUnivoco")
            ProgUnivocoInizioAnno = CType(Ctl.CtlRead("Int32ProgUnivocoInizioAnno"), String)

            LabelA5TelNo = Cfg.ReadCfg("CliForLabelA5TelNo")
            ' isContabilizza is only ever set to True here, so a later re-read never turns it off.
            If Cfg.ReadCfg("SimocontAttached") Then
                isContabilizza = True
            End If
            Dim DittaKey As String = Cfg.GetDittaKeyNbr()
            Dim BildFolder As String = Cfg.ReadCfg("PicturePath")
            ' Builds PicturePath\XmlFiles<DittaKey>\FattureEle_Emesse.
            FE_FileXmlCartella = Cfg.ReadCfg("PicturePath") & "\XmlFiles" & DittaKey & "\FattureEle_Emesse"
            OssEnabled = CBool(Ctl.CtlRead("BoolOssEnable"))

            Dim venditeQdefArtStr As String = Cfg.ReadCfg("VenditeQdefArt")
            Dim skipVenditeQdefArtStr As String = Cfg.ReadCfg("SkipVenditeQdefArt")
            ' SkipVenditeQdefArt is read only when VenditeQdefArt is configured, and otherwise
            ' both keep their previous values.
            If venditeQdefArtStr <> "" Then
                VenditeQdefArt = CInt(venditeQdefArtStr)
                If skipVenditeQdefArtStr <> "" Then
                    SkipVenditeQdefArt = CBool(skipVenditeQdefArtStr)
                End If
            End If

        Catch e As Exception

            ' Any exception shows its message and skips the settings after the failing line, which
            ' keep their earlier values.
            MsgBox(e.Message)

        End Try

    End Sub

#End Region

End Class
