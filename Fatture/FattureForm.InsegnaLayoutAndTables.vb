' Picks which "insegna" (first field of an entry) and which layout the invoice form uses, and
' keeps that choice in the current document row. It also sets the control enable states for
' browsing and for editing, binds combos by language, loads the lookup tables, and checks client
' data for electronic invoices. Insegna entries are read from one "|"-separated string of
' "insegna;layout[;operator]" items. LoadInsegnaLayout and GetCurrentInsegnaLayout turn those
' items into the shared CurrInsegna, CurrLayout and CurrInsegnaBanca values. The combo handler and
' Modify_LayoutInsegna store them in the LayoutInsegna column, and SetCurrInsegnaLayout parses
' that column back. Client checks either show dialogs or, when isFattDiretta is set, add prefixed
' text to msgBlocco and msgAvviso.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO

Imports Taltavel
Imports ClsFatture
Imports ClsContab
Imports Taltavel.ClsEmailSender

Imports vb = Microsoft.VisualBasic

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region "Insegna Layout"

    ''' <summary>
    ''' Reads per-company settings, whose keys are suffixed with Cfg.GetDittaKeyNbr. When insegne
    ''' are enabled it fills ComboInsegnaLayout and ImageListInsegna in the same order, so the combo
    ''' index can pick the logo. The starting insegna is chosen first by the Windows user name in
    ''' the operator field, then by the company standard insegna.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        Dim DittaKey As String = Cfg.GetDittaKeyNbr
        ' CurrLayout starts with the configured layout and keeps it when no insegna entry matches
        ' later, because GetCurrentInsegnaLayout only overwrites it on a match.
        CurrLayout = Cfg.ReadCfg("ElrirenLayout" + DittaKey)
        InsegnaLayoutEnabled = CBool(Cfg.ReadCfg("EnableInsegnaLayout" + DittaKey))
        InsegnaLayoutFromCliente = CBool(Cfg.ReadCfg("InsegnaLayoutFromCliente"))
        Dim InsegnaStandard As String = Cfg.ReadCfg("InsegnaStandard" + DittaKey)

        If InsegnaLayoutEnabled Then
            ' Carica le Insegne iniziali
            Dim PicturePath As String = Cfg.ReadCfg("PicturePath") + "\Logo" + DittaKey + "\"
            InsegnaLayoutCombinaz = Ctl.CtlRead("StrInsegnaLayoutCombinaz")
            InsegnaLayoutBanche = Ctl.CtlRead("StrInsegnaLayoutBanche")

            If InsegnaLayoutCombinaz <> Nothing Then
                Dim readInsegne As String = CStr(InsegnaLayoutCombinaz)
                ' Example: "A;universal;op1|B;woodcarvings" adds combo items A and B; only the
                ' first field of each entry is shown.
                Dim InsegneValue() As String = readInsegne.Split("|")
                For x As Integer = 0 To InsegneValue.Length - 1
                    Dim pair() As String = InsegneValue(x).Split(";")
                    ' Each entry adds one combo item and one image in the same order; the
                    ' SelectedIndexChanged handler depends on that alignment to show the right
                    ' logo.
                    If pair(0) IsNot Nothing Then
                        ComboInsegnaLayout.Items.Add(pair(0))
                        ' Example: insegna A with company key 2 gives
                        ' PicturePath\Logo2\LogoInsegnaA.jpg.
                        Dim LogoInsegnaFilename As String = PicturePath + "LogoInsegna" + pair(0) + ".jpg"
                        If File.Exists(LogoInsegnaFilename) Then
                            ImageListInsegna.Images.Add(Image.FromFile(LogoInsegnaFilename))
                        Else
                            ' A missing logo file still adds the NoBild image, so the image list
                            ' stays aligned with the combo.
                            ImageListInsegna.Images.Add(Image.FromFile(NoBild))
                        End If
                    End If
                Next
            End If

            ' Individua l'insegna appropriata e i relativi dati
            GetCurrentInsegnaLayout("", Environment.UserName)

            ' Used only when no entry lists the current user as operator; the standard insegna is
            ' then matched by its first field.
            If CurrInsegna = "" AndAlso InsegnaStandard <> "" Then
                ' Setta insegna standard della Ditta per il tipo di documento corrente
                GetCurrentInsegnaLayout(InsegnaStandard, "")
            End If

            ' Effettua l'assegnazione iniziale dei layout
            If CurrInsegna <> "" Then
                ' Kept so SetupControlsEndEdit can reselect it after every edit. Setting
                ' SelectedIndex raises the handler when the index changes, and the handler loads
                ' the logo and applies the layout.
                InitialInsegnaLayout = CurrInsegna
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            End If
        Else
            ' Without insegne the configured layout itself is what SetupControlsEndEdit restores,
            ' and the combo stays disabled.
            InitialInsegnaLayout = CurrLayout
            ComboInsegnaLayout.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Scans every entry and matches it either by insegna name or, case-insensitively, by operator
    ''' (third field). There is no early exit, so the last matching entry wins. A match sets
    ''' CurrInsegna and CurrLayout, and also CurrInsegnaBanca when a bank list exists. With no match
    ''' CurrInsegna ends empty, while CurrLayout and CurrInsegnaBanca keep their earlier values.
    ''' Example: user OP1 and entry "B;woodcarvings;op1" give B and woodcarvings.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)
        ' Individua l'insegna appropriata e i relativi dati
        CurrInsegna = "" ' setta Valori di Default di CurrInsegna e CurrLayout
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim readInsegne As String = CStr(InsegnaLayoutCombinaz)
            Dim InsegneValue() As String = readInsegne.Split("|")
            Dim BancheLista() As String = Nothing
            If InsegnaLayoutBanche IsNot Nothing Then
                BancheLista = CStr(InsegnaLayoutBanche).Split("|")
            End If
            For x As Integer = 0 To InsegneValue.Length - 1
                Dim Layouts() As String = InsegneValue(x).Split(";")
                ' Callers pass only one criterion; an empty string switches that test off. A name
                ' match also needs a layout field.
                If (SelectedInsegna <> "" AndAlso Layouts.Length > 1 AndAlso Layouts(0) = SelectedInsegna) _
                OrElse (SelectedOperatore <> "" AndAlso Layouts.Length > 2 AndAlso Layouts(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = Layouts(0)
                    CurrLayout = Layouts(1)
                    If BancheLista IsNot Nothing Then
                        ' The bank list is positional: bank entry x belongs to insegna entry x.
                        CurrInsegnaBanca = BancheLista(x)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' On a selection it shows the logo at the same index, reloads the insegna data from the combo
    ''' text and reconfigures the controls. On deselection (-1) it only clears the logo, and
    ''' CurrInsegna and CurrLayout keep their values. In both cases the result is then written into
    ''' the current main row.
    ''' </summary>
    Private Sub ComboInsegnaLayout_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboInsegnaLayout.SelectedIndexChanged
        If ComboInsegnaLayout.SelectedIndex > -1 Then
            pibLogoInsegna.Image = ImageListInsegna.Images.Item(ComboInsegnaLayout.SelectedIndex)
            ' Passing the combo text as the insegna, with no operator, lets the name match decide
            ' CurrLayout and the bank.
            GetCurrentInsegnaLayout(ComboInsegnaLayout.Text, "")
            SetupControlsAccordingLayout()
        Else
            pibLogoInsegna.Image = Nothing
        End If
        ' Modifica la Tabella Principale
        Modify_LayoutInsegna()
    End Sub

    ''' <summary>
    ''' Parses a stored LayoutInsegna value, the reverse of Modify_LayoutInsegna. "A;universal" sets
    ''' both the insegna and the layout. A single value such as "universal" sets only the layout and
    ''' clears the combo. A value with three or more parts changes nothing.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        ' Imposta la corretta insegna per il caricamento, e l'eventuale ricerca, del documento
        Dim val As String() = LayoutInsegnaValue.Split(";")
        If val.Length = 2 Then
            CurrLayout = val(1)
            If InsegnaLayoutEnabled Then
                CurrInsegna = val(0)
                ' Changing the index raises the handler, which reruns GetCurrentInsegnaLayout and
                ' Modify_LayoutInsegna before the controls are set up again.
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            Else
                ' With insegne disabled the insegna part is ignored and only the layout part is
                ' applied.
                ComboInsegnaLayout.SelectedIndex = -1
            End If
            SetupControlsAccordingLayout()
        ElseIf val.Length = 1 Then
            ' serve x documenti già definiti pre-versione Insegne
            CurrLayout = val(0)
            SetupControlsAccordingLayout()
            ComboInsegnaLayout.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Applies a client's insegna code to the document when it differs from CurrInsegna and both
    ''' feature flags are on. It takes the first entry whose first field equals the code, updates
    ''' CurrInsegna and CurrLayout, selects the combo item (raising the handler) and tells the user.
    ''' If no entry matches, nothing changes and no message appears.
    ''' </summary>
    Private Sub SetCurrLayout(Insegna As String)
        ' Setta CurrLayout se esiste un layout associato al codice insegna passato come argomento
        If Insegna <> CurrInsegna Then
            If InsegnaLayoutFromCliente AndAlso InsegnaLayoutEnabled AndAlso InsegnaLayoutCombinaz IsNot Nothing Then
                ' Imposta l'Insegna del Documento in base all'Insegna Cliente
                Dim readInsegne As String = CStr(InsegnaLayoutCombinaz)
                Dim InsegneValue() As String = readInsegne.Split("|")
                For x As Integer = 0 To InsegneValue.Length - 1
                    Dim pair() As String = InsegneValue(x).Split(";")
                    ' An entry without a layout field is not taken even when its name matches.
                    If pair.Length > 1 And pair(0) = Insegna Then
                        CurrInsegna = pair(0)
                        CurrLayout = pair(1)
                        ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
                        MessageBox.Show("Das Firmenschild wurde gemäß Kunden-Firmenschild geändert",
                                        "Neues Dokument", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Leaves after the first match, so the user sees only one notice.
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes "insegna;layout", or just the layout when CurrInsegna is empty, into the
    ''' LayoutInsegna column of the row current in bmTblMain. This happens only in edit-input mode
    ''' with insegne enabled. Example: CurrInsegna "A" and CurrLayout "universal" give
    ''' "A;universal", the format SetCurrInsegnaLayout parses.
    ''' </summary>
    Private Sub Modify_LayoutInsegna()
        If InsegnaLayoutEnabled AndAlso IsInEditInputMode Then
            ' si applica solo se nella tabella principale è già stato caricato un record
            Dim CurrValue As String = ""
            Dim NewValue As String = ""
            Dim drMain As DataRowView = bmTblMain.Current
            Dim drNewRow As DataRow = drMain.Row
            CurrValue = drNewRow.Item("LayoutInsegna")
            If CurrInsegna = "" Then
                NewValue = CurrLayout
            Else
                NewValue = CurrInsegna & ";" & CurrLayout
            End If
            ' The column is assigned only when the value differs, so reselecting the same insegna
            ' leaves the row unchanged.
            If NewValue <> CurrValue Then
                ' aggiorna la colonna current
                drNewRow.Item("LayoutInsegna") = NewValue
            End If
        End If
    End Sub
#End Region

#Region "Intrastat 2010"

    ''' <summary>
    ''' Runs only while StrIntraPeriodicitaCess has no stored value. Each older setting is copied
    ''' into the new key at the same array position, otherwise a default is used. Empty results are
    ''' not written. Afterwards the instructions are shown.
    ''' </summary>
    Private Sub InitIntrastat2010()
        ' The two empty names keep this array aligned with StrIntraList2010, so positions 3 and 4
        ' only ever receive default values.
        Dim StrIntraList() As String = {"StrIntraPeriodo", "StrIntraProvOrigine", "StrIntraUltimaStampa", "", ""}
        Dim StrIntraNomeComb As String = ""
        ' Only the "woodcarvings" layout gets a default for StrIntraNomCombCess; for other layouts
        ' it stays empty and is not written.
        If CurrLayout = "woodcarvings" Then
            StrIntraNomeComb = "44201900"
        End If
        Dim StrIntraList2010() As String = {"StrIntraPeriodicitaCess", "StrIntraProvCess", "StrIntraCessUltimaDich", "StrIntraNomCombCess", "StrIntraTransazCess"}
        Dim StrIntraValue2010() As String = {"Trimestrale", "BZ", "", StrIntraNomeComb, "1 vendita-acquisto"}
        If CStr(Ctl.CtlRead("StrIntraPeriodicitaCess")) Is Nothing Then
            ' Aggiorna le colonne @cess
            For x As Int16 = 0 To StrIntraList.Length - 1
                If StrIntraList(x) <> "" Then
                    Dim str As String = Ctl.CtlRead(StrIntraList(x))
                    If str IsNot Nothing Then
                        ' Example: a stored period "M" becomes "Mensile", "T" or "A" becomes
                        ' "Trimestrale", and any other value is copied unchanged.
                        If StrIntraList(x) = "StrIntraPeriodo" And str = "M" Then
                            str = "Mensile"
                        ElseIf StrIntraList(x) = "StrIntraPeriodo" And (str = "T" Or str = "A") Then
                            str = "Trimestrale"
                        End If
                        StrIntraValue2010(x) = str
                    End If
                End If

                ' The default for StrIntraCessUltimaDich is empty, so that key is written only
                ' when the older last-print value existed.
                If StrIntraValue2010(x) <> "" Then
                    Ctl.CtlUpdate(StrIntraList2010(x), StrIntraValue2010(x))
                End If
            Next
            ' The text is split on "|": part 0 is the message body and part 1 the caption, so it
            ' must contain at least one "|".
            Dim curMsg As String() = BelvevikMsg.Intra2010Istruzioni.Split("|")
            MessageBox.Show(curMsg(0), curMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Hides all five menus first, then shows four of them for level "standard" or "enterprise". At
    ''' those levels only, option substrings turn on the electronic-invoice menu and flag and the
    ''' automatic-invoice flag. Any other level leaves every menu hidden and both flags unchanged.
    ''' </summary>
    Private Sub ApplyPackageLicenseSettings()
        ' Menù Statistiche - Contabilità Fatture - F.da Bolla - F.Auto - P.Auto - F.Elettronica
        MenuStatFatture.Visible = False
        MenuContabFatture.Visible = False
        MenuFattDaBolla.Visible = False
        MenuProformaDaBolla.Visible = False
        MenuFatturaElettronica.Visible = False

        Dim level As String = Cfg.GetPkgLevel(PKGNAME)
        Dim options As String = Cfg.GetOptions(PKGNAME)

        If level = "standard" Or level = "enterprise" Then
            MenuStatFatture.Visible = True
            MenuContabFatture.Visible = True
            MenuFattDaBolla.Visible = True
            MenuProformaDaBolla.Visible = True
            ' IndexOf is a substring test, so any option text containing the name enables the
            ' feature.
            If options.IndexOf("FatturaElettronica") > -1 Then
                MenuFatturaElettronica.Visible = True
                isFatturaElettronica = True
            End If
            If options.IndexOf("FatturaAutomatica") > -1 Then
                isFatturaAutomatica = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' State True sets up editing (document groups on, insegna group off); False sets up browsing
    ''' (main grid on, options group in front). Four controls get fixed values on every call before
    ''' the state rules run. The final edit-mode block decides GroupOptions and GroupInsegna and
    ''' overrides the earlier GroupInsegna value.
    ''' </summary>
    Private Sub SetupControlsEnableState(ByVal State As Boolean)
        ToolBarButton1.Enabled = False
        ComboPagamID.Enabled = True
        GroupProvvig.Visible = False
        txbOSS.Enabled = False

        DataGridFatture.Enabled = State
        GroupInsegna.Enabled = Not State
        GroupSelArt.Enabled = State
        GroupFattura.Enabled = State
        GroupSpedizione.Enabled = State
        GroupIntra.Enabled = State
        DataGridFattureDetail.Enabled = State
        ComboCodiceIva.Enabled = State
        ToolBarButton10.Enabled = State
        ' The discount box can be edited only when ScontoActive has a value.
        If ScontoActive <> Nothing Then
            txbSconto.Enabled = State
        Else
            txbSconto.Enabled = False
        End If
        If IsScadenze Then
            GroupScadenze.Enabled = True
        Else
            GroupScadenze.Enabled = False
        End If

        If State Then
            GroupSpedizione.BringToFront()
            GroupOptions.SendToBack()

            ' In input mode the main grid is locked. Detail editing stays open only if
            ' ToolBarButton3 is enabled or ToolBarButton13 is pushed, shown by yellow alternating
            ' rows; otherwise detail, discount, VAT, payment and due-date controls are disabled.
            If IsInEditInputMode Then
                ' As soon as first row gets appended..
                DataGridFatture.Enabled = False

                If ToolBarButton3.Enabled Or ToolBarButton13.Pushed Then
                    DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.LightGoldenrodYellow
                Else
                    GroupSelArt.Enabled = False
                    txbSconto.Enabled = False
                    ComboCodiceIva.Enabled = False
                    DataGridFattureDetail.Enabled = False
                    ComboPagamID.Enabled = False
                    GroupScadenze.Enabled = False
                End If
            End If

            If Not IsIntraStat Then
                GroupIntra.Enabled = False
            End If

            ' Initial focus follows the layout: the operator combo for "universal", the group
            ' combo for all others.
            If CurrLayout = "universal" Then
                ComboOperatore.Focus()
            Else
                ComboGruppo.Focus()
            End If
        Else
            DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.White
            DataGridFatture.BringToFront()
            GroupOptions.BringToFront()
            CheckAnnoPrec.Checked = False
        End If

        ' Outside edit mode buttons 2 and 3 are disabled, which also affects the ToolBarButton3
        ' test on the next call.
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
            ToolBarButton2.Enabled = False
            ToolBarButton3.Enabled = False
        End If
    End Sub

    Private Sub SetupMainButState(ByVal State As Boolean)
        MenuNewMain.Enabled = State
        MenuStampa.Enabled = State
        MenuEdit.Enabled = State
    End Sub

    ''' <summary>
    ''' Switches to document selection: the main menus go off and the controls take the browse
    ''' state. Because SetupControlsEnableState(False) disables the main grid, the grid is
    ''' re-enabled afterwards and focused so a document can be picked.
    ''' </summary>
    Private Sub SetupControlsBeginEdit()
        SetupMainButState(False)
        SetupControlsEnableState(False)
        DataGridFatture.Enabled = True
        SetScrollBarEnable(DataGridFatture)
        DataGridFatture.Focus()
        txbDocNum.ReadOnly = True
        ' fatture elettroniche
        ProformaToFattura = False
    End Sub

    ''' <summary>
    ''' When input ends inside edit mode, it returns to selection mode, scrolls to the current main
    ''' row and clears tables with False. Otherwise it leaves editing completely, clears tables with
    ''' True and restores the main menus. Both paths reset labels and flags, restore the initial
    ''' insegna or layout, and clear the error marks.
    ''' </summary>
    Private Sub SetupControlsEndEdit()
        If IsInEditMode AndAlso IsInEditInputMode Then
            ' Torna alla modalita scelta
            IsInEditInputMode = False
            SetupControlsBeginEdit()
            DataGridFatture.ScrollToRow(bmTblMain.Position)
            ClearFattureTables(False)
        Else
            ClearFattureTables(True)
            SetupControlsEnableState(False)
            SetupMainButState(True)
            txbDocNum.ReadOnly = False
            CheckCliente.Checked = False
        End If
        CheckPrezziA1.Checked = False
        LinkLabCliente.Text = ""
        labDocTipo.Text = ""
        DataGridFattureDetail.CaptionText = ""
        ProformaToFattura = False
        ToolBarButton13.Pushed = False

        ' With insegne, reselecting the combo raises the handler that reapplies the layout, if the
        ' index changes. Without insegne the layout is restored and applied directly.
        If InsegnaLayoutEnabled Then
            ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(InitialInsegnaLayout)
        Else
            CurrLayout = InitialInsegnaLayout
            SetupControlsAccordingLayout()
        End If

        ErrorProvider1.SetError(txbDocNum, "")
        ErrorProvider1.SetError(txbDocData, "")
    End Sub

    ''' <summary>
    ''' The language suffix chooses the "all" labels ("Ita", "Deu", anything else English) and the
    ''' bound columns; for example "Deu" binds DescDeu and GrupDeu. TblProdCat gets one row per
    ''' distinct Prod value plus the "all categories" row, and that row is selected.
    ''' </summary>
    Private Sub SetComboDispMember(ByVal Lingua As String)
        ' Imposta il ComboBox di selezione articoli basato sulla scelta di lingua ITA,DEU,ENG
        ' aggiorna il menu con la lingua scelta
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

        ComboPagamID.DisplayMember = "Desc" & Lingua
        ComboPorto.DisplayMember = "Desc" & Lingua
        ' Initialize Combo Boxes
        TblProdCat = New DataTable
        TblProdCat.Columns.Add("Prod", Type.GetType("System.String"))
        TblProdCat.PrimaryKey = New DataColumn() {TblProdCat.Columns("Prod")}

        Dim newRow1 As DataRow
        newRow1 = TblProdCat.NewRow
        newRow1("Prod") = AllCategorie
        TblProdCat.Rows.Add(newRow1)
        For Each rowGruppo As DataRow In DsFatture1.TabArtGruppi.Rows
            ' The lookup uses the primary key, so a product name shared by several groups is added
            ' only once.
            If TblProdCat.Rows.Find(rowGruppo.Item("Prod" + Lingua)) Is Nothing Then
                Dim newRow As DataRow = TblProdCat.NewRow
                newRow("Prod") = rowGruppo.Item("Prod" + Lingua)
                TblProdCat.Rows.Add(newRow)
            End If
        Next

        ' True only while the combo DataSource assignments run, since binding a DataSource can
        ' raise selection events.
        IsLoadingGruppo = True
        ' Popolamento della ComboBox
        TblProdCat.DefaultView.Sort = "Prod"
        ComboProdCat.DisplayMember = "Prod"
        ComboProdCat.ValueMember = "Prod"
        ComboProdCat.DataSource = TblProdCat
        ComboProdCat.SelectedIndex = ComboProdCat.FindStringExact(AllCategorie)

        ' Popolamento della ComboBox1
        DataViewGruppi.Sort = "Grup" + Lingua
        ComboGruppo.DisplayMember = "Grup" + Lingua
        ComboGruppo.ValueMember = "ID"
        ComboGruppo.DataSource = DataViewGruppi

        IsLoadingGruppo = False

        ' imposta il menù Tipologia IVA
        ComboCodiceIva.ValueMember = "ID"
        ComboCodiceIva.SelectedIndex = -1

        ' This combo uses VarCulture rather than the Lingua argument.
        ComboTipoRic.DisplayMember = "Desc" & VarCulture
    End Sub

    ''' <summary>
    ''' Adds a placeholder client row (ID 0, "-") and opens SqlConn once for all fills and the
    ''' nations reader; Finally closes it. It returns False only when the error text contains
    ''' "NaturaIva" after index 1 and isContabilizza is set. Any other exception is shown, and True
    ''' is still returned.
    ''' </summary>
    Private Function LoadTables() As Boolean
        ' aggiunge il record vuoto
        Dim dr As DataRow = DsFatture1.SelCliPool.NewRow
        dr.Item("ID") = 0
        dr.Item("RagioneSoc") = "-"
        DsFatture1.SelCliPool.Rows.Add(dr)

        SqlConn.Open()
        Try
            If IsDistributor Then
                ' altera la query in modo da prendere solo i clienti potenziali
                SqlSelectCommand20.CommandText = SqlSelectCommand20.CommandText.Substring(0, SqlSelectCommand20.CommandText.IndexOf("WHERE")) & " WHERE (ID = @ID)"
                SqlSelectCommand20.Parameters.Add("@ID", SqlDbType.Int)
            Else
                daSelCliPool.Fill(DsFatture1.SelCliPool)
            End If

            ' riempe le tabelle
            daTabArtGruppi.Fill(DsFatture1, "TabArtGruppi")
            daBanche.Fill(DsFatture1, "TabBanche")
            daTabRicevute.Fill(DsFatture1, "TabRicevute")
            daOperatori.Fill(DsFatture1, "TabOperatori")
            daVettori.Fill(DsFatture1, "TabVettori")
            daAgenti.Fill(DsFatture1, "TabAgenti")
            TabPagamentiTableAdapter1.Fill(DsFatture1.TabPagamenti)

            daTabPorto.Fill(DsFatture1, "TabPorto")
            daTabCauParti.Fill(DsFatture1.TabCauParti)
            daCodiciEU.Fill(DsFatture1.TabNazioni)
            Dim connX As New SqlConnection
            ' Uses the second entry of the package connection list; an empty entry falls back to
            ' the main connection string.
            Dim ConnStr As String = Cfg.CurrentConnections(PKGNAME)(1) ' la tabella Codes è in Calvalin
            If ConnStr = "" Then
                connX.ConnectionString = SqlConn.ConnectionString
            Else
                connX.ConnectionString = ConnStr
            End If
            SqlSelectCommand14.Connection = connX
            daTabIva.Fill(DsFatture1.TabIva)
            daTabAttribConti.Fill(DsFatture1.TabAttribConti)

            ' popola il menu a tendina delle Nazioni di spedizione
            ComboSpedNaz.Items.Add("")
            ' hashNazioni maps each description shown in ComboSpedNaz to its trimmed NazioneID,
            ' and the leading "" item means no country. Hashtable.Add throws on a repeated
            ' description, which lands in the Catch below.
            hashNazioni = New Hashtable
            Dim sqlNaz As String = "SELECT NazioneID, DescInternaz FROM TabNazioni ORDER BY DescInternaz"
            Dim cmdNaz As New SqlCommand(sqlNaz, SqlConn)
            Dim ReadNaz As SqlDataReader = cmdNaz.ExecuteReader()
            While ReadNaz.Read()
                ComboSpedNaz.Items.Add(CStr(ReadNaz.Item("DescInternaz")))
                hashNazioni.Add(CStr(ReadNaz.Item("DescInternaz")), CStr(ReadNaz.Item("NazioneID")).Trim)
            End While
            ReadNaz.Close()

        Catch excdb As Exception
            Dim strAdd As String = ""
            If excdb.Message.IndexOf("NaturaIva") > 1 And isContabilizza Then
                strAdd = vbNewLine & "Fehler in der MwSt. Tabelle: möglicherweise wurde Brinevan nicht aktualisiert!" & vbNewLine & "Programm kann nicht geöffnet werden."
                MessageBox.Show(excdb.Message & strAdd, "Lade MwSt. Tabelle", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End If
            MsgBox(excdb.Message)

        Finally
            SqlConn.Close()
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Combines two checks. Client e-invoice data is checked only when the first Clienti row has
    ''' the document's CliID. Row totals are checked against the taxable total when prices include
    ''' VAT. The totals check runs first inside AndAlso, so it executes even after a failed client
    ''' check.
    ''' </summary>
    Private Function ChkSalvaFatturaFE_PrezziIvati(drMain As DataRowView) As Boolean
        ' Chk ivati, ivati nazionali, non ivati, ritenuta
        Dim ret As Boolean = True
        Dim CliForID As Integer = drMain("CliID")
        ' fatture elettroniche
        If isFatturaElettronica Then
            ' prende la prima row della tabella che dovrebbe essere quella del cliente
            If DsFatture1.Clienti.Rows.Count > 0 Then
                Dim drCF As DataRow = DsFatture1.Clienti.Rows(0)
                If drCF("ID") = CliForID Then
                    ret = ChkCli4FatturaElettronica(drCF)
                End If
            End If
        End If

        If IsPrezziIvati Then
            ret = ChkTotRigheConTotImponibile(drMain) AndAlso ret
        End If

        Return ret
    End Function


    ''' <summary>
    ''' Loads Clienti for CliForID and returns the first row, or Nothing when no row is found. It
    ''' also loads pool data, through GetPoolCliRow for distributors or SelectPoolClienti otherwise,
    ''' and runs the e-invoice check except for type "FATRIC". On an exception the IDs are queued in
    ''' msgBlocco for direct invoicing or shown in a box.
    ''' </summary>
    Private Function GetCliRow(ByVal CliForID As Integer, PoolCliID As Integer) As DataRow
        ' Disabled first so the button stays off when no row is found or the query fails.
        butAnaSpedizione.Enabled = False

        Dim drCF As DataRow = Nothing
        Try
            SqlSelectCommand1.Parameters.Item(0).Value = CliForID
            daClienti.Fill(DsFatture1.Clienti)

            If DsFatture1.Clienti.Rows.Count > 0 Then
                ' prende la prima row della tabella che dovrebbe essere quella del cliente
                drCF = DsFatture1.Clienti.Rows(0)
                IsCliWithPool = False
                If IsDistributor Then
                    ' tabella distributore:
                    GetPoolCliRow(PoolCliID)
                Else
                    ' tabella secondaria
                    SelectPoolClienti(drCF)
                End If
                ' Needs a non-empty SpedNome that does not start with "pool#" before the shipping
                ' button is enabled.
                If drCF("SpedNome") IsNot DBNull.Value AndAlso CStr(drCF("SpedNome")) <> "" AndAlso Not CStr(drCF("SpedNome")).StartsWith("pool#") Then
                    butAnaSpedizione.Enabled = True
                End If

                ' fatture elettroniche
                If isFatturaElettronica AndAlso TipoFatturaID <> "FATRIC" Then ' note di credito/debito x non bloccare doc
                    ChkCli4FatturaElettronica(drCF)
                End If
            End If

        Catch excdb As Exception
            Dim txt As String = "CliForID=" & CliForID.ToString & ", PoolCliID=" & PoolCliID.ToString & ", "
            If isFattDiretta Then
                msgBlocco.Add("! " & txt)
            Else
                MsgBox(txt & vbNewLine & vbNewLine & excdb.Message)
            End If
        End Try
        Return drCF
    End Function

    ''' <summary>
    ''' Blocking errors go into msg(0) and optional warnings into msgAvv(0), each joined with
    ''' newlines. A Piva starting "IT" needs CliForSiglaID or EmailPEC. A Piva starting "PRIVAT"
    ''' needs names, and a CodFiscale when Nazione is "ITALIA". Every client needs address data. It
    ''' returns False only when blocking errors exist; warnings alone still return True.
    ''' </summary>
    Private Function ChkCli4FatturaElettronica(ByVal drCF As DataRow) As Boolean
        Dim msg(1) As String                            ' msg(0)=errori ; msg(1)=titolo
        msg(0) = "" : msg(1) = "Kontrolle der Kundenstammdaten für die elektronische Rechnung"
        Dim msgAvv(1) As String                         ' msgAvv(0)=avvisi facoltativi ; msgAvv(1)=titolo
        msgAvv(0) = "" : msgAvv(1) = "Kontrolle der Kundenstammdaten für die elektronische Rechnung"
        Dim country As String = drCF("Piva")
        ' The "IT" test is case-sensitive, while the "PRIVAT" test below ignores case.
        If country.StartsWith("IT") Then
            ' DITTE - Verifica Piva, Partita IVA: Uff.per i Codice Destinatario
            If isDbNullOrEmpty(drCF, {"CliForSiglaID"}) And isDbNullOrEmpty(drCF, {"EmailPEC"}) Then
                ' se vuoto: segnala al cliente che c'è questo errore e gli do modo di verificarlo
                If msg(0) <> "" Then msg(0) &= vbNewLine
                msg(0) &= "Bei italienischen Firmenkunden muss ""Codice Destinatario"" oder ""PEC Emailadresse"" angeben werden." & vbNewLine & "(Rechnung kann so nicht erstellt/geändert werden)."
            End If
        Else
            If country.ToUpper.StartsWith("PRIVAT") Then
                ' PRIVATI - Verifica Cognome, Nome
                If isDbNullOrEmpty(drCF, {"Cognome", "Nome"}) Then
                    ' Example: a company description of two words such as "Alpha Beta" yields only
                    ' a warning; a single word yields a blocking error.
                    Dim wrds() As String = CStr(drCF("RagioneSoc")).Trim.Split(" ")
                    If wrds.Length > 1 Then
                        If msgAvv(0) <> "" Then msgAvv(0) &= vbNewLine
                        msgAvv(0) &= "Bei Privatekunden muss Vorname und Nachname angeben werden." & vbNewLine & "Vor- und Nachname werden aus der Firmenbeschreibung gewonnen."
                    Else
                        If msg(0) <> "" Then msg(0) &= vbNewLine
                        msg(0) &= "Bei privaten Kunden muss der Vorname und Nachname angeben werden." & vbNewLine & "(Rechnung kann so nicht erstellt/geändert werden)."
                    End If
                End If
                If drCF("Nazione") IsNot DBNull.Value AndAlso CStr(drCF("Nazione")) = "ITALIA" Then
                    ' Verifica Codice Fiscale
                    If isDbNullOrEmpty(drCF, {"CodFiscale"}) Then
                        If msg(0) <> "" Then msg(0) &= vbNewLine
                        msg(0) &= "Bei privaten italienischen Kunden muss der Steuerkodex (codice fiscale) angegeben werden." & vbNewLine & "(Rechnung kann so nicht erstellt/geändert werden)."
                    End If
                End If
            End If
        End If

        ' Verifica indirizzo
        If isDbNullOrEmpty(drCF, {"Indirizzo", "Cap", "Localita", "Nazione"}) Then
            If msg(0) <> "" Then msg(0) &= vbNewLine
            msg(0) &= "Für die elektronische Rechnung sind Adresse, Postleitzahl, Stadt und Land des Kunden erfordert." & vbNewLine & "(Rechnung kann so nicht erstellt/geändert werden)."
        End If

        If msgAvv(0) <> "" Then
            If isFattDiretta Then
                ' For direct invoicing the warning is queued on one line with a "? " prefix, each
                ' ". " line break becoming ": "; blocking errors get "! ".
                msgAvviso.Add("? " & msgAvv(0).Replace("." & vbNewLine, ": "))
            Else
                MessageBox.Show(msgAvv(0), msgAvv(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        If msg(0) <> "" Then
            If isFattDiretta Then
                msgBlocco.Add("! " & msg(0))
            Else
                MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        Else
            Return True
        End If
    End Function

End Class
