' Sets up the document form: it reads the shop-sign (insegna) and layout settings, switches
' controls between browse, edit and input states, loads lookup tables, and prepares
' customer-dependent values such as language, price list, currency factor, discount and price
' formats. The insegna list is one string of "Insegna;Layout;Operatore" entries joined by "|".
' LoadInsegnaLayout, GetCurrentInsegnaLayout, SetCurrInsegnaLayout and SetCurrLayout each read or
' set the shared CurrInsegna and CurrLayout. Modify_LayoutInsegna writes them back to the current
' document row. GetCliRow must run before InitCliValues, because the pool-customer view it filters
' supplies the pool price list.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    '________________________________________________________________(#_SubLoadCfg#)
#Region " Load Cfg: global values and LoadConfig "
    '
    Private Sub LoadInsegnaLayout()
        '
        ' modifica per gestione layout per insegna:
        '
        Dim KeyNbr As String = Cfg.GetDittaKeyNbr
        ' The default layout is read per company: the company key number is appended to the
        ' setting name.
        CurrLayout = Cfg.ReadCfg("ElrirenLayout" & KeyNbr)
        '
        InsegnaLayoutEnabled = Cfg.ReadCfg("EnableInsegnaLayout" & KeyNbr)
        ' This flag is read without the company suffix, so it applies to every company.
        InsegnaLayoutFromCliente = Cfg.ReadCfg("InsegnaLayoutFromCliente")
        '
        Dim StdInsegna As String = Cfg.ReadCfg("InsegnaStandard" & KeyNbr)
        '
        ' Insegna Layout enabled
        '
        If InsegnaLayoutEnabled = True Then
            ' For example, PicturePath "P" and key "1" give the folder "P\Logo1\", and sign "A"
            ' then uses "P\Logo1\LogoInsegnaA.jpg".
            Dim Logopath As String = Cfg.ReadCfg("PicturePath") & "\Logo" & KeyNbr & "\"
            ' 
            ' Leggi ID dell'ultimo utente connesso per leggere l'ultima Insegna utilizzata
            InsegnaLayoutCombinaz = Ctl.CtlRead("StrInsegnaLayoutCombinaz")
            ' 
            ' carica in combo box dati che contiene elenco delle insegne con layout
            '
            If InsegnaLayoutCombinaz <> Nothing Then
                ' Each entry between "|" describes one sign, and the first ";" field is its name.
                Dim aInsLayComb() As String = CType(InsegnaLayoutCombinaz, String).Split("|")
                For i As Integer = 0 To aInsLayComb.Length - 1
                    Dim Insegna() As String = aInsLayComb(i).Split(";")
                    If Insegna(0) IsNot Nothing Then
                        ' One image is added for each combo item, in the same order, so a combo
                        ' index also selects that sign's logo in ImageListInsegna.
                        ComboInsegnaLayout.Items.Add(Insegna(0))
                        Dim BildFile As String = Logopath & "LogoInsegna" & Insegna(0) & ".jpg"
                        If File.Exists(BildFile) Then
                            ImageListInsegna.Images.Add(Image.FromFile(BildFile))
                        Else
                            ' When a sign has no logo file, the NoBild picture is added instead,
                            ' so the two lists keep the same indexes.
                            ImageListInsegna.Images.Add(Image.FromFile(NoBild))
                        End If
                    End If
                Next
            End If
            '
            ' prende valore INSEGNA per ultimo utente connesso
            '
            GetCurrentInsegnaLayout("", System.Environment.UserName)
            '
            ' standard
            If CurrInsegna = "" And StdInsegna <> "" Then
                ' If no entry matches the Windows user, the configured standard sign is looked up
                ' by name instead.
                GetCurrentInsegnaLayout(StdInsegna, "")
            End If
            '
            ' combo in load form a CurrInsegna
            '--------------
            If CurrInsegna <> "" Then
                ' The starting sign is remembered so that SetupControlsEndEdit can reselect it
                ' when editing ends.
                InitialInsegnaLayout = CurrInsegna
                ' Setting SelectedIndex raises SelectedIndexChanged, which shows the logo and
                ' applies the layout. FindStringExact returns -1 for an unknown name, and the
                ' handler then clears the logo.
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            End If
            '
            ' disabilita combo insegna: il layout utilizzato è quello corrente
            '
        Else
            '
            InitialInsegnaLayout = CurrLayout
            ' With the combo disabled, the configured ElrirenLayout stays in use.
            ComboInsegnaLayout.Enabled = False
            '
        End If
        '
    End Sub
    '
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)
        ' CurrInsegna is reset first, so it stays empty when nothing matches, while CurrLayout
        ' keeps its earlier value.
        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim aInsLayComb() As String = CType(InsegnaLayoutCombinaz, String).Split("|")
            For i As Integer = 0 To aInsLayComb.Length - 1
                Dim Insegna() As String = aInsLayComb(i).Split(";")
                ' An entry matches either by sign name (it needs at least a layout field) or by
                ' operator in the third field, ignoring case. With "A;L1;USR1|B;L2;USR2" and user
                ' "usr2", the result is CurrInsegna "B" and CurrLayout "L2". The loop does not
                ' stop, so the last match wins.
                If (SelectedInsegna <> "" AndAlso Insegna.Length > 1 AndAlso Insegna(0) = SelectedInsegna) OrElse _
                   (SelectedOperatore <> "" AndAlso Insegna.Length > 2 AndAlso Insegna(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = Insegna(0)
                    CurrLayout = Insegna(1)
                End If
            Next
        End If
    End Sub
    '
    Private Sub ComboInsegnaLayout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboInsegnaLayout.SelectedIndexChanged
        '
        If ComboInsegnaLayout.SelectedIndex > -1 Then
            ' The index is valid in the image list because both lists were filled in step in
            ' LoadInsegnaLayout.
            pibLogoInsegna.Image = ImageListInsegna.Images(ComboInsegnaLayout.SelectedIndex)
            GetCurrentInsegnaLayout(ComboInsegnaLayout.Text, "")
            SetupControlsAccordingLayout()
        Else
            pibLogoInsegna.Image = Nothing
        End If
        ' This also runs when the selection is cleared, so the document row is updated in both
        ' cases.
        Modify_LayoutInsegna()
        '
    End Sub
    '
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        ' funzione unificata per  LoadBolla e ChgOfferToOrder
        Dim aVal() As String = LayoutInsegnaValue.Split(";")
        ' The stored value is either "Insegna;Layout", the same format Modify_LayoutInsegna
        ' writes, or a bare layout with no sign.
        If aVal.Length = 2 Then
            CurrLayout = aVal(1)
            If InsegnaLayoutEnabled Then
                CurrInsegna = aVal(0)
                ' The layout from the saved document is kept even when the combo holds a different
                ' sign list. The selection change raises the handler, which looks the sign up
                ' again.
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            Else
                ' With signs disabled, only the stored layout is applied and the combo shows
                ' nothing.
                ComboInsegnaLayout.SelectedIndex = -1
            End If
            SetupControlsAccordingLayout()
        ElseIf aVal.Length = 1 Then
            CurrLayout = aVal(0)
            SetupControlsAccordingLayout()
            ' A bare layout means the document has no sign, so the combo is cleared after the
            ' layout is applied.
            ComboInsegnaLayout.SelectedIndex = -1
        End If
    End Sub
    '
    Private Sub SetCurrLayout(ByVal Insegna As String)
        ' funzione unificata per InitCliValues
        If Insegna <> CurrInsegna AndAlso InsegnaLayoutFromCliente _
            AndAlso InsegnaLayoutEnabled _
            AndAlso Not InsegnaLayoutCombinaz Is Nothing Then
            ' This runs only when the customer's sign differs from the current one and signs may
            ' follow the customer. The first entry whose name matches is applied.
            Dim aInsLayComb() As String = CType(InsegnaLayoutCombinaz, String).Split("|")
            For i As Integer = 0 To aInsLayComb.Length - 1
                Dim Inseg() As String = aInsLayComb(i).Split(";")
                If Inseg.Length > 1 And Inseg(0) = Insegna Then
                    CurrInsegna = Inseg(0)
                    CurrLayout = Inseg(1)
                    ' Selecting the combo item fires SelectedIndexChanged, which shows the logo
                    ' and applies the layout for the new sign.
                    ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
                    ' This tells the user the sign was changed to match the customer's sign.
                    MessageBox.Show("Das Firmenschild wurde gemäß Kunden-Firmenschild geändert", "Neues Dokument", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit For
                End If
            Next
        End If
    End Sub
    '
    Private Sub Modify_LayoutInsegna()
        '
        If InsegnaLayoutEnabled Then
            '
            If IsInEditInputMode = True Then
                '
                Dim LayoutInsegnaOrig As String = ""
                ' The row value is written only in input mode, while a document is actually being
                ' entered.
                Dim LayoutInsegnaCurr As String = ""
                '
                Dim CurrRow As DataRow = CType(bmTblMain.Current, DataRowView).Row
                '
                LayoutInsegnaOrig = CurrRow("LayoutInsegna")
                '
                If CurrInsegna = "" Then   ' solo layout standard
                    ' Without a sign, only the layout is stored. This matches the one-field case
                    ' in SetCurrInsegnaLayout.
                    LayoutInsegnaCurr = CurrLayout
                Else
                    LayoutInsegnaCurr = CurrInsegna & ";" & CurrLayout
                End If
                ' The value is assigned only when it differs, so an unchanged selection does not
                ' touch the row.
                If LayoutInsegnaCurr <> LayoutInsegnaOrig Then
                    CurrRow("LayoutInsegna") = LayoutInsegnaCurr
                End If
                '
            End If
            '
        End If
        '
    End Sub
    '
    Private Sub SetToolTip()
        '
        Me.ToolTip1.SetToolTip(Me.butDisplayOrd, "zeigt die Restbestellung an, von welcher dieser Auftrag übernommen wurde")
        '
    End Sub
    '
#End Region
    '
    '________________________________________________________________(#_SubInit#)
#Region " Init "
    '
    Private Sub ApplyPackageLicenseSettings()
        ' for Base package disable some menu items:
        Me.MenuDistinta.Visible = False
        ' These menus start hidden and are shown again only for the higher package levels.
        Me.MenuCommessa.Visible = False
        Me.MenuCommDaOrdine.Visible = False
        Me.MenuTrasporto.Visible = False
        Me.MenuTraspDaOrdine.Visible = False
        '
        Dim PkgLevel As String = Cfg.GetPkgLevel(PKGNAME)
        Dim PkgOptions As String = Cfg.GetOptions(PKGNAME)
        ' Any other package level, including an empty result, leaves the five menus hidden.
        If PkgLevel = "standard" Or PkgLevel = "enterprise" Then
            Me.MenuDistinta.Visible = True
            Me.MenuCommessa.Visible = True
            Me.MenuCommDaOrdine.Visible = True
            Me.MenuTrasporto.Visible = True
            Me.MenuTraspDaOrdine.Visible = True
        End If
        ' Under Mono a hidden menu item still runs by its mnemonic key (Alt+N, B); a disabled one does not.
        For Each m As MenuItem In {MenuDistinta, MenuCommessa, MenuCommDaOrdine, MenuTrasporto, MenuTraspDaOrdine}
            ' This keeps the Enabled state of each of the five menu items equal to its visibility.
            m.Enabled = m.Visible
        Next
        '
    End Sub
    '
    Private Sub SetupControlsEnableState(ByVal State As Boolean)
        '
        Me.ToolBarButton1.Enabled = False
        Me.GroupCommessa.Enabled = False
        ' This is the opposite of State, but in edit mode it is overridden further down, so the
        ' later block decides.
        Me.GroupInsegna.Enabled = Not State
        ' abilita i bottoni per le operazioni di inserimento
        Me.GroupSelArt.Enabled = State
        Me.DataGridBolleDetail.Enabled = State
        Me.ToolBarButton8.Enabled = State
        ' abilita/disabilita lo sconto a seconda delle impostazioni
        ' Primo controllo (se lo sconto è attivo o meno)
        If ScontoActive = 2 Or ScontoActive = 4 Then
            ' The discount box can be edited only when ScontoActive is 2 or 4. For any other value
            ' it stays disabled.
            Me.txbSconto.Enabled = State
        Else
            Me.txbSconto.Enabled = False
        End If
        '
        If State = True Then
            Me.DataGridTableStyle2.AlternatingBackColor = Color.LemonChiffon
            Me.ComboGruppo.Focus()
        Else
            Me.DataGridTableStyle2.AlternatingBackColor = Color.White
        End If
        '
        If IsControlShifted Then
            ' When the controls are shifted, the header groups stay disabled whatever State is.
            Me.GroupBolla.Enabled = False
            Me.DataGridBolle.Enabled = False
            Me.GroupSpedizione.Enabled = False
            Me.butDisplayOrd.Visible = False
        Else
            Me.DataGridBolle.Enabled = State
            Me.GroupBolla.Enabled = State
            Me.GroupSpedizione.Enabled = State
            If State = True Then
                Me.GroupSpedizione.BringToFront()
                Me.GroupOptions.SendToBack()
                If Me.IsInEditInputMode = True Then
                    ' While a document is being entered, the document list is locked even though
                    ' its group is enabled.
                    Me.DataGridBolle.Enabled = False
                End If
                If IsPRETRASP Then Me.txbDocNum.Enabled = True
                If IsPREDIST Or IsPRECASH Then Me.txbConsNote.ReadOnly = True
            Else
                ' When leaving the edit state, the order button is both hidden and disabled, and
                ' the list is brought back to the front.
                Me.butDisplayOrd.Visible = False
                Me.butDisplayOrd.Enabled = False
                Me.DataGridBolle.BringToFront()
                Me.GroupOptions.BringToFront()
                Me.txbDocNum.Enabled = False
                Me.txbConsNote.ReadOnly = False
            End If
        End If
        '
        If Me.IsInEditMode Then
            If Me.IsInEditInputMode = True Then
                ' In input mode the sign can be changed but the options cannot. In browse-edit
                ' mode it is the other way round.
                Me.GroupOptions.Enabled = False
                Me.GroupInsegna.Enabled = True
            Else
                Me.GroupOptions.Enabled = True
                Me.GroupInsegna.Enabled = False
            End If
        Else
            ' Outside edit mode the options group and two toolbar buttons are always disabled.
            Me.GroupOptions.Enabled = False
            Me.ToolBarButton2.Enabled = False
            Me.ToolBarButton3.Enabled = False
        End If
        '
    End Sub
    '
    Private Sub SetupMainButState(ByVal State As Boolean)
        '
        Me.MenuNewMain.Enabled = State
        Me.MenuEdit.Enabled = State
        Me.MenuStampa.Enabled = State
        '
    End Sub
    '
    Private Sub SetupControlsBeginEdit()
        ' The general disable pass runs first. The lines below then turn back on only the document
        ' list and the order button.
        Me.SetupMainButState(False)
        Me.SetupControlsEnableState(False)
        '
        Me.butDisplayOrd.Visible = True
        '
        Me.DataGridBolle.Enabled = True
        ' The list is enabled again after SetupControlsEnableState(False) disabled it, so the user
        ' can pick a document to edit.
        SetScrollBarEnable(Me.DataGridBolle)
        Me.DataGridBolle.Focus()
        Me.txbDocNum.ReadOnly = True
    End Sub
    '
    Private Sub SetupControlsEndEdit()
        '
        IsPwdCli = False
        ' Ending edit works on two levels. Leaving input mode returns to the edit list state and
        ' keeps the document rows. Any other case leaves edit mode and clears everything.
        If Me.IsInEditMode AndAlso Me.IsInEditInputMode Then
            ' The flag must be cleared before SetupControlsBeginEdit, because that method checks
            ' input mode through SetupControlsEnableState.
            Me.IsInEditInputMode = False
            Me.SetupControlsBeginEdit()
            '
            ' clear other tables
            Me.ClearBolleTables(False)
        Else
            ' clear tables
            Me.ClearBolleTables(True)
            '
            Me.SetupControlsEnableState(False)
            Me.SetupMainButState(True)
            Me.txbDocNum.ReadOnly = False
            '
            Me.RadioDaEvadere.Checked = True
            ' A full exit also resets the list filters to their default choices.
            Me.CheckCliente.Checked = False
        End If
        '
        Me.CheckPrezziA1_Comm.Checked = False
        Me.CheckPrezziA1_Cash.Checked = False
        '
        Me.LinkLabCliente.Text = ""
        Me.labDocTipo.Text = ""
        Me.DataGridBolleDetail.CaptionText = ""
        '
        Me.CheckMagaz.Checked = False
        '
        If InsegnaLayoutEnabled Then ' reimpostare insegna a quella iniziale
            ' Reselecting the starting sign raises the combo handler, which restores the layout
            ' and logo.
            Me.ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(InitialInsegnaLayout)
        Else
            ' set to previous values:
            CurrLayout = InitialInsegnaLayout
            ' Without signs, InitialInsegnaLayout holds the layout name itself, as set in
            ' LoadInsegnaLayout.
            SetupControlsAccordingLayout()
        End If
        '
        ErrorProvider1.SetError(Me.txbDocNum, "")
        ' This clears the validation marks left on the number and date boxes.
        ErrorProvider1.SetError(Me.txbDocData, "")
        '
    End Sub
    '
    Private Sub ClearBolleTables(ByVal AllTbl As Boolean)
        '
        DaTipoDocumento = Nothing
        ' Each detail table is cleared before its header table, so no header row is removed while
        ' detail rows still belong to it.
        Me.DsBolle1.OfferteDetail.Clear()
        Me.DsBolle1.Offerte.Clear()
        Me.DsBolle1.OrdiniDetail.Clear()
        Me.DsBolle1.Ordini.Clear()
        Me.DsBolle1.PartiCli.Clear()
        Me.DsBolle1.Clienti.Clear()
        Me.DsBolle1.BolleDetail.Clear()
        If AllTbl Then
            Me.DsBolle1.Bolle.Clear()
            IsInEditMode = False
            Me.CheckPrezziA1_Comm.Checked = False
        Else
            ' When the document list is kept, pending edits to it are undone instead of removing
            ' its rows.
            Me.DsBolle1.Bolle.RejectChanges()
        End If
        '
        Me.labTotaleBolla.Text = ""
        '
    End Sub
    '
#End Region
    '
    '________________________________________________________________(#_SubLoadTables#)
#Region " Load Tables "
    '
    Private Sub SetComboDispMember(ByVal Lingua As String)
        '
        Select Case Lingua
            ' This sets the "all" entries shown at the top of the filter combos in the customer's
            ' language. Any language other than Ita or Deu gets English.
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
        ' The lookup tables hold one description column per language, so, for example, "Ita" binds
        ' "DescIta".
        Me.ComboCausaleTrasp.DisplayMember = "Desc" + Lingua
        Me.ComboPagamID.DisplayMember = "Desc" + Lingua
        Me.ComboPorto.DisplayMember = "Desc" + Lingua
        '
        TblProdCat = New DataTable
        ' The primary key on Prod lets Rows.Find skip duplicates, so each product category appears
        ' once.
        TblProdCat.Columns.Add("Prod", Type.GetType("System.String"))
        TblProdCat.PrimaryKey = New DataColumn() {TblProdCat.Columns("Prod")}
        Dim aRow As DataRow = TblProdCat.NewRow
        aRow.Item("Prod") = AllCategorie
        TblProdCat.Rows.Add(aRow)
        '
        ' tabella delle ProdCat
        Dim drT As DataRow
        For Each drT In DsBolle1.TabArtGruppi.Rows
            ' Groups share categories, so a category is added only the first time it is seen in
            ' TabArtGruppi.
            If TblProdCat.Rows.Find(drT("Prod" + Lingua)) Is Nothing Then
                Dim drX As DataRow = TblProdCat.NewRow
                drX("Prod") = drT("Prod" + Lingua)
                TblProdCat.Rows.Add(drX)
            End If
        Next
        ' This flag is raised while the category and group combos are rebound, and it is cleared
        ' only after both are bound.
        IsLoadingGruppo = True
        TblProdCat.DefaultView.Sort = "Prod"
        Me.ComboProdCat.DisplayMember = "Prod"
        Me.ComboProdCat.ValueMember = "Prod"
        Me.ComboProdCat.DataSource = TblProdCat
        ' The combo starts on the "all categories" entry, which leaves the group list unfiltered.
        ComboProdCat.SelectedIndex = ComboProdCat.FindStringExact(AllCategorie)
        '
        Me.DataViewGruppi.Sort = "Grup" + Lingua
        Me.ComboGruppo.DisplayMember = "Grup" + Lingua
        Me.ComboGruppo.ValueMember = "ID"
        Me.ComboGruppo.DisplayMember = "Grup" + Lingua
        Me.ComboGruppo.DataSource = Me.DataViewGruppi
        IsLoadingGruppo = False
    End Sub
    '
    Private Sub LoadTables()
        '
        CliCash = Ctl.CtlRead("Int32CliCash")
        ' These two customer numbers mark the generic distinta and cash customers that
        ' InitCliValues handles specially.
        CliDistinta = Ctl.CtlRead("Int32CliDistinta")
        ' new selected row with DBNull for CliForID: "0"
        Dim drNew As DataRow = Me.DsBolle1.SelCliPool.NewRow
        ' This placeholder row with ID 0 is the default choice meaning no pool customer.
        ' GetPoolCliRow and SelectPoolClienti always keep it in their filters.
        drNew.Item("ID") = 0
        drNew.Item("RagioneSoc") = "-"
        Me.DsBolle1.SelCliPool.Rows.Add(drNew)
        '
        SqlConn.Open()
        Try
            If IsDistributor Then
                ' A distributor does not load the whole pool list. The query is cut at WHERE and
                ' narrowed to one ID, so GetPoolCliRow can fetch single pool customers when
                ' needed.
                SqlSelectCommand18.CommandText = SqlSelectCommand18.CommandText.Substring(0, SqlSelectCommand18.CommandText.IndexOf("WHERE")) + " WHERE (ID = @ID)"
                SqlSelectCommand18.Parameters.Add("@ID", SqlDbType.Int)
            Else
                daSelCliPool.Fill(Me.DsBolle1.SelCliPool)
            End If
            ' load ArtGruppi table (only the field Grup ID + lingue)
            daTabArtGruppi.Fill(Me.DsBolle1, "TabArtGruppi")
            ' load Operatori
            Me.ComboLingua.Items.Add("Deu")
            Me.ComboLingua.Items.Add("Ita")
            Me.ComboLingua.Items.Add("Eng")
            Me.ComboLingua.Items.Add("Esp")
            Me.ComboLingua.Items.Add("Fra")
            '
            daOperatori.Fill(Me.DsBolle1, "TabOperatori")
            daTabCauParti.Fill(Me.DsBolle1.TabCauParti)
            ' load CauTrasp
            daTabCauTrasp.Fill(Me.DsBolle1, "TabCauTrasp")
            ' load Vettori
            daVettori.Fill(Me.DsBolle1, "TabVettori")
            ' load Agenti
            daAgenti.Fill(Me.DsBolle1, "TabAgenti")
            ' load Pagamenti
            daTabPagamenti.Fill(Me.DsBolle1, "TabPagamenti")
            ' load Porto
            daTabPorto.Fill(Me.DsBolle1, "TabPorto")
            ' load TabListiniPrezzi
            daListePrezzi.Fill(Me.DsBolle1, "TabListePrezzi")
            '
            If TipoAttribIvaConti = "T" Then
                ' The account-attribution table is loaded only when TipoAttribIvaConti is "T".
                daTabAttribConti.Fill(Me.DsBolle1.TabAttribConti)
            End If
            '
            ' nazioni: carica le diverse multilingua oltre a quella del default scelta 
            ' allo start dell'app
            Me.ComboSpedNaz.Items.Add("")
            ' The leading empty item lets the shipping nation be left blank. The names come from
            ' the database in alphabetical order.
            Dim SqlSelectNazioni As String = "SELECT DescInternaz FROM TabNazioni ORDER BY DescInternaz"
            Dim SqlCmd As New SqlCommand(SqlSelectNazioni, SqlConn)
            Dim SqlReader As SqlDataReader = SqlCmd.ExecuteReader()
            While SqlReader.Read()
                Me.ComboSpedNaz.Items.Add(CType(SqlReader("DescInternaz"), String))
            End While
            SqlReader.Close()
            '
        Catch ex As Exception
            ' On any failure the remaining tables are not loaded, and only the message is shown.
            MsgBox(ex.Message)
        Finally
            ' The connection is closed in Finally, so it is released even after an error.
            SqlConn.Close()
        End Try
        '
    End Sub
    '
    Private Function GetCliRow(ByVal CliForID As Integer, ByVal PoolCliID As Integer) As DataRow
        '
        Me.butAnaSpedizione.Enabled = False
        ' The method returns Nothing when no customer row is found or the load fails.
        Dim drC As DataRow = Nothing
        Try
            ' The first parameter of the customer query takes the customer ID, and the first
            ' filled row is used.
            SqlSelectCommand1.Parameters(0).Value = CliForID
            daClienti.Fill(Me.DsBolle1.Clienti)
            If Me.DsBolle1.Clienti.Rows.Count > 0 Then
                drC = Me.DsBolle1.Clienti.Rows(0)
                '
                ' must call before load of ordini
                IsCliWithPool = False
                ' Pool handling must run before orders are loaded. A distributor selects one pool
                ' customer by ID, while other customers may open their own pool list.
                If IsDistributor Then
                    GetPoolCliRow(PoolCliID)
                Else
                    ' must call before load of ordini
                    SelectPoolClienti(drC)
                End If
                '
                ' abilita bottone ana spedizione se occorre:
                If (drC("SpedNome") IsNot System.DBNull.Value) AndAlso CType(drC("SpedNome"), String) <> "" AndAlso Not CType(drC("SpedNome"), String).StartsWith("pool#") Then
                    ' The shipping-address button is enabled only for a real shipping name, not an
                    ' empty name or a "pool#" pool marker.
                    Me.butAnaSpedizione.Enabled = True
                End If
                '
            End If
        Catch MyEx As Exception
            ' Both IDs are included in the error message so the failing customer can be
            ' identified.
            MsgBox("CliForID=" & CliForID.ToString & ", PoolCliID=" & PoolCliID.ToString & ", " & ControlChars.CrLf + ControlChars.CrLf + MyEx.Message)
        End Try
        Return drC
        '
    End Function
    '
    Private Function GetPoolCliRow(ByVal PoolCliID As Integer) As DataRow
        '
        Dim drPool As DataRow = Nothing
        ' evita di far scattare l'evento SelectedItemChanged
        Me.ComboPoolCli.Enabled = False
        ' The shared pool view is narrowed to a single ID. InitCliValues later reads the pool
        ' customer from this view.
        Me.DataViewCliPool.RowFilter = "ID = " & PoolCliID
        ' A pool customer not yet in the table is fetched with the single-ID query prepared in
        ' LoadTables.
        If Me.DataViewCliPool.Count = 0 And PoolCliID <> 0 Then
            SqlSelectCommand18.Parameters(0).Value = PoolCliID
            daSelCliPool.Fill(Me.DsBolle1.SelCliPool)
        End If
        ' ID 0 matches the placeholder row, so the count is 1 but no row is returned. A count of 0
        ' means the pool customer was not found.
        If Me.DataViewCliPool.Count = 1 Then
            If PoolCliID <> 0 Then
                ' riga trovata
                drPool = Me.DataViewCliPool.Item(0).Row
            End If
        Else
            MsgBox("Poolkunde Nr. " & PoolCliID & ": keine Daten!")
        End If
        '
        ' refresh data binding by key value "0" default selection
        CType(Me.ComboPoolCli.DataBindings(0).BindingManagerBase, CurrencyManager).Refresh()
        '
        Return drPool
        '
    End Function
    '
    Private Sub SelectPoolClienti(ByVal drC As DataRow)
        '
        Me.ComboPoolCli.Enabled = False
        ' A shipping name of exactly "pool#" marks a customer that owns a pool. For customer 42
        ' the filter becomes "ID = 0 OR SpedNome = 'pool# 42'".
        If (drC("SpedNome") IsNot System.DBNull.Value) AndAlso CType(drC("SpedNome"), String) = "pool#" Then
            Me.DataViewCliPool.RowFilter = "ID = 0 OR SpedNome = 'pool# " & drC("ID") & "'"
            CType(Me.ComboPoolCli.DataBindings(0).BindingManagerBase, CurrencyManager).Refresh()
            ' Only this case sets IsCliWithPool. GetCliRow reset it to False beforehand.
            IsCliWithPool = True
            ' abilita la selezione del pool di clienti
            Me.ComboPoolCli.Enabled = True
        End If
        '
    End Sub
    '
    Private Sub InitCliValues(ByVal drC As DataRow)
        '
        CambioPerDiffValutaListe = 1.0
        ' Both values are reset so that a factor or distributor price list from a previous
        ' customer does not carry over.
        DistributorListino = ""    ' OCCHIO CAMBIA NELLA FORM ORDINI!!!!!!!
        Dim DesTitle As String
        Dim NewFormat As String
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If drC("ID") = CliDistinta Or drC("ID") = CliCash Then
            If Me.ComboLingua.Text <> "" Then
                ' se è un ordine dal potale: la lingua è data dal pool
                If Me.ComboLingua.Text <> CliForLingua Then
                    CliForLingua = Me.ComboLingua.Text
                    SetComboDispMember(CliForLingua)
                End If
            Else
                ' If no language is selected in the combo, the application culture is used.
                CliForLingua = VarCulture
                SetComboDispMember(CliForLingua)
            End If
            CliForListino = Me.ComboListino.Text
            Me.LinkLabCliente.Text = ""
        Else
            ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If drC("Lingua") <> CliForLingua Then
                ' The combo labels are rebuilt only when the language actually changes.
                CliForLingua = drC("Lingua")
                SetComboDispMember(CliForLingua)
            End If
            DesTitle = "Check Preisliste"
            Dim ListinoErr As String = ""
            If drC("Listino") Is DBNull.Value Then
                ListinoErr = " Kunde Nr. " & drC.Item("ID")
                MessageBox.Show("Keine Preislistendefinition " & ListinoErr & ControlChars.CrLf & _
                                "fahre fort mit Preisliste ""BASE""", DesTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A customer without a price list falls back to the "BASE" price list after a
                ' warning.
                CliForListino = "BASE"
            Else
                CliForListino = drC("Listino")
            End If
            ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' se è un pool: controlla il listino del pool;
            ' se il distributore utilizza un listino diverso dal pool:
            ' ottieni il cambio per diff di valuta listini
            If IsDistributor Then
                If CInt(drC("ID")) = CfgDistributorID Then
                    ' The configured distributor's own price list is kept for comparison with the
                    ' pool price list.
                    DistributorListino = CliForListino
                End If
                Dim drPool As DataRow = Nothing
                Dim StrPoolCliID As String = "0"
                ' This reads the pool row left in the view by GetPoolCliRow. The placeholder row
                ' has ID "0" and is skipped below.
                If Me.DataViewCliPool.Count = 1 Then
                    drPool = Me.DataViewCliPool.Item(0).Row
                    StrPoolCliID = drPool("ID")
                End If
                If StrPoolCliID <> "0" Then
                    If drPool("Listino") Is DBNull.Value Then
                        ListinoErr = "PoolKunde Nr. " & StrPoolCliID
                        MessageBox.Show("Keine Preislistendefinition " & ListinoErr & ControlChars.CrLf & _
                                        "fahre fort mit Preisliste des Distributors!", _
                                        "Check Preisliste", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' A pool customer's price list replaces the distributor's. If it is
                        ' missing, the distributor's stays in use.
                        CliForListino = drPool("Listino")
                    End If
                    ' When the pool uses a different price list from the distributor, a conversion
                    ' factor is computed. Otherwise the factor stays at 1.0.
                    If DistributorListino <> "" And DistributorListino <> CliForListino Then
                        SetCambioPerDiffValutaListe(StrPoolCliID)
                    End If
                End If
            End If
            ' The label joins the optional fields with " - ". For example, name "X" and place "Y"
            ' with no phone give "X - Y".
            NewFormat = drC("RagioneSoc")
            If drC("Localita") IsNot DBNull.Value Then
                NewFormat += " - " & drC("Localita")
            End If
            If drC("Telefono") IsNot DBNull.Value Then
                NewFormat += " - " & drC("Telefono")
            End If
            Me.LinkLabCliente.Text = NewFormat
        End If
        ' Measures are shown in centimetres unless the customer's nation is listed in the
        ' NationShowInch setting.
        CliForMisDesc = "MisCm"
        If drC("Nazione") IsNot DBNull.Value Then
            ' This is a substring test: any non-empty Nazione contained in the setting, such as
            ' "US" in "US;CA", switches to inches.
            If CStr(drC("Nazione")) <> "" AndAlso Cfg.ReadCfg("NationShowInch").IndexOf(CStr(drC("Nazione"))) > -1 Then
                CliForMisDesc = "MisInch"
            End If
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' abilita/disabilita lo sconto a seconda delle impostazioni
        ' Terzo controllo (se lo sconto è attivo o meno)
        Me.txbSconto.Text = "0"
        ' Controllo impostazione dello Sconto su anagrafica (se gestione sconto di ASS. ordini)
        If (ScontoActive = 2 Or ScontoActive = 4) AndAlso _
                drC.Item("Sconto") IsNot System.DBNull.Value AndAlso _
                CType(drC.Item("Sconto"), Single) <> 0 Then
            ' Visualizza lo sconto associato all'anagrafica
            Me.txbSconto.Text = CType(drC.Item("Sconto"), Single).ToString("0")
        End If
        ' The discount box holds a percentage, so "15" is stored as 0.15.
        SaveSconto = CType(Me.txbSconto.Text, Single) / 100
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim drT As DataRow = Me.DsBolle1.TabCauParti.FindByID(TipoBollaID)
        ' The document type label comes from the type's row, in the column for the customer's
        ' language, for example "CauDeu".
        Me.labDocTipo.Text = drT("Cau" + CliForLingua)
        GetP = New GetPrezzi.GetPrezzi
        GetP.ConnStr = SqlConn.ConnectionString
        ' Prices are looked up against the customer's price list, which was chosen above.
        GetP.PrezziKeys.TabID = CliForListino
        GetP.DBType = "Sql"
        Dim FormatPrezzi As String = GetP.FormatPrezzi
        FormatPrezziTot = "#,##" & FormatPrezzi
        If FormatPrezzi Is Nothing Then
            MsgBox("FormatPrezzi(InitCliValues) returns nothing!" & vbCrLf & _
                   "set to '0.00'")
            FormatPrezzi = "0.00"
            FormatPrezziTot = "#,##" & FormatPrezzi
        End If
        ' The unit column uses only the part before the first space, so a format such as "0.00 x"
        ' becomes "0.00". The total column keeps the whole format.
        Dim SpacePos As Integer = FormatPrezzi.IndexOf(" ")
        If SpacePos > -1 Then
            Me.DataGridTextBoxColumn13.Format = FormatPrezzi.Substring(0, SpacePos)
        Else
            Me.DataGridTextBoxColumn13.Format = FormatPrezzi
        End If
        '
        Me.DataGridTextBoxColumn14.Format = FormatPrezzi
    End Sub
    '
    Private Sub SetCambioPerDiffValutaListe(ByVal StrPoolCliID As String)
        Dim GP As New GetPrezzi.GetPrezzi
        GP.ConnStr = SqlConn.ConnectionString
        ' The price component is asked only for the exchange factor between the distributor's and
        ' the pool's price lists.
        GP.GetOnlyCambio = True
        GP.PrezziKeys.TabID = DistributorListino
        GP.GetPrezziDaListino = CliForListino
        GP.ChkCompoInAllMisure = CompoInAllMisure
        GP.Prezzi()
        If GP.GPMessage <> "" Then
            ' A true GPReturn is shown as an error and a false one as a warning. In both cases the
            ' returned factor is still stored.
            If GP.GPReturn Then
                MessageBox.Show("Poolkunde Nr. " & StrPoolCliID & ":" & ControlChars.CrLf & GP.GPMessage, "Kursermittlung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Poolkunde Nr. " & StrPoolCliID & ":" & ControlChars.CrLf & GP.GPMessage, "Kursermittlung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        CambioPerDiffValutaListe = GP.CambioPerDiffValutaListe
    End Sub
    '
#End Region
    '
    '________________________________________________________________(#_SubGruppo#)
#Region " Grid 2: Gruppo, Fustella, Articolo "
    '
    Private Sub ComboProdCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboProdCat.SelectedIndexChanged
        '
        If ComboProdCat.SelectedValue > "" Then
            ' SelectedValue is compared as a string, so an empty or unset value skips the
            ' filtering.
            Dim NewFilter As String
            If ComboProdCat.SelectedValue <> AllCategorie Then
                ' Single quotes are doubled for the RowFilter syntax, so the value a'b becomes
                ' 'a''b'.
                NewFilter = "Prod" + CliForLingua + " = '" + CStr(ComboProdCat.SelectedValue).Replace("'", "''") + "'"
            Else
                ' The "all categories" entry removes the filter, so every group is listed.
                NewFilter = ""
            End If
            Me.DataViewGruppi.RowFilter = NewFilter
            LoadGruppo()
        End If
        '
    End Sub
    '
    Private Sub ComboGruppo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboGruppo.SelectedIndexChanged
        '
        If Not Me.ComboGruppo.SelectedValue Is Nothing Then
            ' The group is loaded only when a group value is actually selected.
            LoadGruppo()
        End If
        '
    End Sub
    '
#End Region
    '
End Class
