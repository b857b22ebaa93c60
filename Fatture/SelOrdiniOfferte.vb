''' <summary>
''' Form that lets the user pick one customer's open orders or offers and keep only the chosen ones
''' in DsFatture1 for the caller. CliRow must be set before the form loads, because Load reads it
''' for the label and for every Fill. If DaTipoDocumento is preset, the form loads that document
''' type at once and the type cannot be changed; otherwise the user picks it with the radio buttons
''' and butSelectOK. butRiporta checks that the selected documents match in LayoutInsegna and in OSS
''' delivery note, then prunes the header and detail tables, sets SelOK and closes the form.
''' </summary>
Public Class SelOrdiniOfferte
    ''' <summary>
    ''' Index of the selection checkbox column in DataGridVMain; only clicks on this column refresh
    ''' the enabled state of butRiporta.
    ''' </summary>
    Const SELEZCOL As Integer = 10

    Dim LocCulture As String
    Dim VarCulture As String
    Dim Cfg As New Config.Config
    Dim Ctl As New Config.Control

    Dim InsegnaLayoutEnabled As Boolean
    Dim InsegnaLayoutCombinaz As Object
    Dim CurrInsegna As String = ""
    Dim CurrLayout As String = "woodcarvings"
    ''' <summary>
    ''' Design width of the description column, captured in Load before any layout change, so the
    ''' "woodcarvings" layout can restore it after "universal" has widened it.
    ''' </summary>
    Dim saveDGDescModColumnWidth As Integer

    'Cliente selezionato
    Public Property CliRow As DataRow

    'Controlla se uscita per pulsante OK o pulsante chiudi
    Public Property SelOK As Boolean

    Public Property FormatPrezziTot As String

    'Da quale chiamante è stata aperta la finestra 'null', 'DaOrdine', 'DaOfferta'
    Public Property DaTipoDocumento As String

    Dim OssEnabled As Boolean

    Public Sub New()
        ' Runs before InitializeComponent so the controls are built under the configured UI
        ' culture.
        CfgCulture()
        InitializeComponent()
    End Sub

    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)

        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(LocCulture)
    End Sub

    Private Sub SelOrdiniOfferte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before SetupControlsAccordingLayout, which may already widen this column.
        saveDGDescModColumnWidth = DescModDataGridViewTextBoxColumn.Width
        LoadInsegnaLayout_SelDoc()
        SetupControlsAccordingLayout()

        ' Assigns the connection to all four adapters; it must run before any Fill in the preset
        ' branch below.
        ReadConfiguration()

        ' Costruisce le etichette per il cliente
        Dim LabText As String = CliRow("RagioneSoc")
        If CliRow("Localita") IsNot DBNull.Value Then LabText &= " - " & CliRow("Localita")
        If CliRow("Telefono") IsNot DBNull.Value Then LabText &= " - " & CliRow("Telefono")
        labCliente.Text = LabText

        'Carica dati dipendentemente dal tipo documento selezionato sul chiamante */
        ' N.B. Se DaTipoDocumento è definito non dare possibilità di selezione diversa dal chiamante
        If DaTipoDocumento Is Nothing Then
            GroupSelectDoc.Enabled = True
            GroupOptions.Enabled = False
            butRiporta.Enabled = False
        Else
            'Precondizionari da un solo tipo documento possibile */
            If DaTipoDocumento = "DaOrdine" Then
                RadioDaOrdine.Checked = True
            ElseIf DaTipoDocumento = "DaOfferta" Then
                RadioDaOfferta.Checked = True
            End If
            GroupSelectDoc.Enabled = False

            ' Re-derives DaTipoDocumento from the radio buttons; if the preset matched neither
            ' value, no radio is checked and no data is loaded.
            SetDaTipoDocumento()
            If DaTipoDocumento = "DaOrdine" Then
                'Carica Ordini da evadere */
                CaricaOrdiniDaEvadere()
            ElseIf DaTipoDocumento = "DaOfferta" Then
                'Carica Offerte da evadere */
                CaricaOfferteDaEvadere()
            End If
        End If
        ' Stays False unless butRiporta completes, so closing the form any other way tells the
        ' caller nothing was chosen.
        SelOK = False
    End Sub

    Private Sub LoadInsegnaLayout_SelDoc()
        CurrInsegna = "" : Dim CurrDitta As String = Cfg.GetDittaKeyNbr
        ' The configuration keys carry the company key number as a suffix, so each company has its
        ' own layout settings.
        CurrLayout = Cfg.ReadCfg("ElrirenLayout" & CurrDitta)
        InsegnaLayoutEnabled = Cfg.ReadCfg("EnableInsegnaLayout" & CurrDitta)
        ' When insegna layouts are enabled, the layout is forced to "woodcarvings" until a grid
        ' row change reads the row's own LayoutInsegna.
        If InsegnaLayoutEnabled Then CurrLayout = "woodcarvings" ' eventuali evas offerte solo solnonix bb prodotti */
    End Sub

    ''' <summary>
    ''' Splits a value of the form "insegna;layout": "X;universal" sets CurrLayout to "universal"
    ''' and CurrInsegna to "X" only when insegna layouts are enabled; "universal" alone sets just
    ''' the layout; a value with three parts takes its first part as the layout.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(LayoutInsegnaValue As String)
        Dim currLayoutInsegna As String() = LayoutInsegnaValue.Split(";")
        CurrInsegna = ""
        If currLayoutInsegna.Length = 2 Then
            CurrLayout = currLayoutInsegna(1)
            If InsegnaLayoutEnabled Then
                CurrInsegna = currLayoutInsegna(0)
            End If
        Else
            CurrLayout = currLayoutInsegna(0)
        End If
    End Sub

    Private Sub SetupControlsAccordingLayout()
        If CurrLayout = "universal" Then
            ' Hidden columns keep their Width, so, for example, a saved width of 200 plus four
            ' columns of 50 gives 400; layouts other than these two leave the grid unchanged.
            DescModDataGridViewTextBoxColumn.Width = saveDGDescModColumnWidth + MisIDDataGridViewTextBoxColumn.Width + ColIDDataGridViewTextBoxColumn.Width + DescMisDataGridViewTextBoxColumn.Width + DescColDataGridViewTextBoxColumn.Width
            MisIDDataGridViewTextBoxColumn.Visible = False
            ColIDDataGridViewTextBoxColumn.Visible = False
            DescMisDataGridViewTextBoxColumn.Visible = False
            DescColDataGridViewTextBoxColumn.Visible = False
        ElseIf CurrLayout = "woodcarvings" Then
            DescModDataGridViewTextBoxColumn.Width = saveDGDescModColumnWidth
            MisIDDataGridViewTextBoxColumn.Visible = True
            ColIDDataGridViewTextBoxColumn.Visible = True
            DescMisDataGridViewTextBoxColumn.Visible = True
            DescColDataGridViewTextBoxColumn.Visible = True
        End If
    End Sub

    Private Sub ReadConfiguration()
        'SqlConn init */
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")

        ' init adapters connection */
        OfferteTableAdapter1.Connection = SqlConn
        OfferteDetailTableAdapter1.Connection = SqlConn
        OrdiniTableAdapter1.Connection = SqlConn
        OrdiniDetailTableAdapter1.Connection = SqlConn

        ' GestioneOSS
        OssEnabled = CBool(Ctl.CtlRead("BoolOssEnable"))
    End Sub

    ''' <summary>
    ''' Each move of the current offer re-reads that row's LayoutInsegna, so the visible column set
    ''' matches the document under the cursor; the column must not be null.
    ''' </summary>
    Private Sub OfferteBindingSource_PositionChanged(sender As Object, e As EventArgs) Handles OfferteBindingSource.PositionChanged
        If OfferteBindingSource.Count > 0 Then
            Dim offertaRow As DataRow = CType(OfferteBindingSource.Current, DataRowView).Row
            SetCurrInsegnaLayout(offertaRow("LayoutInsegna"))
            SetupControlsAccordingLayout()
        End If
    End Sub
    Private Sub OrdiniBindingSource_PositionChanged(sender As Object, e As EventArgs) Handles OrdiniBindingSource.PositionChanged
        If OrdiniBindingSource.Count > 0 Then
            Dim ordineRow As DataRow = CType(OrdiniBindingSource.Current, DataRowView).Row
            SetCurrInsegnaLayout(ordineRow("LayoutInsegna"))
            SetupControlsAccordingLayout()
        End If
    End Sub

    '	Imposta griglie e tipo documento in base al RadioButton selezionato
    Private Sub SetDaTipoDocumento()
        If RadioDaOfferta.Checked Then
            'Imposta colonna per quando verrà fatta la selezione di 'altro' documento
            OrdineIDDataGridViewTextBoxColumn.DataPropertyName = "OrdineID"
            DataGridVMain.DataSource = OfferteBindingSource
            DataGridVDetail.DataSource = FKOfferteDetailOfferteBindingSource
            ' From here on, the radio buttons, not the value passed by the caller, decide
            ' DaTipoDocumento.
            DaTipoDocumento = "DaOfferta"
        ElseIf RadioDaOrdine.Checked Then
            'Imposta colonna per quando verrà fatta la selezione di 'altro' documento
            OrdineIDDataGridViewTextBoxColumn.DataPropertyName = "BollaID"
            DataGridVMain.DataSource = OrdiniBindingSource
            DataGridVDetail.DataSource = FKOrdiniDetailOrdiniBindingSource
            DaTipoDocumento = "DaOrdine"
        End If
    End Sub

    '	Carica griglie con le offerte da evadere 
    Private Sub CaricaOfferteDaEvadere()
        ' Offers offer an "all" filter, and orders offer a "prepared" filter instead.
        RadioPreparato.Visible = False
        RadioAll.Visible = True

        DsFatture1.OfferteDetail.Clear()
        OfferteTableAdapter1.FillByCliID(DsFatture1.Offerte, CliRow("ID"))
        OfferteDetailTableAdapter1.FillByCliID(DsFatture1.OfferteDetail, CliRow("ID"))
        OfferteBindingSource.Filter = "Evaso = False"
        ' If this radio is already checked, its handler does not fire, so the filter is also set
        ' on the line above.
        RadioDaEvadere.Checked = True
        If (OfferteBindingSource.Count = 1) Then
            ' When only one open document is shown, it is pre-selected; the CheckSelezAll handler
            ' marks it, but only if the box was not already checked.
            CheckSelezAll.Checked = True
        End If
        ' Despite the name, this also serves orders, because it picks the binding source from
        ' DaTipoDocumento.
        SetOfferteButRiportaEnabled()
    End Sub
    '	Carica griglie con gli ordini da evadere 
    Private Sub CaricaOrdiniDaEvadere()
        RadioPreparato.Visible = True
        RadioAll.Visible = False

        DsFatture1.OrdiniDetail.Clear()
        OrdiniTableAdapter1.FillByCliID(DsFatture1.Ordini, CliRow("ID"))
        OrdiniDetailTableAdapter1.FillByCliID(DsFatture1.OrdiniDetail, CliRow("ID"))
        OrdiniBindingSource.Filter = "Evaso = False"
        RadioDaEvadere.Checked = True
        If (OrdiniBindingSource.Count = 1) Then
            CheckSelezAll.Checked = True
        End If
        SetOfferteButRiportaEnabled()
    End Sub

    ''' <summary>
    ''' Enables butRiporta when at least one header row visible under the current filter has Selez
    ''' set; rows hidden by the filter are not counted.
    ''' </summary>
    Private Sub SetOfferteButRiportaEnabled()
        Dim selez As Boolean = False

        Dim currentBs As BindingSource
        If DaTipoDocumento = "DaOfferta" Then
            currentBs = OfferteBindingSource
        Else
            currentBs = OrdiniBindingSource
        End If
        For Each currentHeadRow As DataRowView In currentBs
            If CBool(currentHeadRow("Selez")) Then
                selez = True
                Exit For
            End If
        Next

        butRiporta.Enabled = selez
    End Sub

    Private Sub butSelectOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectOK.Click
        GroupSelectDoc.Enabled = False
        GroupOptions.Enabled = True
        SetDaTipoDocumento()

        If DaTipoDocumento = "DaOrdine" Then
            'Carica Ordini da evadere */
            CaricaOrdiniDaEvadere()
        ElseIf DaTipoDocumento = "DaOfferta" Then
            'Carica Offerte da evadere */
            CaricaOfferteDaEvadere()
        End If
    End Sub

    Private Sub butEndSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEndSelect.Click
        GroupOptions.Enabled = False
        ' Returns to the type choice; the loaded tables and selections stay as they are until the
        ' next load.
        GroupSelectDoc.Enabled = True
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(sender As Object, e As EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked Then
            If DaTipoDocumento = "DaOrdine" Then
                ' Each filter radio changes only the binding source of the active document type.
                OrdiniBindingSource.Filter = "Evaso = False"
            End If
            If (DaTipoDocumento = "DaOfferta") Then
                OfferteBindingSource.Filter = "Evaso = False"
            End If
        End If
    End Sub
    Private Sub RadioPreparato_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPreparato.CheckedChanged
        If RadioPreparato.Checked Then
            If DaTipoDocumento = "DaOrdine" Then
                ' This filter replaces "Evaso = False", so prepared orders appear whether or not
                ' they have been fulfilled.
                OrdiniBindingSource.Filter = "Preparato=True"
            End If
        End If
    End Sub

    Private Sub RadioAll_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAll.CheckedChanged
        If RadioAll.Checked Then
            ' Clears both filters, whichever type is active.
            OrdiniBindingSource.Filter = ""
            OfferteBindingSource.Filter = ""
        End If
    End Sub
    Private Sub CheckSelezAll_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSelezAll.CheckedChanged
        Dim currentBs As BindingSource
        If DaTipoDocumento = "DaOfferta" Then
            currentBs = OfferteBindingSource
        Else
            currentBs = OrdiniBindingSource
        End If
        ' Only rows visible through the current filter are set; hidden rows keep their Selez
        ' value.
        For Each currentHeadRow As DataRowView In currentBs
            currentHeadRow.Row("Selez") = CheckSelezAll.Checked
        Next
        SetOfferteButRiportaEnabled()
    End Sub

    Private Sub DataGridVMain_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridVMain.CellContentClick
        ' !!!! Per abilitare butRiporta !!!!
        'Col sel permette di riabilitare il pulsante di riporta
        If e.ColumnIndex() = SELEZCOL Then
            ' commit currente state of DataGridVMain
            DataGridVMain.CommitEdit(DataGridViewDataErrorContexts.Commit)
            SetOfferteButRiportaEnabled()
        End If
    End Sub

    '     controlla se layoutInsegna è uguale per tutti i record selezionati
    Private Function InsegnaLayoutUguali() As Boolean
        ' The reference value comes from the last selected row in table order with Testata set, or
        ' else from the last selected row. A two-part value must equal it exactly, and a one-part
        ' value must occur inside it; for example, with reference "A;universal", "universal"
        ' passes and "B;universal" fails. The whole table is checked, including selected rows
        ' hidden by the grid filter.
        Dim result As Boolean = True
        Dim layoutInsegna As String = ""
        Dim docRow As DataRow
        Dim dt As DataTable = Nothing
        If DaTipoDocumento = "DaOrdine" Then
            dt = DsFatture1.Ordini
        ElseIf DaTipoDocumento = "DaOfferta" Then
            dt = DsFatture1.Offerte
        End If
        For Each docRow In dt.Rows
            If CBool(docRow("Selez")) Then
                If CBool(docRow("Testata")) Then
                    layoutInsegna = docRow("LayoutInsegna")
                End If
            End If
        Next

        Dim selezView As New DataView(dt)
        selezView.RowFilter = "Selez = True"

        If (layoutInsegna = "") AndAlso (selezView.Count > 0) Then
            layoutInsegna = selezView(selezView.Count - 1)("LayoutInsegna")
        End If

        For Each docRowView As DataRowView In selezView
            Dim currLayoutInsegna As String() = CStr(docRowView("LayoutInsegna")).Split(";")
            If currLayoutInsegna.Length = 2 Then
                If CStr(docRowView("LayoutInsegna")) = layoutInsegna Then
                    Continue For
                Else
                    result = False
                    Exit For
                End If
            ElseIf currLayoutInsegna.Length = 1 Then
                If layoutInsegna.IndexOf(CStr(docRowView("LayoutInsegna"))) = -1 Then
                    result = False
                    Exit For
                Else
                    Continue For
                End If
            End If
        Next

        Return result
    End Function
    ''' <summary>
    ''' Compares the first 13 characters of every selected row's ConsegnaNote that starts with
    ''' "OSS-" against the last selected row. Rows without such a note compare as Nothing, so a mix
    ''' of OSS and non-OSS rows fails, while all non-OSS rows pass.
    ''' </summary>
    Private Function OssUguali() As Boolean
        Dim result As Boolean = True
        Dim ossVal = Nothing
        Dim dt As DataTable = Nothing
        If DaTipoDocumento = "DaOrdine" Then
            dt = DsFatture1.Ordini
        ElseIf DaTipoDocumento = "DaOfferta" Then
            dt = DsFatture1.Offerte
        End If

        Dim selezView As New DataView(dt)
        selezView.RowFilter = "Selez = True"

        If (selezView.Count > 0 AndAlso selezView(selezView.Count - 1)("ConsegnaNote") IsNot DBNull.Value _
            AndAlso CStr(selezView(selezView.Count - 1)("ConsegnaNote")).StartsWith("OSS-")) Then
            Dim lastNote As String = CStr(selezView(selezView.Count - 1)("ConsegnaNote"))
            ' Math.Min keeps Substring in range for short notes: "OSS-12" has 6 characters and is
            ' kept whole.
            ossVal = lastNote.Substring(0, Math.Min(13, lastNote.Length))
        End If

        For Each docRowView As DataRowView In selezView
            Dim consegnaView = Nothing
            If docRowView("ConsegnaNote") IsNot DBNull.Value AndAlso CStr(docRowView("ConsegnaNote")).StartsWith("OSS-") Then
                Dim docNote As String = CStr(docRowView("ConsegnaNote"))
                consegnaView = docNote.Substring(0, Math.Min(13, docNote.Length))
            End If
            If consegnaView <> ossVal Then
                result = False
                Exit For
            End If
        Next

        Return result
    End Function

    '	Tiene solo i documenti selezionati (Selez) e le loro righe di dettaglio
    '	e garantisce che una testata (Testata) sia presente
    Private Sub RiportaOrdineOfferta()
        ' Prunes the dataset in place: the detail rows whose foreign key is not a selected header
        ' ID are removed first, and then the unselected headers. The caller receives only the
        ' chosen documents.
        Dim docBindingSource As BindingSource = Nothing
        Dim docTable As DataTable = Nothing
        Dim detailTable As DataTable = Nothing
        Dim fielFilter As String = ""
        If DaTipoDocumento = "DaOrdine" Then
            docBindingSource = OrdiniBindingSource
            docTable = DsFatture1.Ordini
            detailTable = DsFatture1.OrdiniDetail
            fielFilter = "OrdineID"
        ElseIf DaTipoDocumento = "DaOfferta" Then
            docBindingSource = OfferteBindingSource
            docTable = DsFatture1.Offerte
            detailTable = DsFatture1.OfferteDetail
            fielFilter = "OffertaID"
        End If
        ' Pushes any pending grid edit, such as the last checkbox click, into the row before Selez
        ' is read.
        docBindingSource.EndEdit() '<- Inserita per errore controllo dimensione griglia

        'Determina array degli identificativi di offerte selezionate */
        Dim arraySelez As New ArrayList

        ' The user's filter is saved and restored after the temporary "Selez = True" filter, which
        ' lists selected rows regardless of the previous view.
        Dim filter As String = docBindingSource.Filter
        docBindingSource.Filter = "Selez = True"
        For Each riga As DataRowView In docBindingSource
            arraySelez.Add(riga("ID"))
        Next

        'Cancella le righe non selezionate in Detail */
        For Each riga As DataRow In detailTable.Rows
            If Not arraySelez.Contains(riga(fielFilter)) Then
                ' Rows loaded by Fill are Unchanged, so Delete only marks them and enumeration of
                ' Rows continues; AcceptChanges then removes them.
                riga.Delete()
            End If
        Next
        ' AcceptChanges drops the deleted rows outright, so they are not kept as pending deletions
        ' for an adapter Update.
        detailTable.AcceptChanges()

        'Cancella le testate non selezionate */
        Dim TestataFound As Boolean = False
        For Each riga As DataRow In docTable.Rows
            If Not CBool(riga("Selez")) Then
                riga.Delete()
            ElseIf CBool(riga("Testata")) Then
                TestataFound = True
            End If
        Next
        docTable.AcceptChanges()

        docBindingSource.Filter = filter

        'Controlli vari */
        If (Not TestataFound) And (docTable.Rows.Count > 0) Then
            ' Guarantees exactly one header role: if no kept row had Testata, the last remaining
            ' row is given it.
            docTable.Rows(docTable.Rows.Count - 1)("Testata") = True
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order: layout and insegna first, then OSS. A failed check shows a warning
    ''' and leaves the data untouched, and only a full pass prunes the data, sets SelOK and closes
    ''' the form.
    ''' </summary>
    Private Sub butRiporta_Click(sender As Object, e As EventArgs) Handles butRiporta.Click
        If InsegnaLayoutEnabled Then
            If Not InsegnaLayoutUguali() Then
                Dim LocMessage() As String = {"für diese Firma wurden mehrere Firmenschilder aktiviert." & vbCrLf &
                                              "Wähle Dokumente mit dem selben Firmenschild!", "Firmenschild Kontrolle"}
                MessageBox.Show(LocMessage(0), LocMessage(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        If OssEnabled Then
            If Not OssUguali() Then
                Dim LocMessage() As String = {"One-Stop-Shop Verfahren ist aktiviert." & vbCrLf &
                                              "Wähle Dokumente ohne oder mit demselben OSS-Verfahren!", "One-Stop-Shop Kontrolle"}
                MessageBox.Show(LocMessage(0), LocMessage(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Call RiportaOrdineOfferta()
        SelOK = True
        Me.Close()
    End Sub
End Class
