Imports System.Collections
Imports System.Data.SqlClient
Imports GetPrezzi
Imports System.Math
Imports System.IO.Path
Imports System.IO.StringWriter
Imports Config
Imports TabVendite
Imports Cli            ' per StampaCliente e StampaCliForDoc
Imports CliForQuery
Imports SelGenericDoc
Imports Impostazioni
Imports Dorribex.Email
Imports StampaEtichette
Imports Shop.DataUpdate

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

    Private Sub SetupControlsEnableState(ByVal State As Boolean)

        ToolBarButton1.Enabled = False              ' bottone Elimina inutilizzabile
        ' GroupInsegna is always the opposite of the article groups. The edit-mode block below may
        ' override it.
        GroupInsegna.Enabled = Not State
        DataGridOrdini.Enabled = State
        GroupSelArt.Enabled = State
        GroupOrdine.Enabled = State
        GroupSpedizione.Enabled = State
        DataGridOrdiniDetail.Enabled = State
        ToolBarButton8.Enabled = State
        ToolBarButton9.Enabled = State

        ' The discount can only be typed when ScontoActive is 2 or 4. InitCliValues loads the
        ' customer discount under the same rule.
        If ScontoActive = 2 Or ScontoActive = 4 Then
            txbSconto.Enabled = State                            ' abilita/disabilita TextBox sconto in base a flag, State
        Else
            txbSconto.Enabled = False
        End If

        If State Then
            GroupSpedizione.BringToFront()
            GroupOptions.SendToBack()
            DataGridTableStyle2.AlternatingBackColor = Color.FromArgb(255, 230, 255)
            ' While editing an existing input, the order grid stays locked even when the rest is
            ' enabled.
            If IsInEditInputMode Then DataGridOrdini.Enabled = False
            ComboGruppo.Focus()
        Else
            DataGridOrdini.BringToFront()
            GroupOptions.BringToFront()
            DataGridTableStyle2.AlternatingBackColor = Color.White
        End If

        ' Runs last so its settings win over those made above.
        If IsInEditMode Then
            If IsInEditInputMode Then
                GroupOptions.Enabled = False
                GroupInsegna.Enabled = True
            Else
                GroupOptions.Enabled = True
                GroupInsegna.Enabled = False
            End If
        Else
            GroupOptions.Enabled = False
            ToolBarButton2.Enabled = False              ' bottone Modifica inutilizzabile
            ToolBarButton3.Enabled = False              ' bottone Conferma inutilizzabile
        End If

    End Sub

    Private Sub SetupMainButState(ByVal State As Boolean)

        MenuNewMain.Enabled = State     ' abilita/disabilita menu Ordini
        MenuStampa.Enabled = State      ' abilita/disabilita stampa copia
        MenuEdit.Enabled = State        ' abilita/disabilita menu Modifica

    End Sub

    ' Setup controlli all'inizio dell'inserimento
    ' ===========================================
    Private Sub SetupControlsBeginEdit()
        SetupMainButState(False)
        SetupControlsEnableState(False)
        ' SetupControlsEnableState(False) disabled the grid just above. It is re-enabled here, so
        ' the call order matters.
        DataGridOrdini.Enabled = True
        SetScrollBarEnable(DataGridOrdini)
        DataGridOrdini.Focus()              ' datagrid Ordini deve ottenere controllo
    End Sub

    ' Setup controlli all'uscita dall'inserimento
    ' ===========================================
    '
    Private Sub SetupControlsEndEdit()

        If IsInEditMode AndAlso IsInEditInputMode Then
            ' Cleared before SetupControlsBeginEdit so the state setup no longer sees input mode.
            IsInEditInputMode = False
            SetupControlsBeginEdit()
            ClearOrdiniTables(False)
        Else
            ' ClearOrdiniTables(True) resets IsInEditMode first. The following call then also
            ' disables options, Modify and Confirm.
            ClearOrdiniTables(True)
            SetupControlsEnableState(False)
            SetupMainButState(True)

            RadioDaEvadere.Checked = True
            CheckCliente.Checked = False
        End If

        CheckPrezziA1.Checked = False
        LinkLabCliente.Text = ""
        DataGridOrdiniDetail.CaptionText = ""

        If InsegnaLayoutEnabled Then
            ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(InitialInsegnaLayout)
        Else                            ' reimposta layout iniziale
            CurrLayout = InitialInsegnaLayout
            SetupControlsAccordingLayout()
        End If

    End Sub

    ' Setup controlli all'uscita dall'inserimento
    ' ===========================================
    Private Sub ClearOrdiniTables(ByVal AllTbl As Boolean)

        DsOrdini1.OfferteDetail.Clear()
        DsOrdini1.Offerte.Clear()
        DsOrdini1.OrdiniDetail.Clear()
        DsOrdini1.Clienti.Clear()
        DsOrdini1.OrdiniWeb.Clear()

        If AllTbl Then  ' rimuove TUTTE le righe
            DsOrdini1.Ordini.Clear()
            IsInEditMode = False
            CheckPrezziA1.Checked = False
        Else            ' rimuove solo righe Aggiunte dopo ultimo Accept...
            ' Evaso is saved by row position before RejectChanges and written back afterwards, so
            ' the rollback does not restore it. Rows already marked Deleted keep the default 0 and
            ' come back with Evaso = False. An empty table gives a zero-length array, and both
            ' loops do nothing.
            Dim TrueDelete(DsOrdini1.Ordini.Rows.Count - 1) As Short  ' salva qta' evase di righe cancellate
            For i As Integer = 0 To DsOrdini1.Ordini.Rows.Count - 1      ' (ammesso che si possano cancellare
                If DsOrdini1.Ordini.Rows(i).RowState <> DataRowState.Deleted Then
                    TrueDelete(i) = CShort(DsOrdini1.Ordini.Rows(i)!Evaso)  ' senza END DAY successivi!)
                End If
            Next
            ' RejectChanges drops rows added since the last AcceptChanges and restores deleted
            ' ones. The second loop must run after this call.
            DsOrdini1.Ordini.RejectChanges()
            ' ora va corrette EVASO delle righe cancellate, che erano fittizie: deve essere = 0: 
            For i As Integer = 0 To DsOrdini1.Ordini.Rows.Count - 1
                If DsOrdini1.Ordini.Rows(i).RowState <> DataRowState.Deleted Then
                    DsOrdini1.Ordini.Rows(i)!Evaso = (TrueDelete(i) <> 0)
                End If
            Next
        End If

        labTotaleOrdine.Text = ""

    End Sub

    Private Sub SetComboDispMember(ByVal Lingua As String)

        Dim TblProdCatRow As DataRow                  ' riga da aggiungere a TblProdCat
        Dim TabArtRowCat As DataRow                   ' riga in TabArtGruppi

        Select Case Lingua
            Case "Ita"
                AllCategorie = " tutte le categorie"
                AllMisure = " tutte le misure"
                AllColori = " tutti i colori"
            Case "Deu"
                AllCategorie = " alle Kategorien"
                AllMisure = " alle Masse"
                AllColori = " alle Ausführungen"
            Case Else
                AllCategorie = " all categories"
                AllMisure = " all sizes"
                AllColori = " all colors"
        End Select

        ' Reference tables need one description column per language, e.g. "Deu" binds "DescDeu".
        ComboCausaleTrasp.DisplayMember = "Desc" & Lingua
        ComboPagamID.DisplayMember = "Desc" & Lingua
        ComboPorto.DisplayMember = "Desc" & Lingua

        TblProdCat = New DataTable                                  ' crea tabella
        TblProdCat.Columns.Add("Prod", GetType(String))             ' chiave primaria IN UNICODE
        TblProdCat.PrimaryKey = New DataColumn() {TblProdCat.Columns("Prod")}
        TblProdCatRow = TblProdCat.NewRow                           ' crea riga in TblProdCat e inserisce
        TblProdCatRow!Prod = AllCategorie                       ' " - tutte le categorie" in UNICODE!!!
        TblProdCat.Rows.Add(TblProdCatRow)

        For Each TabArtRowCat In DsOrdini1.TabArtGruppi.Rows        ' per ogni gruppo in tabella...
            ' Find uses the Prod primary key, so each category is added once. Adding a duplicate
            ' key would throw ConstraintException.
            If TblProdCat.Rows.Find(TabArtRowCat("Prod" & Lingua)) Is Nothing Then
                TblProdCatRow = TblProdCat.NewRow                   ' ...se gruppo non c'e', crea
                TblProdCatRow!Prod = TabArtRowCat("Prod" & Lingua)
                TblProdCat.Rows.Add(TblProdCatRow)                  ' anche riga in TblProdCat
            End If
        Next

        ' While set, LoadGruppo clears the group, size and colour selections and exits without
        ' querying. Rebinding the combos below fires SelectedIndexChanged.
        IsLoadingGruppo = True              ' previene evento SelectedIndexChanged

        TblProdCat.DefaultView.Sort = "Prod"            ' crea dataview e collegalo a combo rSelForn
        ComboProdCat.DisplayMember = "Prod"
        ComboProdCat.ValueMember = "Prod"
        ComboProdCat.DataSource = TblProdCat
        ' The "all" texts begin with a space. The exact match selects the placeholder, not a real
        ' category.
        ComboProdCat.SelectedIndex = ComboProdCat.FindStringExact(AllCategorie)

        DataViewGruppi.Sort = "Grup" & Lingua
        ComboGruppo.DisplayMember = "Grup" & Lingua
        ComboGruppo.ValueMember = "ID"
        ComboGruppo.DisplayMember = "Grup" & Lingua
        ComboGruppo.DataSource = DataViewGruppi

        IsLoadingGruppo = False             ' consente evento SelectedIndexChanged

    End Sub

    Private Sub LoadTables()

        Dim AddRowCliPool As DataRow      ' per inserimento riga culacu in TblCliPool

        ' prepara tabella per pool di Clienti...
        AddRowCliPool = DsOrdini1.SelCliPool.NewRow
        ' Placeholder row with ID 0 lets the pool combo show "no pool". GetPoolCliRow matches it
        ' but returns Nothing for ID 0.
        AddRowCliPool!ID = 0
        AddRowCliPool!RagioneSoc = "-"
        DsOrdini1.SelCliPool.Rows.Add(AddRowCliPool)

        Dim aReader As SqlDataReader = Nothing
        SqlConn.Open()           ' carica tabelle...
        Try

        If IsDistributor Then                                           ' aggiunge nel command SQL
            ' The command text must contain "WHERE". IndexOf returns -1 otherwise, and Substring
            ' throws. Distributors never fill the pool here; GetPoolCliRow loads one pool customer
            ' at a time through Parameters(0).
            SqlSelectCommand12.CommandText = SqlSelectCommand12.CommandText.Substring(0, SqlSelectCommand12.CommandText.IndexOf("WHERE")) + " WHERE (ID = @ID)"
            SqlSelectCommand12.Parameters.Add("@ID", SqlDbType.Int)     ' altro parametro
        Else
            daSelCliPool.Fill(DsOrdini1.SelCliPool)
        End If

        daTabArtGruppi.Fill(DsOrdini1.TabArtGruppi)        ' carica tab. TabArtGruppi
        daOperatori.Fill(DsOrdini1, "TabOperatori")
        daTabCauTrasp.Fill(DsOrdini1, "TabCauTrasp")
        daVettori.Fill(DsOrdini1.TabVettori)
        daAgenti.Fill(DsOrdini1, "TabAgenti")
        daTabPagamenti.Fill(DsOrdini1, "TabPagamenti")
        daTabPorto.Fill(DsOrdini1, "TabPorto")              ' 17.02.10

        If TipoAttribIvaConti = "T" Then
            daTabAttribConti.Fill(DsOrdini1.TabAttribConti)
        End If

        ' carica codici nazioni per combobox Spedizione:
        ComboSpedNaz.Items.Add("")
        Dim SqlStr As String = "SELECT DescInternaz FROM TabNazioni ORDER BY DescInternaz"
        Dim Command As New SqlCommand(SqlStr, SqlConn)
        aReader = Command.ExecuteReader
        While aReader.Read
            ComboSpedNaz.Items.Add(CStr(aReader!DescInternaz))
        End While
        aReader.Close()

        ' carica le descrizioni dei colori e salvale in minuscolo nella Hashtable per trasf. nel codice..
        ' ===============================================================================================
        hashColori = New Hashtable

        SqlStr = "SELECT * FROM TabColori"                ' legge tutti i colori
        ' The first reader is already closed. The same connection cannot run a second command
        ' while a reader is open on it.
        Command.CommandText = SqlStr
        aReader = Command.ExecuteReader()
        While aReader.Read
            ' Keys are lower-cased descriptions in the VarCulture language. Two colours whose
            ' descriptions differ only by case make Hashtable.Add throw ArgumentException.
            hashColori.Add(CStr(aReader("Desc" & VarCulture)).ToLower, CStr(aReader("ID")))
        End While
        aReader.Close()

        Finally
            If aReader IsNot Nothing AndAlso Not aReader.IsClosed Then aReader.Close()
            SqlConn.Close()
        End Try

    End Sub

    ' GetCliRow()
    ' ===========
    Private Function GetCliRow(ByVal CliForID As Integer, ByVal PoolCliID As Integer) As DataRow

        Dim rowCliente As DataRow           ' riga da ritornare

        butAnaSpedizione.Enabled = False

        Dim ErrInfo As String

        Try
            ' Rows(0) below is this customer only if Clienti held no earlier row.
            ' ClearOrdiniTables empties it.
            SqlSelectCommand1.Parameters(0).Value = CliForID    ' velocizza select selezionando solo 1 riga
            daClienti.Fill(DsOrdini1.Clienti)
            If DsOrdini1.Clienti.Rows.Count > 0 Then            ' deve esserci, ma non si sa mai..
                rowCliente = DsOrdini1.Clienti.Rows(0)
                IsCliWithPool = False                   ' dipende da GetCliRow()                
                If IsDistributor Then
                    GetPoolCliRow(PoolCliID)
                Else
                    SelectPoolClienti(rowCliente)    ' gestione e riga pool clienti
                End If

                ' Rows whose SpedNome starts with "pool#" are pool markers, not shipping
                ' addresses, so the shipping button stays disabled for them.
                If rowCliente("SpedNome") IsNot DBNull.Value AndAlso CStr(rowCliente("SpedNome")) <> "" AndAlso Not CStr(rowCliente("SpedNome")).StartsWith("pool#") Then
                    butAnaSpedizione.Enabled = True
                End If

            End If

        Catch Except As Exception

            ErrInfo = "CliForID=" & CliForID.ToString & ", PoolCliID=" & PoolCliID.ToString & ", " & ControlChars.NewLine & ControlChars.NewLine & Except.Message
            MsgBox(ErrInfo)

        End Try

        ' Returns Nothing when no row was found or the fill threw.
        Return rowCliente

    End Function

    ' GetPoolCliRow()
    ' ===============
    Private Function GetPoolCliRow(ByVal PoolCliID As Integer) As DataRow

        Dim rowPoolClienti As DataRow           ' riga da ritornare

        ComboPoolCli.Enabled = False
        DataViewCliPool.RowFilter = "ID = " & PoolCliID
        ' For a non-zero ID missing from the view, the row is fetched and appended. The filtered
        ' view picks it up without being reset.
        If DataViewCliPool.Count = 0 And PoolCliID <> 0 Then    ' verifica che riga Distributor nel pool sia caricata
            ' setta filtro e parametro per select
            SqlSelectCommand12.Parameters(0).Value = PoolCliID
            daSelCliPool.Fill(DsOrdini1.SelCliPool)         ' se non contiene il codice, lo aggiunge
        End If

        If DataViewCliPool.Count = 1 Then
            If PoolCliID <> 0 Then rowPoolClienti = DataViewCliPool(0).Row
        Else
            ' errore se non c'e' riga
            MsgBox("Poolkunde Nr. " & PoolCliID & ": keine Daten!")
        End If
        ' Forces the bound combo to reread the newly filtered view.
        CType(ComboPoolCli.DataBindings.Item(0).BindingManagerBase, CurrencyManager).Refresh()

        Return rowPoolClienti

    End Function

    ' SelectPoolClienti(): gestione e riga pool clienti
    ' =================================================
    Private Sub SelectPoolClienti(ByVal drC As DataRow)

        ComboPoolCli.Enabled = False
        If drC("SpedNome") IsNot DBNull.Value AndAlso CStr(drC("SpedNome")) = "pool#" Then        ' codice cliente =
            ' A customer whose SpedNome is exactly "pool#" owns a pool. Its members carry "pool# "
            ' plus the owner ID, e.g. owner 57 gives "pool# 57". ID 0 stays in the filter so the
            ' "-" row remains selectable.
            DataViewCliPool.RowFilter = "ID = 0 OR SpedNome = 'pool# " & CStr(drC("ID")) & "'"    ' solo righe nascoste
            ' se cliente ha righe pool
            CType(ComboPoolCli.DataBindings.Item(0).BindingManagerBase, CurrencyManager).Refresh()
            IsCliWithPool = True
            ComboPoolCli.Enabled = True
        End If
    End Sub

    ' InitCliValues()
    ' ===============
    Private Sub InitCliValues(ByVal drC As DataRow)

        Dim FormattaPrezziTot As String
        Dim FormattaPrezziUnit As String
        Dim CliForStr As String         ' stringa con riferimento per titolacolo LinkLabCliente
        Dim oldInverse As Boolean       ' per riga comando a Listino distributore
        Dim PoolCliID As String         ' ID cliente su pool clienti (0 = nessuno)

        DistributorListino = ""

        ' Combos and category tables are rebuilt only when the language differs from the current
        ' one.
        If drC("Lingua") <> CliForLingua Then
            CliForLingua = CStr(drC("Lingua"))
            SetComboDispMember(CliForLingua)
        End If

        Dim Msgs() As String = {"", "Check Preisliste"} ' msgs: nazione e Titolo della msgbox

        If drC("Listino") Is DBNull.Value Then
            Msgs(0) = " Kunde Nr. " & CStr(drC("ID"))
            MessageBox.Show("Keine Preislistendefinition " & Msgs(0) & ControlChars.NewLine & "fahre fort mit Preisliste " & Chr(34) & "BASE" & Chr(34), Msgs(1), MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' messagebox: errore o warning che non blocca!
            CliForListino = "BASE"                          ' predefinito
        Else
            CliForListino = CStr(drC("Listino"))                  ' legge listino interno a integrare per gestione velocizzato
        End If

        If IsDistributor Then                                           ' se cliente ha il pool di subclienti..
            ' DistributorListino is filled only when the customer is the configured distributor
            ' itself.
            If CInt(drC("ID")) = CfgDistributorID Then DistributorListino = CliForListino

            Dim drPC As DataRow = Nothing                                  ' riga del pool cliente
            PoolCliID = "0"                                             ' se = 0, non c'e pool cliente collegato
            ' Reads the view as GetPoolCliRow left it, so that filter must already be set for this
            ' customer.
            If DataViewCliPool.Count = 1 Then
                drPC = DataViewCliPool(0).Row
                PoolCliID = CStr(drPC("ID"))
            End If
            If PoolCliID <> "0" Then

                ' A pool customer without a price list keeps the list already read for the
                ' customer.
                If drPC("Listino") Is DBNull.Value Then
                    Msgs(0) = "PoolKunde Nr. " & PoolCliID
                    MessageBox.Show("Keine Preislistendefinition " & Msgs(0) & ControlChars.NewLine & "fahre fort mit Preisliste des Distributors!", Msgs(1), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Else
                    CliForListino = CStr(drPC("Listino"))      ' poi Listino
                End If

                oldInverse = (DistributorListino <> "" And DistributorListino <> CliForListino)

            End If
        End If

        CliForMisDesc = "MisCm"                                      ' flag uso descrizione Misura
        ' Match by substring: a non-empty nation code selects inches if it occurs anywhere in
        ' the NationShowInch setting.
        If drC("Nazione") IsNot DBNull.Value AndAlso CStr(drC("Nazione")) <> "" AndAlso Cfg.ReadCfg("NationShowInch").IndexOf(CStr(drC("Nazione"))) > -1 Then
            CliForMisDesc = "MisInch"
        End If

        txbSconto.Text = "0"                                            ' e sconto in percentuale
        If (ScontoActive = 2 Or ScontoActive = 4) AndAlso drC("Sconto") IsNot DBNull.Value AndAlso CSng(drC("Sconto")) <> 0 Then
            ' Format "0" rounds to a whole percent, e.g. 7.6 shows "8". SaveSconto then becomes
            ' 0.08.
            txbSconto.Text = CSng(drC("Sconto")).ToString("0")                ' e sconto in percentuale
        End If
        SaveSconto = CSng(txbSconto.Text) / 100

        Select Case CliForLingua
            Case "Deu"
                labDocTipo.Text = "Bestellung"
            Case "Ita"
                labDocTipo.Text = "Ordine"
            Case Else
                labDocTipo.Text = "Order"
        End Select

        GetP = New GetPrezzi.GetPrezzi
        GetP.ConnStr = SqlConn.ConnectionString
        GetP.PrezziKeys.TabID = CliForListino
        GetP.DBType = "Sql"     ' qui e' superflua; si potrebbe togliere!
        FormattaPrezziTot = GetP.FormatPrezzi                        ' determina formato prezzi per ListView
        FormatPrezziTot = "#,##" + FormattaPrezziTot

        If FormattaPrezziTot Is Nothing Then
            MsgBox("FormatPrezzi(InitCliValues) returns nothing!" & ControlChars.NewLine & "set to '0.00'")
            FormattaPrezziTot = "0.00"
            FormatPrezziTot = "#,##" & FormattaPrezziTot
        End If
        ' The unit format is the text before the first space of the total format. A total format
        ' without a space is used whole.
        FormattaPrezziUnit = FormattaPrezziTot.Split(" "c)(0)

        DataGridTextBoxColumn13.Format = FormattaPrezziUnit        ' prezzouni format in DataGrid Ordini
        DataGridTextBoxColumn14.Format = FormattaPrezziTot      ' importouni format in DataGrid Ordini

        ' imposta LinkLabel con dati cliente...
        CliForStr = CStr(drC("RagioneSoc"))
        If drC("Localita") IsNot DBNull.Value Then CliForStr &= " - " & CStr(drC("Localita"))
        If drC("Telefono") IsNot DBNull.Value Then CliForStr &= " - " & CStr(drC("Telefono"))

        LinkLabCliente.Text = CliForStr

    End Sub

#Region "PRESELEZIONE ARTICOLO"

    ' ComboProdCat_SelectedIndexChanged() - change Categoria
    ' ======================================================
    Private Sub ComboProdCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboProdCat.SelectedIndexChanged

        Dim FilterString As String

        ' An empty or missing value produces no filtering.
        If ComboProdCat.SelectedValue > "" Then             ' se 1 riga, IsLoadingGruppo non e' ancora
            If ComboProdCat.SelectedValue <> AllCategorie Then
                ' Single quotes are doubled so the category is a valid RowFilter literal. The
                ' "all" entry clears the filter.
                FilterString = "Prod" & CliForLingua & " = '" + ComboProdCat.SelectedValue.ToString.Replace("'", "''") + "'"
            Else
                FilterString = ""
            End If
            DataViewGruppi.RowFilter = FilterString
            LoadGruppo()
        End If

    End Sub

#End Region

    Private Sub ComboGruppo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboGruppo.SelectedIndexChanged

        If Not ComboGruppo.SelectedValue Is Nothing Then
            LoadGruppo()
        End If
    End Sub

    ' LoadGruppo()
    ' ============
    Private Sub LoadGruppo()

        Dim SqlStr As String                ' stringa sel.com. per reimpostare dopo WHERE
        Dim Gruppo As String                ' comando SqlSelect
        Dim TabSelArtRow As DataRow         ' riga in TabArtGruppi
        Dim rowNew As DataRow

        If Not ComboGruppo.SelectedValue Is Nothing Then

            DsOrdini1.SelArt.Clear()        ' pulisce tabella articoli
            ListViewArt.Items.Clear()       ' pulisce anche lv

            ' During loading this only resets the selections. SelArt and the list view were
            ' already emptied above.
            If IsLoadingGruppo Then
                ComboGruppo.SelectedIndex = -1              ' previeni trigger evento SelectedValueChanged
                ComboMisura.SelectedIndex = -1              ' previeni trigger evento SelectedValueChanged
                ComboColore.SelectedIndex = -1              ' previeni trigger evento SelectedValueChanged
                Exit Sub                                    ' verifica da fare solo al load
            End If

            SqlStr = SqlSelectCommand13.CommandText
            Gruppo = ComboGruppo.SelectedValue.ToString.Replace("'", "''")      ' per eventuali " nei nomi
            ' Appended to the saved text and restored right after the fill. Otherwise a second
            ' WHERE would pile up on the next call. N'' keeps the group name Unicode.
            SqlSelectCommand13.CommandText += " WHERE (Gruppo = N'" & Gruppo & "') ORDER BY ModID, ColID, MisID"
            daSelArt.Fill(DsOrdini1.SelArt)
            SqlSelectCommand13.CommandText = SqlStr     ' per eventuali " nei nomi

            ' cerca dimensioni e colori a tempo di esecuzione
            TblMisure = New DataTable               ' crea tabella comboMisura
            TblColori = New DataTable               ' crea tabella ComboColori

            TblMisure.Columns.Add("ID", GetType(String))        ' per calcolare dimensioni disponibili..
            TblMisure.Columns.Add("Desc", GetType(String))
            TblMisure.PrimaryKey = New DataColumn() {TblMisure.Columns("ID")}
            rowNew = TblMisure.NewRow
            rowNew("ID") = AllMisure
            rowNew("Desc") = AllMisure
            TblMisure.Rows.Add(rowNew)

            TblColori.Columns.Add("ID", GetType(String))            ' e colori disponibili
            TblColori.Columns.Add("Desc", GetType(String))
            TblColori.PrimaryKey = New DataColumn() {TblColori.Columns("ID")}
            rowNew = TblColori.NewRow
            rowNew("ID") = AllColori
            rowNew("Desc") = AllColori
            TblColori.Rows.Add(rowNew)

            For Each TabSelArtRow In DsOrdini1.SelArt.Rows                  ' legge articoli aggiunti
                ' Only articles visible for sale supply the size and colour choices. Find on the
                ' ID primary key stops duplicates.
                If New CodControl(TabSelArtRow("CodControl")).VisibileVendita Then
                    If TblMisure.Rows.Find(TabSelArtRow("MisID")) Is Nothing Then
                        rowNew = TblMisure.NewRow                           ' se dimensione non nella ComboMisura
                        rowNew!ID = TabSelArtRow("MisID")
                        ' The display text is the size description in cm or inch, followed by the
                        ' size ID in parentheses.
                        rowNew!Desc = TabSelArtRow(CliForMisDesc) & " (" & TabSelArtRow("MisID") & ")"
                        TblMisure.Rows.Add(rowNew)                          ' aggiunge riga 
                    End If
                    If TblColori.Rows.Find(TabSelArtRow("ColID")) Is Nothing Then
                        rowNew = TblColori.NewRow
                        rowNew!ID = TabSelArtRow("ColID")
                        rowNew!Desc = TabSelArtRow("Col" & CliForLingua) & " (" & TabSelArtRow("ColID") & ")"
                        TblColori.Rows.Add(rowNew)
                    End If
                End If
            Next

            ' ID is a string column, so sizes sort as text, not as numbers.
            TblMisure.DefaultView.Sort = "ID"           ' attenzione: sort inverso; ordina per IDdec=
            ComboMisura.DataSource = TblMisure
            ComboMisura.DisplayMember = "Desc"
            ComboMisura.ValueMember = "ID"
            ComboMisura.DropDownWidth = 128
            ComboMisura.SelectedIndex = ComboMisura.FindStringExact(AllMisure)

            TblColori.DefaultView.Sort = "Desc"
            ComboColore.DataSource = TblColori
            ComboColore.DisplayMember = "Desc"
            ComboColore.ValueMember = "ID"
            ComboColore.DropDownWidth = 160
            ComboColore.SelectedIndex = ComboColore.FindStringExact(AllColori)
        End If

    End Sub

#Region "RICERCA E PRESENTAZIONE ARTICOLI"

    ' butSelArtOK_Click() - sel. art. per Gruppo senza codice
    ' ======================================================
    Private Sub butSelArtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelArtOK.Click

        Dim StringItem As String
        Dim LVitem As ListViewItem
        Dim TblSelArtRow As DataRow                     ' riga tabella TabArtSel
        Dim SelI As Integer = 0

        ListViewArt.Items.Clear()                       ' ListView svuotata
        ImageSmall.Images.Clear()                       ' Image list svuotata
        ImageLarge.Images.Clear()                       ' Image list svuotata
        ListViewArt.LargeImageList = Nothing
        ListViewArt.SmallImageList = Nothing

        Dim MyAL As New ArrayList()

        butSelArtOK.Enabled = False

        For Each TblSelArtRow In DsOrdini1.SelArt.Rows                  ' legge articoli aggiunti
            ' filtro su Misura e Colore
            If (ComboMisura.SelectedValue Is Nothing OrElse ComboMisura.SelectedValue = AllMisure OrElse ComboMisura.SelectedValue = TblSelArtRow("MisID")) _
            And (ComboColore.SelectedValue Is Nothing OrElse ComboColore.SelectedValue = AllColori OrElse ComboColore.SelectedValue = TblSelArtRow("ColID")) Then
                If New CodControl(TblSelArtRow("CodControl")).VisibileVendita Then
                    ' Image index SelI equals the item's position in MyAL, which is the order the
                    ' background loader works in.
                    LVitem = New ListViewItem(TblSelArtRow("ModID").ToString & " " & TblSelArtRow("Desc" & CliForLingua).ToString.Trim & " " & TblSelArtRow(CliForMisDesc).ToString & " " & TblSelArtRow("Col" & CliForLingua).ToString, SelI)
                    ListViewArt.Items.Add(LVitem)                    ' accoda testo e aggiunge l'Item a ListView
                    LVitem.SubItems.Add(TblSelArtRow("ModID").ToString)
                    LVitem.SubItems.Add(TblSelArtRow("MisID").ToString)
                    LVitem.SubItems.Add(TblSelArtRow("ColID").ToString)
                    LVitem.SubItems.Add(TblSelArtRow("Gruppo").ToString)

                    ' The four key fields are joined with "|" and split again in DoWork. None of
                    ' them may contain "|".
                    StringItem = CStr(TblSelArtRow("ModID")) & "|" & CStr(TblSelArtRow("MisID")) & "|" & CStr(TblSelArtRow("ColID")) & "|" & CStr(TblSelArtRow("Gruppo"))
                    MyAL.Add(StringItem)

                    SelI += 1
                End If
            End If
        Next

        ' RunWorkerAsync throws InvalidOperationException while the worker is still busy.
        ' butSelArtOK stays disabled from here on.
        BackgroundWorker1.RunWorkerAsync(New Object() {MyAL, DsOrdini1.SelArt.Copy()})      ' lancia caricamento icone e poi abilita bottone...

    End Sub

#Region "CERCA ARTICOLO PER CODICE O CODMODELLO PARZIALE"

    Private Function CercaSubArt(ByVal SubArt As String, ByVal Msg As String) As Boolean
        Dim LVitem As ListViewItem
        Dim TblSelArtRow As DataRow                     ' riga tabella TabArtSel
        Dim SelI As Integer
        Dim SelSqlStr As String

        If Msg <> "" Then ' se piu' di 1 articolo, chiede conferma
            ' Message and title are separated by "|". A "|" inside Msg or SubArt shifts the title.
            Dim Msgs() As String = (Msg & ControlChars.NewLine & ControlChars.NewLine & "Alle Artikel '" & SubArt & "' anzeigen?" & "|suche Artikel").Split("|"c) 'lingua
            ' Default button is No, so Enter does not load a large result.
            If MessageBox.Show(Msgs(0), Msgs(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                CercaSubArt = False     ' l'utente ha detto "No"
                Exit Function
            End If
        End If

        ListViewArt.Items.Clear()                       ' ListView svuotata
        ImageSmall.Images.Clear()                       ' Image list svuotata
        ImageLarge.Images.Clear()                       ' Image list svuotata
        ListViewArt.LargeImageList = Nothing
        ListViewArt.SmallImageList = Nothing
        DsOrdini1.SelArt.Clear()

        ' legge prodotti secondo ModelID parziale
        SelSqlStr = SqlSelectCommand13.CommandText
        ' Prefix search. Only quotes are escaped, so % or _ typed in SubArt act as LIKE wildcards.
        SqlSelectCommand13.CommandText += " WHERE (ModID LIKE '" + SubArt.Replace("'", "''") + "%') ORDER BY ModID, ColID, MisID"
        daSelArt.Fill(DsOrdini1.SelArt)
        SqlSelectCommand13.CommandText = SelSqlStr

        SelI = 0
        For Each TblSelArtRow In DsOrdini1.SelArt.Rows                  ' legge articoli aggiunti
            If New CodControl(TblSelArtRow("CodControl")).VisibileVendita Then
                LVitem = New ListViewItem(TblSelArtRow("ModID").ToString & " " & TblSelArtRow("Desc" & CliForLingua).ToString.Trim & " " & TblSelArtRow(CliForMisDesc).ToString & " " & TblSelArtRow("Col" & CliForLingua).ToString, SelI)
                ListViewArt.Items.Add(LVitem)                    ' accoda testo e aggiunge l'Item a ListView
                LVitem.SubItems.Add(TblSelArtRow("ModID").ToString)
                LVitem.SubItems.Add(TblSelArtRow("MisID").ToString)
                LVitem.SubItems.Add(TblSelArtRow("ColID").ToString)
                LVitem.SubItems.Add(TblSelArtRow("Gruppo").ToString)
                SelI += 1
            End If
        Next

        ' Counts every fetched row, including those not visible for sale. The function can return
        ' True with an empty list.
        If DsOrdini1.SelArt.Rows.Count = 0 Then                 ' se non trova, esce con messaggio
            MsgBox("no results")
            CercaSubArt = False
        Else
            CercaSubArt = True
        End If

    End Function

#End Region

    ' BackgroundWorker1_DoWork(): carica immagini articoli
    ' ====================================================
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim Args() As Object = CType(e.Argument, Object())
        Dim MyAL As ArrayList = CType(Args(0), ArrayList)
        Dim SelArtCopy As DataTable = CType(Args(1), DataTable)
        ' One placeholder bitmap is loaded once and passed for every article.
        Dim Img As Bitmap = Bitmap.FromFile(NoBild)

        Dim TabSelArtRow As DataRow
        For Each ItemString As String In MyAL
            Dim item() As String = ItemString.Split("|"c)

            ' Returns Nothing if the key is not in the copy of SelArt.
            TabSelArtRow = SelArtCopy.Rows.Find(New Object() {item(0), item(1), item(2), item(3)})

            LoadIco(TabSelArtRow, Img)      ' carica 1 immagine 

        Next
        MyAL = Nothing                      ' libera MyAL (sara' re-istanziata al prossimo giro)
    End Sub

#End Region

End Class
