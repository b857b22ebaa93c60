' Loads settings and lookup data into the price form and keeps its selection controls in step:
' supplier, product category and group choices filter DataViewGruppi, and group or supplier
' choices reload the SelArt table that the size combo and model list views are built from. The
' IsLoading flag is shared by these methods, and setting it lets code change combos without the
' SelectedIndexChanged handlers here reacting. SetComboDefaults looks up the AllFornitori and
' AllCategorie captions that LoadTables assigns, and LoadTables opens SqlConn, whose connection
' string ReadConfiguration sets, so both need to run before it. LoadSelArt changes the shared
' select command only for the length of one fill. GetTabReale resolves a price table ID and sets
' the price format and culture as a side effect.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies settings read through Cfg into form fields and control states. CBool and CInt throw
    ''' on text that is not a valid boolean or number, and only the three ExportExcel reads near the
    ''' end are wrapped so that such a failure shows a message instead of leaving the method.
    ''' </summary>
    Private Sub ReadConfiguration()
        ConnectionStr = Cfg.ReadCfg("connection")
        ' The connection string must be in place before LoadTables opens SqlConn.
        SqlConn.ConnectionString = ConnectionStr


        DefListino = Cfg.ReadCfg("DefListino")
        PicturePath = Cfg.ReadCfg("PicturePath")

        DittaKey = Cfg.ReadCfg("DittaKey")
        DittaKeyNbr = Cfg.GetDittaKeyNbr()

        CompoInAllMisure = CBool(Cfg.ReadCfg("CompoInAllMisure"))
        DefQueryGruppo = Cfg.ReadCfg("DefQueryGruppo")
        ' SpWearTabID keeps the three Imp price-list settings at fixed indexes 0, 1 and 2.
        SpWearTabID(0) = Cfg.ReadCfg("ImpDefListino")
        SpWearTabID(1) = Cfg.ReadCfg("ImpListinoVend")
        SpWearTabID(2) = Cfg.ReadCfg("ImpListinoPubb")

        DefMidSize = CInt(Cfg.ReadCfg("DefMidSize"))

        RadioSelListino.Checked = CBool(Cfg.ReadCfg("ExpSelListino"))
        RadioSelFornitore.Checked = CBool(Cfg.ReadCfg("ExpSelFornitore"))
        Radio1SheetOnly.Checked = CBool(Cfg.ReadCfg("ExpExcel1SheetOnly"))
        Radio1SheetXGruppo.Checked = CBool(Cfg.ReadCfg("ExpExcel1SheetXGruppo"))

        ' The visibility settings are applied only when both are nonempty, so a missing entry
        ' leaves the radio button and combo unchanged instead of making CBool or CInt fail on
        ' empty text.
        Dim StrSelVisibilita As String = Cfg.ReadCfg("ExpSelVisibilita")
        Dim StrIndexVisibilita As String = Cfg.ReadCfg("ExpIndexVisibilita")
        If StrSelVisibilita <> "" And StrIndexVisibilita <> "" Then
            RadioSelVisibilita.Checked = CBool(StrSelVisibilita)
            ComboExpVisibilita.SelectedIndex = CInt(StrIndexVisibilita)
        End If

        txbExportPath.Text = Cfg.ReadCfg("ExportFilePath")
        RadioFormatXml.Checked = CBool(Cfg.ReadCfg("ExpFormatXml"))
        RadioFormatJpg.Checked = CBool(Cfg.ReadCfg("ExpFormatJpg"))
        RadioFormatExcel.Checked = CBool(Cfg.ReadCfg("ExpFormatExcel"))

        RadioNoPictures.Checked = CBool(Cfg.ReadCfg("ExpNoPicture"))
        RadioPictureXml.Checked = CBool(Cfg.ReadCfg("ExpPictureXml"))
        NumericSplitExport.Value = CInt(Cfg.ReadCfg("ExpSplitExport"))
        ' Pictures inside XML are kept only with the XML format; with Excel or JPG the choice
        ' falls back to no pictures.
        If RadioFormatExcel.Checked AndAlso RadioPictureXml.Checked Then
            RadioPictureXml.Checked = False
            RadioNoPictures.Checked = True
        End If
        If (RadioFormatJpg.Checked Or RadioFormatExcel.Checked) AndAlso RadioPictureXml.Checked Then
            RadioPictureXml.Checked = False
            RadioNoPictures.Checked = True
        End If

        Dim IntColor As Integer

        ' Colors are stored as ARGB integers, e.g. -16776961 gives alpha 255, red 0, green 0, blue
        ' 255. Zero is treated as no stored color, so the textbox keeps its designer color instead
        ' of turning transparent black.
        IntColor = CInt(Cfg.ReadCfg("PLGruppiHeader"))
        If IntColor <> 0 Then
            txbColorGruppiHeader.BackColor = Drawing.Color.FromArgb(IntColor)
        End If
        IntColor = CInt(Cfg.ReadCfg("PLTabPrezziHeader"))
        If IntColor <> 0 Then
            txbColorTabPrezziHeader.BackColor = Drawing.Color.FromArgb(IntColor)
        End If
        IntColor = CInt(Cfg.ReadCfg("PLTabPrezziDesc"))
        If IntColor <> 0 Then
            txbColorTabPrezziDesc.BackColor = Drawing.Color.FromArgb(IntColor)
        End If

        CheckFotoTabOnly.Checked = CBool(Cfg.ReadCfg("LayoutFotoTabOnly"))
        CheckNoPageNbr.Checked = CBool(Cfg.ReadCfg("LayoutNoPageNbr"))
        Check3LangDesc.Checked = CBool(Cfg.ReadCfg("Layout3LangDesc"))
        Check3LangCol.Checked = CBool(Cfg.ReadCfg("Layout3LangCol"))

        Dim Ctl As New Config.Control
        ListaPrezziSpec = CStr(Ctl.CtlRead("StrListaPrezziSpec"))
        ListaPrezziSpecEccezione = CStr(Ctl.CtlRead("StrListaPrezziSpecEccezione"))

        ' If one of these reads fails, the flags after it in the block are not assigned and keep
        ' their earlier values.
        Try
            ExportExcelAdvanced = CBool(Cfg.ReadCfg("ExportExcelAdvanced"))
            ExportExcelSizeAsString = CBool(Cfg.ReadCfg("ExportExcelSizeAsString"))
            ExportExcelModellInfo = CBool(Cfg.ReadCfg("ExportExcelModellInfo"))
        Catch exc As Exception
            MsgBox("Einstellungen: " & exc.Message)
        End Try

        DevFolderPath = Cfg.DevFolderPath

    End Sub

    ''' <summary>
    ''' Defaults are chosen while IsLoading is True so the handlers that test the flag skip their
    ''' work; the supplier, category, group, resolution and zoom defaults run only when IsInit is
    ''' True, after the flag is cleared, so those assignments do trigger the handlers.
    ''' </summary>
    Private Sub SetComboDefaults(ByVal IsInit As Boolean)
        Dim StrListino As String = Cfg.ReadCfg("DefQueryListino")
        IsLoading = True
        Dim i As Integer
        ' FindString matches the first item that starts with the text, ignoring case, and returns
        ' -1 when none does. A stored query list found this way ends up the only checked item,
        ' since every item is unchecked first; otherwise BASE is checked with the other items left
        ' as they are.
        If StrListino <> "" Then
            If ChkListListePrezzi.FindString(StrListino) > -1 Then
                For i = 0 To ChkListListePrezzi.Items.Count - 1
                    ChkListListePrezzi.SetItemChecked(i, False)
                Next
                ChkListListePrezzi.SetItemChecked(ChkListListePrezzi.FindString(StrListino), True)
                ChkListListePrezzi.SelectedIndex = ChkListListePrezzi.FindString(StrListino)
            Else
                ChkListListePrezzi.SetItemChecked(ChkListListePrezzi.FindString("BASE"), True)
                ChkListListePrezzi.SelectedIndex = ChkListListePrezzi.FindString("BASE")
            End If
        Else

            ' With no stored query list, DefListino is checked and selected; other items keep
            ' their check state.
            ChkListListePrezzi.SetItemChecked(ChkListListePrezzi.FindString(DefListino), True)
            ChkListListePrezzi.SelectedIndex = ChkListListePrezzi.FindString(DefListino)

        End If



        ChkListLingua.SetItemChecked(ChkListLingua.FindString(VarCulture), True)
        ChkListLingua.SelectedIndex = ChkListLingua.FindString(VarCulture)

        ' Both year controls default to index 1, the second entry, while the export year takes the
        ' first.
        i = 1
        ChkListAnno.SetItemChecked(i, True)
        ComboAnno.SelectedIndex = i

        ComboExpAnno.SelectedIndex = 0


        ' Each stored print default is applied only when a matching item exists, so an empty or
        ' unknown value leaves that combo as it is. RetriveListiniDetail runs after the layout
        ' choice and before the price list and language lookups.
        Dim StrDefPrtLayout As String = Cfg.ReadCfg("DefPrtLayout")
        Dim StrDefPrtListino As String = Cfg.ReadCfg("DefPrtListino")
        Dim StrDefPrtLingua As String = Cfg.ReadCfg("DefPrtLingua")
        If StrDefPrtLayout > "" And ComboListino.FindString(StrDefPrtLayout) > -1 Then
            ComboListino.SelectedIndex = ComboListino.FindString(StrDefPrtLayout)
        End If
        RetriveListiniDetail()
        If ComboListePrezzi.FindString(StrDefPrtListino) > -1 Then
            ComboListePrezzi.SelectedIndex = ComboListePrezzi.FindString(StrDefPrtListino)
        End If
        If ComboLingua.FindString(StrDefPrtLingua) > -1 Then
            ComboLingua.SelectedIndex = ComboLingua.FindString(StrDefPrtLingua)
        End If
        If ComboExpLingua.FindString(StrDefPrtLingua) > -1 Then
            ComboExpLingua.SelectedIndex = ComboExpLingua.FindString(StrDefPrtLingua)
        End If

        IsLoading = False
        ' IsLoading is already False here, so selecting the all-suppliers and all-categories
        ' entries runs their handlers, which reset the group filter.
        If IsInit Then
            ComboFornitore.SelectedIndex = ComboFornitore.FindStringExact(AllFornitori)
            ComboProdCat.SelectedIndex = ComboProdCat.FindStringExact(AllCategorie)
            ' The group stored on closing (Form_Closing) is chosen again.
            If DefQueryGruppo <> "" AndAlso DsPrezzi1.TabArtGruppi.FindByID(DefQueryGruppo) IsNot Nothing Then ComboGruppo.SelectedValue = DefQueryGruppo

            ComboResolution.SelectedIndex = 0
            ComboZoom.SelectedIndex = ComboZoom.FindString("100")

            SetResolution()
        End If
    End Sub

    ''' <summary>
    ''' Fills the lookup tables and adds an "all" row to groups and suppliers. Ita and Deu get their
    ''' own captions and any other VarCulture the English ones; the handlers compare combo text with
    ''' these captions to detect the "all" entry.
    ''' </summary>
    Private Sub LoadTables()

        Select Case VarCulture
            Case "Ita"
                AllFornitori = " tutti i fornitori"
                AllCategorie = " tutte le categorie"
                AllGruppi = " tutti i gruppi"
            Case "Deu"
                AllFornitori = " alle Lieferanten"
                AllCategorie = " alle Kategorien"
                AllGruppi = " alle Gruppen"
            Case Else
                AllFornitori = " all suppliers"
                AllCategorie = " all categories"
                AllGruppi = " all groups"
        End Select

        Dim AL As New ArrayList
        Dim Dr As DataRow

        ' IsLoading stays True through the fills so combo changes caused by data binding do not
        ' run the handlers.
        IsLoading = True
        Me.daTabArtGruppi.Fill(Me.DsPrezzi1.TabArtGruppi)

        ' The "all groups" row puts ALLGRUPPIID in the first eleven columns, so TabArtGruppi needs
        ' at least eleven; the caption then goes into the Grup column of the current culture, e.g.
        ' GrupDeu for "Deu".
        Dr = DsPrezzi1.TabArtGruppi.NewRow()

        For i As Integer = 0 To 10
            Dr(i) = ALLGRUPPIID
        Next
        Dr("Grup" & VarCulture) = AllGruppi
        Dr("VisInternet") = False
        Dr("VisListini") = True
        DsPrezzi1.TabArtGruppi.Rows.Add(Dr)

        ComboGruppo.SelectedIndex = 0


        ' Collects each distinct category of the visible group rows, skipping the "!" marker,
        ' sorts them and puts the "all" caption first; e.g. "B", "A", "B", "!" gives AllCategorie,
        ' "A", "B".
        For Each DRV As DataRowView In DataViewGruppi
            Dr = DRV.Row
            If CStr(Dr("Prod" & VarCulture)) <> "!" Then
                If AL.IndexOf(Dr("Prod" & VarCulture)) = -1 Then
                    AL.Add(Dr("Prod" & VarCulture))
                End If
            End If
        Next
        AL.Sort()
        AL.Insert(0, AllCategorie)
        For Each St As String In AL
            ComboProdCat.Items.Add(St)
        Next

        '=============================================================================================================
        Me.daFornitori.Fill(Me.DsPrezzi1.Fornitori)
        ' The supplier "all" row uses ID ALLFORID and the caption AllFornitori, which
        ' ComboFornitore_SelectedIndexChanged checks against.
        Dr = DsPrezzi1.Fornitori.NewRow()
        Dr("ID") = ALLFORID
        Dr("DittaID") = "ditta"
        Dr("Status") = 0
        Dr("RagioneSoc") = AllFornitori
        DsPrezzi1.Fornitori.Rows.Add(Dr)
        '=============================================================================================================
        TabRisoluzioni = New DataTable
        TabRisoluzioni.Columns.Add("ResID", System.Type.GetType("System.String"))
        TabRisoluzioni.Columns.Add("ResDesc", System.Type.GetType("System.String"))
        Dim ResId() As String = {"-", "FotoLow", "FotoMid", "FotoHig"}
        Dim ResL() As String = New String(3) {}
        Select Case VarCulture
            Case "Deu"
                ResL(0) = "-"
                ResL(1) = "Tief"
                ResL(2) = "Mittel"
                ResL(3) = "Hoch"
            Case "Ita"
                ResL(0) = "-"
                ResL(1) = "Bassa"
                ResL(2) = "Media"
                ResL(3) = "Alta"
            Case Else
                ResL(0) = "-"
                ResL(1) = "Low"
                ResL(2) = "Middle"
                ResL(3) = "High"
        End Select
        For i As Integer = 0 To 3
            Dr = TabRisoluzioni.NewRow()
            Dr(0) = ResId(i)
            Dr(1) = ResL(i)
            TabRisoluzioni.Rows.Add(Dr)
        Next
        ' Opening SqlConn once around the four fills keeps an adapter on this connection from
        ' opening and closing it for each fill; Finally closes it even when a fill throws.
        SqlConn.Open()
        Try
            '--------------------------------------------------------------------------------
            Me.daListePrezzi.Fill(Me.DsPrezzi1, "TabListePrezzi")
            Me.daColori.Fill(Me.DsPrezzi1, "TabColori")
            Me.daListini.Fill(Me.DsPrezzi1, "Listini")
            Me.daMisure.Fill(Me.DsPrezzi1, "TabMisure")
            '================================================================================
        Finally
            SqlConn.Close()
        End Try


        ' Supplier abbreviations are listed in table order, skipping null values; a value used by
        ' several suppliers appears once per supplier.
        For Each Dr In DsPrezzi1.Fornitori.Rows
            If Dr("CliForSiglaID") IsNot DBNull.Value Then
                ComboForSigla.Items.Add(CStr(Dr("CliForSiglaID")))
            End If
        Next

        ' FindStringExact returns -1 when DittaKey is not among the abbreviations, leaving nothing
        ' selected; the export tab is enabled only if at least one abbreviation was added.
        ComboForSigla.SelectedIndex = ComboForSigla.FindStringExact(DittaKey)
        If ComboForSigla.Items.Count > 0 Then
            TabExport.Enabled = True
        Else
            TabExport.Enabled = False
        End If

        IsLoading = False

        ' Called after IsLoading is cleared, with the group that is selected once loading ends.
        FillComboMisure(CStr(ComboGruppo.SelectedValue))

    End Sub
    ''' <summary>
    ''' MyMsg holds "caption|text" with $PicFile as placeholder; e.g. "Picture|File $PicFile
    ''' missing" with "a.jpg" shows caption "Picture" and text "File a.jpg missing".
    ''' </summary>
    Private Sub MsgPicFileNotFound(ByVal MyMsg As String, ByVal PicFile As String)
        Dim Errmsgs() As String = MyMsg.Split(CChar("|"))
        If Errmsgs.Length > 1 Then
            Errmsgs(1) = Errmsgs(1).Replace("$PicFile", PicFile)
        End If
        MessageBox.Show(Errmsgs(1), Errmsgs(0), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' For a chosen supplier, its articles are loaded into SelArt and each group holding a listed
    ''' article gets the supplier ID in ForID, so the filter "ForID = n" shows just those groups.
    ''' Because ForID is overwritten on each choice, a group shared by two suppliers keeps the last
    ''' one. Choosing "all" clears SelArt and restores the base filter.
    ''' </summary>
    Private Sub ComboFornitore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFornitore.SelectedIndexChanged
        Dim NewFilter As String
        If IsLoading = False AndAlso ComboFornitore.SelectedValue IsNot Nothing Then

            txbModID.Text = ""

            NewFilter = TabArtGruppiBaseFilter
            ComboProdCat.Enabled = True

            If ComboFornitore.Text <> AllFornitori Then
                Cursor.Current = Cursors.WaitCursor

                LoadSelArt("", "", CInt(ComboFornitore.SelectedValue))

                ' The flag stops the category handler from running while the filter and category
                ' combo are reset.
                IsLoading = True
                DataViewGruppi.RowFilter = TabArtGruppiBaseFilter
                ComboProdCat.SelectedIndex = ComboProdCat.FindStringExact(AllCategorie)

                For Each R As DataRow In DsPrezzi1.SelArt.Rows
                    Dim CC As New Config.CodControl(CStr(R("CodControl")))
                    If CC.VisibileListino Then
                        ' FindByID returns Nothing for a group missing from TabArtGruppi, and such
                        ' articles are passed over.
                        Dim ArtGr As DataRow = DsPrezzi1.TabArtGruppi.FindByID(CStr(R("Gruppo")))
                        If Not ArtGr Is Nothing Then
                            If ArtGr("ForID") Is DBNull.Value OrElse CInt(ArtGr("ForID")) <> CInt(ComboFornitore.SelectedValue) Then
                                ArtGr("ForID") = CInt(ComboFornitore.SelectedValue)
                            End If
                        End If
                    End If
                Next


                IsLoading = False

                ' For supplier 12 the filter becomes TabArtGruppiBaseFilter & " AND ForID = 12";
                ' the category combo is disabled because the supplier filter takes its place.
                NewFilter &= " AND ForID = " & CStr(ComboFornitore.SelectedValue)
                ComboProdCat.Enabled = False
            Else
                DsPrezzi1.SelArt.Clear()
            End If

            ' Applied after the loop, since the ForID values must be stamped before the filter can
            ' match them.
            DataViewGruppi.RowFilter = NewFilter

            If ComboGruppo.SelectedValue IsNot Nothing Then
                FillComboMisure(CStr(ComboGruppo.SelectedValue))
            End If

            Cursor.Current = Cursors.Default
            If ComboFornitore.Text <> AllFornitori And DsPrezzi1.SelArt.Rows.Count = 0 Then
                ' The text is split at "|" into message and caption.
                Dim ErrMsgs() As String = "Kein Eintrag gefunden!|Preise nach Lieferant".Split(CChar("|"))
                MessageBox.Show(ErrMsgs(0), ErrMsgs(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters groups by the chosen category, doubling apostrophes so e.g. Kid's becomes 'Kid''s'
    ''' in the filter. Only the first group of the filtered view is loaded, and only when it differs
    ''' from the group selected before filtering.
    ''' </summary>
    Private Sub ComboProdCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboProdCat.SelectedIndexChanged

        If IsLoading = False AndAlso ComboProdCat.Text > "" Then

            txbModID.Text = ""

            Dim Curfilter As String = TabArtGruppiBaseFilter
            If ComboProdCat.Text <> AllCategorie Then Curfilter &= " AND Prod" & VarCulture & " = '" & ComboProdCat.Text.Replace("'", "''") & "'"


            Dim NewGruppo As String = ""
            If ComboGruppo.SelectedValue IsNot Nothing Then
                NewGruppo = CStr(ComboGruppo.SelectedValue)
            End If

            DataViewGruppi.RowFilter = Curfilter

            If DataViewGruppi.Count > 0 Then
                Dim FirstGruppoID As String = CStr(DataViewGruppi(0).Item("ID"))

                If NewGruppo <> FirstGruppoID Then
                    LoadSelectedGruppo(FirstGruppoID)
                End If
            End If

        End If


    End Sub
    ''' <summary>
    ''' Resets the model search and model list, then rebuilds the sizes for the given group.
    ''' </summary>
    Private Sub LoadSelectedGruppo(ByVal NewGruppo As String)

        txbModID.Text = ""
        ListViewMod.Items.Clear()

        FillComboMisure(NewGruppo)
    End Sub

    Private Sub ComboGruppo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboGruppo.SelectedIndexChanged
        If IsLoading = False AndAlso ComboGruppo.SelectedValue IsNot Nothing Then


            LoadSelectedGruppo(CStr(ComboGruppo.SelectedValue))

        End If
    End Sub

    ''' <summary>
    ''' The size combo always starts with "-" and ends selected on it. For an empty group or the
    ''' "all groups" ID no sizes are added. With all suppliers, SelArt is reloaded for the group;
    ''' with one supplier, SelArt already holds its articles and is filtered by the group selected
    ''' in ComboGruppo rather than by the Gruppo argument.
    ''' </summary>
    Private Sub FillComboMisure(ByVal Gruppo As String)
        Dim MyDV As DataView, NewFilter As String
        txbModID.Text = ""
        ComboMisura.Items.Clear()
        ComboMisura.Items.Add("-")
        If Gruppo > "" And Gruppo <> ALLGRUPPIID Then
            ' The view is created before LoadSelArt reloads SelArt and, being a view on that
            ' table, shows the reloaded rows.
            MyDV = New DataView(DsPrezzi1.SelArt)
            MyDV.RowFilter = ""
            If ComboFornitore.Text = AllFornitori Then
                LoadSelArt(Gruppo, "", ALLFORID)
            Else
                If ComboGruppo.SelectedValue IsNot Nothing Then
                    NewFilter = CStr(ComboGruppo.SelectedValue)
                    NewFilter = NewFilter.Replace("'", "''")
                    MyDV.RowFilter = "Gruppo = '" & NewFilter & "'"
                End If
            End If

            For Each DRW As DataRowView In MyDV
                ' Each size is added once, and only for articles whose CodControl allows the price
                ' list.
                If New Config.CodControl(CStr(DRW("CodControl"))).VisibileListino AndAlso ComboMisura.FindStringExact(DRW("MisID").ToString) = -1 Then
                    ComboMisura.Items.Add(DRW("MisID"))
                End If
            Next

        End If
        ComboMisura.SelectedIndex = 0
    End Sub
    Private Sub txbModID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbModID.Enter
        txbModID.Text = ""
    End Sub

    ''' <summary>
    ''' Clears SelArt and appends a WHERE clause to the base command text, so that text must not
    ''' already end in a WHERE or ORDER BY. ForID above -1 takes precedence, then ModID, then
    ''' Gruppo; e.g. ForID 7 adds " WHERE (ForID = 7) ORDER BY ModID, MisID", and ModID "AB" matches
    ''' every model starting with AB, unsorted.
    ''' </summary>
    Private Sub LoadSelArt(ByVal Gruppo As String, ByVal ModID As String, ByVal ForID As Integer)
        '/*----------------------------------------------------------------------------------
        '' pulizia set dati.. carica dati
        '' filtra per : fornitore or modello or gruppo
        ''-------------------------------------------------------------------------------
        DsPrezzi1.SelArt.Clear()
        Dim OldCmdText As String = SqlSelectCommand5.CommandText
        Dim ModIDParam As SqlParameter = Nothing
        If ForID > -1 Then
            SqlSelectCommand5.CommandText &= " WHERE (ForID = " & CStr(ForID) & ") ORDER BY ModID, MisID"
        Else
            If ModID <> "" Then
                SqlSelectCommand5.CommandText &= " WHERE (ModID LIKE @ModID + '%')"
                ModIDParam = SqlSelectCommand5.Parameters.AddWithValue("@ModID", ModID)
            Else
                Dim NewGruppo As String = Gruppo.Replace("'", "''")
                SqlSelectCommand5.CommandText &= " WHERE (Gruppo = N'" & NewGruppo & "') ORDER BY ModID, MisID"

            End If
        End If
        ' Finally puts back the original text and removes the added parameter, so the next call
        ' starts from the base query even if the fill fails.
        Try
            Me.daSelArt.Fill(Me.DsPrezzi1.SelArt)
        Finally
            SqlSelectCommand5.CommandText = OldCmdText
            If ModIDParam IsNot Nothing Then
                SqlSelectCommand5.Parameters.Remove(ModIDParam)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Lists each model once, with an image at the same index in both image lists. Every added item
    ''' adds exactly one image, either its FotoIco or the NoBild placeholder, so ImgCounter stays in
    ''' step with the image lists. With one supplier the rows are filtered by the model prefix
    ''' typed, or else by the selected group; with all suppliers the whole SelArt is shown.
    ''' </summary>
    Private Sub LoadListViewMod()
        Dim BuildVal As Boolean
        ListViewMod.Items.Clear()
        ImageSmallPrez.Images.Clear()
        ImageLargePrez.Images.Clear()
        ListViewMod.View = View.LargeIcon


        Dim AL As New ArrayList
        Dim NewFilter As String
        Dim MyDV As DataView = New DataView(DsPrezzi1.SelArt)
        MyDV.RowFilter = ""

        If ComboFornitore.Text <> AllFornitori Then
            If txbModID.Text <> "" Then
                MyDV.RowFilter = "ModID LIKE '" & txbModID.Text.Replace("'", "''") & "%'"
            Else
                If ComboGruppo.SelectedValue IsNot Nothing Then
                    NewFilter = CStr(ComboGruppo.SelectedValue)
                    NewFilter = NewFilter.Replace("'", "''")
                    MyDV.RowFilter = "Gruppo = '" & NewFilter & "'"
                End If
            End If
        End If
        Dim ImgCounter As Integer = 0
        For Each DRw As DataRowView In MyDV
            If New Config.CodControl(CStr(DRw("CodControl"))).VisibileListino AndAlso AL.Contains(CStr(DRw("ModID"))) = False Then

                AL.Add(CStr(DRw("ModID")))
                ' Item text is ModID, a space and the description in SelectedLingua; the subitems
                ' follow in a fixed order: ModID, then Ita, Deu, Eng, Esp and Fra descriptions.
                Dim itm As New ListViewItem(DRw("ModID").ToString + " " + DRw("Desc" + SelectedLingua).ToString, ImgCounter)
                ListViewMod.Items.Add(itm)
                itm.SubItems.Add(DRw("ModID").ToString)
                itm.SubItems.Add(DRw("DescIta").ToString)
                itm.SubItems.Add(DRw("DescDeu").ToString)
                itm.SubItems.Add(DRw("DescEng").ToString)
                itm.SubItems.Add(DRw("DescEsp").ToString)
                itm.SubItems.Add(DRw("DescFra").ToString)

                BuildVal = True
                ' A null or empty FotoIco falls through to the placeholder image.
                If DRw("FotoIco") IsNot DBNull.Value Then
                    Dim MyImg As Byte() = CType(DRw("FotoIco"), Byte())
                    If MyImg.Length > 0 Then
                        Dim stream As System.IO.MemoryStream
                        stream = New System.IO.MemoryStream(MyImg.Length)
                        stream.Write(MyImg, 0, MyImg.Length)
                        ImageSmallPrez.Images.Add(Image.FromStream(stream))
                        ImageLargePrez.Images.Add(Image.FromStream(stream))
                        stream.Close()
                        BuildVal = False
                    End If
                End If

                If BuildVal Then
                    ' The file image is copied into new Bitmaps so Using can dispose it while the
                    ' copies stay in the image lists.
                    Using NoBildImg As Image = Image.FromFile(NoBild)
                        ImageSmallPrez.Images.Add(New Bitmap(NoBildImg))
                        ImageLargePrez.Images.Add(New Bitmap(NoBildImg))
                    End Using
                End If

                ImgCounter += 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Reloads SelArt for the group and lists each listed-visible model once, like LoadListViewMod
    ''' but without images; it replaces the SelArt rows the other views read.
    ''' </summary>
    Private Sub LoadListViewPrint(ByVal Gruppo As String)
        ListViewPrint.Items.Clear()
        LoadSelArt(Gruppo, "", ALLFORID)
        Dim AL As New ArrayList
        Dim ImgCounter As Integer = 0
        For Each DRw As DataRow In DsPrezzi1.SelArt.Rows
            If New Config.CodControl(CStr(DRw("CodControl"))).VisibileListino AndAlso AL.Contains(CStr(DRw("ModID"))) = False Then
                AL.Add(CStr(DRw("ModID")))
                Dim itm As New ListViewItem(DRw("ModID").ToString + " " + DRw("Desc" + SelectedLingua).ToString, ImgCounter)
                ListViewPrint.Items.Add(itm)
                itm.SubItems.Add(DRw("ModID").ToString)
                itm.SubItems.Add(DRw("DescIta").ToString)
                itm.SubItems.Add(DRw("DescDeu").ToString)
                itm.SubItems.Add(DRw("DescEng").ToString)
                itm.SubItems.Add(DRw("DescEsp").ToString)
                itm.SubItems.Add(DRw("DescFra").ToString)
                ImgCounter += 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' PrtErr and ErrMsgCount are reset first so the message box shows only messages from this
    ''' build; an empty color string is passed when no default color is selected.
    ''' </summary>
    Private Sub DisplayPrezzi()
        PrtErr = ""
        ErrMsgCount = 0
        Dim StrModColor As String = ""
        If ComboDefImaColor.SelectedValue IsNot Nothing Then
            StrModColor = ComboDefImaColor.SelectedValue.ToString
        End If

        BuildTablePrezzi(ListViewMod, ComboMisura.Text, StrModColor, SelResolution)


        If PrtErr <> "" Then
            MessageBox.Show(PrtErr, "Druckmeldungen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        TblPrezziOut()

    End Sub
    ''' <summary>
    ''' Returns "" when TabID is not in TabListePrezzi. Otherwise it sets FormatPrezziTot and
    ''' LocCultureInfo: "0.00 $" gives "$ #,##0.00" with en-US, so 1234.5 shows as $ 1,234.50, and
    ''' "0.00" gives "#,##0.00" with de-DE, showing 1.234,50. When RealeCalcolo is False, the table
    ''' before the first "|" of ParamCalc is returned, e.g. "A|B" gives "A"; otherwise TabID itself.
    ''' </summary>
    Private Function GetTabReale(ByVal TabID As String) As String
        Dim RetVal As String = TabID
        Dim MyDrw As DataRow = DsPrezzi1.TabListePrezzi.FindByID(TabID)
        If Not MyDrw Is Nothing Then
            GetP = New GetPrezzi.GetPrezzi
            GetP.ConnStr = SqlConn.ConnectionString
            GetP.PrezziKeys.TabID = TabID
            Dim StrFormatPrezzi As String = GetP.FormatPrezzi
            LocCultureInfo = Globalization.CultureInfo.CreateSpecificCulture("de-DE")
            If StrFormatPrezzi IsNot Nothing AndAlso StrFormatPrezzi.EndsWith(" $") Then
                FormatPrezziTot = "$ #,##" & StrFormatPrezzi.Substring(0, StrFormatPrezzi.Length - 2)
                LocCultureInfo = Globalization.CultureInfo.CreateSpecificCulture("en-US")
            Else
                FormatPrezziTot = "#,##" & StrFormatPrezzi
            End If
            ' A missing format is replaced by "0.00", giving "#,##0.00" with the de-DE culture set
            ' above.
            If StrFormatPrezzi Is Nothing Then
                MsgBox("FormatPrezzi(InitCliValues) returns nothing!" & vbCrLf & "set to '0.00'")
                StrFormatPrezzi = "0.00"
                FormatPrezziTot = "#,##" & StrFormatPrezzi

            End If
            RetVal = TabID
            If CBool(MyDrw("RealeCalcolo")) = False Then
                Dim ParCalc() As String = Split(MyDrw("ParamCalc").ToString, "|")
                If ParCalc Is Nothing Then
                    MsgBox("Assertion failed(GetTabReale): " & TabID & " ParamCalc  not found!")
                Else
                    RetVal = CStr(ParCalc(0))
                End If
            End If
        Else
            RetVal = ""
        End If
        Return RetVal
    End Function


End Class
