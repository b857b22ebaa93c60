' Loads a chosen customer's settings into the offer form and drives article browsing and picture
' loading. GetCliRow reads the customer row and sets up pool handling. InitCliValues then fills
' the shared fields (language, price list, size column, discount, price formats) that LoadGruppo,
' butSelArtOK_Click and CercaSubArt read when they build combos and list items. Category and group
' combos filter the article table and rebuild the size and colour filters. The OK button lists
' matching articles and hands their keys to BackgroundWorker1, which adds one picture per key in
' the same order, so each item's image index matches its image.
Imports System.IO 'MemoryStream

Partial Public Class OfferteForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Price lookup object, rebuilt on every InitCliValues with the connection and the customer's
    ''' price list key.
    ''' </summary>
    Private GetP As GetPrezzi.GetPrezzi
    ''' <summary>
    ''' File path of the fallback picture, used when an article has no stored photo or its row
    ''' cannot be found again.
    ''' </summary>
    Private NoBild As String
    Private CliForLingua As String
    ''' <summary>
    ''' Price list key: the customer's own list, "BASE" when it has none, or a pool customer's list
    ''' in distributor mode.
    ''' </summary>
    Private CliForListino As String
    ''' <summary>
    ''' Column name ("MisCm" or "MisInch") used to read size text from SelArt rows.
    ''' </summary>
    Private CliForMisDesc As String
    ''' <summary>
    ''' AllCategorie, AllMisure and AllColori are the combo values that mean no filter; the size and
    ''' colour ones are also the first rows of TblMisure and TblColori.
    ''' </summary>
    Private AllCategorie As String
    Private AllMisure As String
    Private AllColori As String
    ''' <summary>
    ''' When set, LoadGruppo only clears the group, size and colour selections and loads nothing.
    ''' </summary>
    Private IsLoadingGruppo As Boolean
    Private CompoInAllMisure As Boolean
    ''' <summary>
    ''' Customer discount as a fraction, e.g. 15 in txbSconto becomes 0.15.
    ''' </summary>
    Private SaveSconto As Single
    Private FormatPrezziTot As String
    ''' <summary>
    ''' When set, the next matching list click only clears this flag and leaves the quantity
    ''' unchanged.
    ''' </summary>
    Private IsNewArtItem As Boolean
    Private TblMisure As DataTable
    Private TblColori As DataTable
    Private TblProdCat As DataTable
    ''' <summary>
    ''' The distributor's own price list, filled only when the customer is the configured
    ''' distributor; reset to empty on each InitCliValues.
    ''' </summary>
    Private DistributorListino As String
    ''' <summary>
    ''' Exchange factor between the distributor's and the customer's price lists, set by
    ''' SetCambioPerDiffValutaListe.
    ''' </summary>
    Private CambioPerDiffValutaListe As Decimal

    Private Sub InitCliValues(ByVal drC As DataRow)
        DistributorListino = ""

        ' Rebinds the combo display texts only when the language actually changes.
        If drC("Lingua") <> CliForLingua Then
            CliForLingua = drC("Lingua")
            SetComboDispMember(CliForLingua)
        End If

        ' Element 0 becomes the customer part of the message and element 1 is the dialog caption
        ' for both price list warnings.
        Dim ArrMessage() As String = {"", "Check Preisliste"}

        ' A customer without a price list still gets prices, from "BASE", after a warning.
        If drC("Listino") Is DBNull.Value Then
            ArrMessage(0) = " Kunde Nr. " & drC("ID")
            MessageBox.Show("Keine Preislistendefinition " & ArrMessage(0) & _
                            ControlChars.CrLf & "fahre fort mit Preisliste ""BASE""", _
                            ArrMessage(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            CliForListino = "BASE"
        Else
            CliForListino = drC("Listino")
        End If

        ' In distributor mode a pool customer selected in DataViewCliPool can override the price
        ' list chosen above.
        If IsDistributor Then
            If CInt(drC("ID")) = CfgDistributorID Then
                DistributorListino = CliForListino
            End If

            Dim drCliPool As DataRow = Nothing
            Dim CliPoolID As String = "0"
            ' The pool row counts only when the view holds exactly one row; CliPoolID "0" means no
            ' pool customer.
            If Me.DataViewCliPool.Count = 1 Then
                drCliPool = Me.DataViewCliPool(0).Row
                CliPoolID = drCliPool("ID")
            End If
            ' A pool customer with its own list replaces the customer's list; without one, the
            ' list found above stays in use.
            If CliPoolID <> "0" Then
                If drCliPool("Listino") Is DBNull.Value Then
                    ArrMessage(0) = "PoolKunde Nr. " & CliPoolID
                    MessageBox.Show("Keine Preislistendefinition " & ArrMessage(0) & _
                                    ControlChars.CrLf & "fahre fort mit Preisliste des Distributors!", _
                                    ArrMessage(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    CliForListino = drCliPool("Listino")
                End If
            End If
        End If

        ' Label text is name, then place and phone when present, e.g. "Name - Place - Phone".
        Dim ClientName As String
        ClientName = drC("RagioneSoc")
        If Not drC("Localita") Is DBNull.Value Then ClientName = ClientName & " - " & drC("Localita")
        If Not drC("Telefono") Is DBNull.Value Then ClientName = ClientName & " - " & drC("Telefono")
        Me.LinkLabCliente.Text = ClientName

        ' Sizes show in cm unless the nation test below switches to inches.
        Me.CliForMisDesc = "MisCm"
        If Not drC("Nazione") Is DBNull.Value Then
            ' This is a substring match against the setting, so any non-empty Nazione value
            ' contained anywhere in NationShowInch switches to inch sizes.
            If CStr(drC("Nazione")) <> "" AndAlso Cfg.ReadCfg("NationShowInch").IndexOf(CStr(drC("Nazione"))) > -1 Then Me.CliForMisDesc = "MisInch"
        End If

        ' The discount is prefilled only when ScontoActive is 2 or 4 and the stored value is
        ' non-zero, shown as a whole number, e.g. 12.4 shows as 12.
        Me.txbSconto.Text = "0"
        If Me.ScontoActive = 2 Or Me.ScontoActive = 4 Then
            If Not drC("Sconto") Is DBNull.Value Then
                If CType(drC("Sconto"), Single) <> 0 Then
                    Me.txbSconto.Text = CType(drC("Sconto"), Single).ToString("0")
                End If
            End If
        End If
        ' Reads the text back, so SaveSconto matches what is shown, e.g. "12" gives 0.12.
        Me.SaveSconto = CType(Me.txbSconto.Text, Single) / 100

        ' The caption for document type "OFF" is read from the column "Cau" plus the language
        ' code.
        Dim drTT As DataRow = Me.DsOfferte1.TabCauParti.FindByID("OFF")
        Me.labDocTipo.Text = drTT("Cau" & CliForLingua)

        'FormatPrezziTot
        Me.GetP = New GetPrezzi.GetPrezzi
        Me.GetP.ConnStr = Me.SqlConn.ConnectionString
        Me.GetP.PrezziKeys.TabID = Me.CliForListino
        Me.GetP.DBType = "Sql"
        Dim FormatPrezzi As String = Me.GetP.FormatPrezzi
        ' Prefixes digit grouping, e.g. "0.00" becomes "#,##0.00"; when FormatPrezzi is Nothing
        ' the concatenation yields just "#,##", so the value is rebuilt below.
        Me.FormatPrezziTot = "#,##" & FormatPrezzi
        If FormatPrezzi Is Nothing Then
            MsgBox("FormatPrezzi(InitCliValues) returns nothing!" & ControlChars.CrLf & "set to '0.00'")
            FormatPrezzi = "0.00"
            Me.FormatPrezziTot = "#,##" & FormatPrezzi
        End If

        ' Column 14 uses only the part before the first space, e.g. "0.00 X" gives "0.00"; column
        ' 15 keeps the whole format string.
        Dim SpacePos As Integer = FormatPrezzi.IndexOf(" "c)
        If SpacePos > -1 Then
            Me.DataGridTextBoxColumn14.Format = FormatPrezzi.Substring(0, SpacePos)
        Else
            Me.DataGridTextBoxColumn14.Format = FormatPrezzi
        End If
        Me.DataGridTextBoxColumn15.Format = FormatPrezzi

    End Sub

    ''' <summary>
    ''' Fetches only the exchange factor between the distributor's list (TabID) and the customer's
    ''' list, so DistributorListino and CliForListino must be set first by InitCliValues.
    ''' </summary>
    Private Sub SetCambioPerDiffValutaListe(ByVal StrPoolCliID As String)
        Dim GetCambioPerDiffValutaListe As New GetPrezzi.GetPrezzi
        GetCambioPerDiffValutaListe.ConnStr = Me.SqlConn.ConnectionString
        GetCambioPerDiffValutaListe.GetOnlyCambio = True
        GetCambioPerDiffValutaListe.PrezziKeys.TabID = Me.DistributorListino
        GetCambioPerDiffValutaListe.GetPrezziDaListino = Me.CliForListino
        GetCambioPerDiffValutaListe.ChkCompoInAllMisure = Me.CompoInAllMisure
        GetCambioPerDiffValutaListe.Prezzi()
        ' Any message is shown as an error when GPReturn is non-zero, otherwise as a warning; the
        ' factor is stored either way.
        If GetCambioPerDiffValutaListe.GPMessage <> "" Then
            If GetCambioPerDiffValutaListe.GPReturn <> 0 Then
                MessageBox.Show("Poolkunde Nr. " & StrPoolCliID & ":" & ControlChars.CrLf & _
                                GetCambioPerDiffValutaListe.GPMessage, "Kursermittlung", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Poolkunde Nr. " & StrPoolCliID & ":" & ControlChars.CrLf & _
                                GetCambioPerDiffValutaListe.GPMessage, "Kursermittlung", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Me.CambioPerDiffValutaListe = GetCambioPerDiffValutaListe.CambioPerDiffValutaListe
    End Sub

    ''' <summary>
    ''' Loads the customer by ID and sets up pool selection; returns Nothing when no row exists or
    ''' loading throws, after showing both IDs and the error.
    ''' </summary>
    Private Function GetCliRow(ByVal CliForID As Integer, ByVal PoolCliID As Integer) As DataRow
        ' The shipping button starts disabled and is enabled only for a non-empty SpedNome that
        ' does not start with "pool#".
        Me.butAnaSpedizione.Enabled = False

        Dim drC As DataRow = Nothing
        Try
            Me.ClientiTableAdapter1.FillByID(Me.DsOfferte1.Clienti, CliForID)
            If Me.DsOfferte1.Clienti.Rows.Count > 0 Then
                drC = Me.DsOfferte1.Clienti.Rows(0)
                ' Reset here so only SelectPoolClienti can mark the customer as a pool owner.
                Me.IsCliWithPool = False
                If Me.IsDistributor Then
                    ' Distributors get the pool customer passed in; the returned row is not used
                    ' here, only the view filter it sets.
                    GetPoolCliRow(PoolCliID)
                Else
                    SelectPoolClienti(drC)
                End If
                If Not drC("SpedNome") Is DBNull.Value Then
                    If CType(drC("SpedNome"), String) <> "" Then
                        If Not CType(drC("SpedNome"), String).StartsWith("pool#") Then Me.butAnaSpedizione.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("CliForID=" & CliForID.ToString & ", PoolCliID=" & PoolCliID.ToString & ", " & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
        End Try

        Return drC
    End Function

    ''' <summary>
    ''' Filters DataViewCliPool to one pool customer ID, loading it from the database if the view
    ''' lacks it, and returns its row or Nothing for ID 0.
    ''' </summary>
    Private Function GetPoolCliRow(ByVal PoolCliID As Integer) As DataRow
        Dim drP As DataRow = Nothing
        ' The combo stays disabled because the pool customer is fixed by the caller.
        Me.ComboPoolCli.Enabled = False
        Me.DataViewCliPool.RowFilter = "ID = " & PoolCliID
        ' ID 0 is never fetched, so it must already be in SelCliPool to avoid the message below.
        If Me.DataViewCliPool.Count = 0 And Not PoolCliID = 0 Then
            Me.SelCliPoolTableAdapter1.FillByID(Me.DsOfferte1.SelCliPool, PoolCliID)
        End If
        If Me.DataViewCliPool.Count = 1 Then
            If Not PoolCliID = 0 Then
                drP = Me.DataViewCliPool(0).Row
            End If
        Else
            MsgBox("Poolkunde Nr. " & PoolCliID & ": keine Daten!")
        End If
        ' Refreshing the currency manager makes the bound combo reflect the new filter.
        DirectCast(Me.ComboPoolCli.DataBindings(0).BindingManagerBase, CurrencyManager).Refresh()
        Return drP
    End Function

    Private Sub SelectPoolClienti(ByVal drC As DataRow)
        Me.ComboPoolCli.Enabled = False
        If Not drC("SpedNome") Is DBNull.Value Then
            ' Only an exact "pool#" marks a pool owner; its members have SpedNome "pool# " plus
            ' the owner ID, e.g. owner 42 gives "pool# 42", and the ID 0 row is kept as well.
            If CType(drC("SpedNome"), String) = "pool#" Then
                Me.DataViewCliPool.RowFilter = "ID = 0 OR SpedNome = '" & _
                "pool# " & _
                drC("ID") & _
                "'"
                DirectCast(Me.ComboPoolCli.DataBindings(0).BindingManagerBase, CurrencyManager).Refresh()
                Me.IsCliWithPool = True
                Me.ComboPoolCli.Enabled = True
            End If
        End If
    End Sub

#Region " Combo_ "

    Private Sub ComboProdCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboProdCat.SelectedIndexChanged
        ' A string comparison, true for any non-empty selected value.
        If Me.ComboProdCat.SelectedValue > "" Then
            Dim Filter As String
            If Me.ComboProdCat.SelectedValue <> Me.AllCategorie Then
                ' Filters groups on the category column for the current language, e.g. "Prod" plus
                ' the language code.
                Filter = "Prod" + Me.CliForLingua + " = '" + Me.ComboProdCat.SelectedValue + "'"
            Else
                Filter = ""
            End If
            Me.DataViewGruppi.RowFilter = Filter

            Me.LoadGruppo()
        End If

    End Sub

    Private Sub ComboGruppo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboGruppo.SelectedIndexChanged
        If Not Me.ComboGruppo.SelectedValue Is Nothing Then
            Me.LoadGruppo()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the articles of the selected group and rebuilds the size and colour filter tables
    ''' from those visible for sale, then selects the no-filter row in both combos.
    ''' </summary>
    Private Sub LoadGruppo()
        If Not Me.ComboGruppo.SelectedValue Is Nothing Then
            ' The article list is cleared even when loading is suppressed, so stale items never
            ' stay beside a changed group.
            Me.ListViewArt.Items.Clear()
            If Me.IsLoadingGruppo Then
                Me.ComboGruppo.SelectedIndex = -1
                Me.ComboMisura.SelectedIndex = -1
                Me.ComboColore.SelectedIndex = -1
                Exit Sub
            End If

            ' Doubles single quotes for the fill parameter.
            Dim Gruppo As String = Me.ComboGruppo.SelectedValue.ToString.Replace("'", "''")

            Me.SelArtTableAdapter1.ClearBeforeFill = True
            Me.SelArtTableAdapter1.FillByGruppo(Me.DsOfferte1.SelArt, Gruppo)

            Me.TblMisure = New DataTable

            Me.TblMisure.Columns.Add("ID", GetType(String))
            Me.TblMisure.Columns.Add("Desc", GetType(String))
            ' ID is the primary key, so Rows.Find below adds each size or colour only once however
            ' many articles share it.
            Me.TblMisure.PrimaryKey = New DataColumn() {Me.TblMisure.Columns("ID")}
            Dim drM As DataRow = Me.TblMisure.NewRow
            drM("ID") = Me.AllMisure
            drM("Desc") = Me.AllMisure
            Me.TblMisure.Rows.Add(drM)

            Me.TblColori = New DataTable

            Me.TblColori.Columns.Add("ID", GetType(String))
            Me.TblColori.Columns.Add("Desc", GetType(String))
            Me.TblColori.PrimaryKey = New DataColumn() {Me.TblColori.Columns("ID")}
            Dim drC As DataRow = Me.TblColori.NewRow
            drC("ID") = Me.AllColori
            drC("Desc") = Me.AllColori
            Me.TblColori.Rows.Add(drC)

            For Each drS As DataRow In Me.DsOfferte1.SelArt.Rows
                Dim cc As New Config.CodControl(drS("CodControl"))

                If cc.VisibileVendita Then
                    If Me.TblMisure.Rows.Find(drS("MisID")) Is Nothing Then
                        Dim drM2 As DataRow = Me.TblMisure.NewRow
                        drM2("ID") = drS("MisID")
                        ' Display text is size text plus the ID in brackets, e.g. size text then "
                        ' (" then MisID then ")".
                        drM2("Desc") = drS(Me.CliForMisDesc) + " (" + CStr(drS("MisID")) + ")"
                        Me.TblMisure.Rows.Add(drM2)
                    End If
                    If Me.TblColori.Rows.Find(drS("ColID")) Is Nothing Then
                        Dim drC2 As DataRow = Me.TblColori.NewRow
                        drC2("ID") = drS("ColID")
                        drC2("Desc") = drS("Col" & Me.CliForLingua) & " (" & drS("ColID") & ")"
                        Me.TblColori.Rows.Add(drC2)
                    End If
                End If
            Next

            ' Sizes sort by ID and colours by display text; the no-filter row is sorted in too, so
            ' it is found by its text rather than by position.
            Me.TblMisure.DefaultView.Sort = "ID"
            Me.ComboMisura.DataSource = Me.TblMisure
            Me.ComboMisura.DisplayMember = "Desc"
            Me.ComboMisura.ValueMember = "ID"
            Me.ComboMisura.DropDownWidth = 128
            Me.ComboMisura.SelectedIndex = Me.ComboMisura.FindStringExact(Me.AllMisure)

            Me.TblColori.DefaultView.Sort = "Desc"
            Me.ComboColore.DataSource = Me.TblColori
            Me.ComboColore.DisplayMember = "Desc"
            Me.ComboColore.ValueMember = "ID"
            Me.ComboColore.DropDownWidth = 200
            Me.ComboColore.SelectedIndex = Me.ComboColore.FindStringExact(Me.AllColori)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Lists the loaded articles that pass the size and colour filters and are visible for sale,
    ''' then starts the worker to load their pictures.
    ''' </summary>
    Private Sub butSelArtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelArtOK.Click
        Me.ListViewArt.Items.Clear()
        ' Image lists are cleared and detached so the worker fills them unseen; RunWorkerCompleted
        ' reattaches them and re-enables the button.
        Me.ImageSmall.Images.Clear()
        Me.ImageLarge.Images.Clear()
        Me.ListViewArt.LargeImageList = Nothing
        Me.ListViewArt.SmallImageList = Nothing

        Dim OneStr As String
        Dim Arr As New ArrayList
        Me.butSelArtOK.Enabled = False

        Dim iCtr As Integer = 0

        For Each drS As DataRow In Me.DsOfferte1.SelArt.Rows
            ' A filter that is Nothing or the no-filter value matches every row; both conditions
            ' must hold.
            If (Me.ComboMisura.SelectedValue Is Nothing OrElse _
                Me.ComboMisura.SelectedValue = Me.AllMisure OrElse _
                Me.ComboMisura.SelectedValue = drS("MisID")) And _
                (Me.ComboColore.SelectedValue Is Nothing OrElse _
                Me.ComboColore.SelectedValue = Me.AllColori OrElse _
                Me.ComboColore.SelectedValue = drS("ColID")) Then
                Dim cc As New Config.CodControl(drS("CodControl"))

                If cc.VisibileVendita Then
                    ' iCtr is the image index and grows only for listed items, matching the order
                    ' in which the worker adds one picture per key.
                    Dim lvi As New ListViewItem(drS("ModID").ToString & " " & _
                                                drS("Desc" & Me.CliForLingua).ToString.Trim & " " & _
                                                drS(Me.CliForMisDesc).ToString & " " & _
                                                drS("Col" & Me.CliForLingua).ToString, iCtr)
                    Me.ListViewArt.Items.Add(lvi)
                    ' Sub-items 1 to 4 hold ModID, MisID, ColID and Gruppo; ListViewArt_MouseClick
                    ' reads them by these positions.
                    lvi.SubItems.Add(drS("ModID").ToString)
                    lvi.SubItems.Add(drS("MisID").ToString)
                    lvi.SubItems.Add(drS("ColID").ToString)
                    lvi.SubItems.Add(drS("Gruppo").ToString)

                    ' The "|"-joined key lets the worker find the same row again with
                    ' FindByModIDMisIDColIDGruppo.
                    OneStr = drS("ModID") & "|" & _
                             drS("MisID") & "|" & _
                             drS("ColID") & "|" & _
                             drS("Gruppo")
                    Arr.Add(OneStr)
                    iCtr += 1
                End If
            End If
        Next

        Me.BackgroundWorker1.RunWorkerAsync(Arr)
    End Sub

    ''' <summary>
    ''' Lists articles whose ModID starts with SubArt, after a Yes/No question when Msg is
    ''' non-empty; No is the default and returns False without touching the list.
    ''' </summary>
    Private Function CercaSubArt(ByVal SubArt As String, ByVal Msg As String) As Boolean
        If Msg <> "" Then
            ' Text and caption are joined with "|" and split back apart.
            Dim ArrMsg() As String = (Msg & ControlChars.CrLf & ControlChars.CrLf & _
                                      "Alle Artikel mit """ & SubArt & """ anzeigen?|suche Artikel").Split("|"c)
            If MessageBox.Show(ArrMsg(0), ArrMsg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        Me.ListViewArt.Items.Clear()
        Me.ImageSmall.Images.Clear()
        Me.ImageLarge.Images.Clear()
        Me.ListViewArt.LargeImageList = Nothing
        Me.ListViewArt.SmallImageList = Nothing

        Me.SelArtTableAdapter1.ClearBeforeFill = True
        ' The "%" suffix makes a prefix match, e.g. "AB" finds "AB100".
        Me.SelArtTableAdapter1.FillByLikeModID(Me.DsOfferte1.SelArt, SubArt & "%")
        Dim lvicounter As Integer = 0
        ' No pictures are loaded here, and the image lists stay cleared and detached.
        For Each drS As DataRow In Me.DsOfferte1.SelArt.Rows
            Dim cc As New Config.CodControl(drS("CodControl"))

            If cc.VisibileVendita Then
                Dim lvi As New ListViewItem(drS("ModID").ToString & " " & _
                                            drS("Desc" & Me.CliForLingua).ToString.Trim & " " & _
                                            drS(Me.CliForMisDesc).ToString & " " & _
                                            drS("Col" & Me.CliForLingua).ToString, lvicounter)
                Me.ListViewArt.Items.Add(lvi)
                lvi.SubItems.Add(drS("ModID").ToString)
                lvi.SubItems.Add(drS("MisID").ToString)
                lvi.SubItems.Add(drS("ColID").ToString)
                lvi.SubItems.Add(drS("Gruppo").ToString)
                lvicounter += 1
            End If
        Next

        ' Tests loaded rows, not listed items, so a prefix matching only articles hidden from sale
        ' returns True with an empty list.
        If Me.DsOfferte1.SelArt.Rows.Count = 0 Then
            MsgBox("no results")
            Return False
        End If
        Return True

    End Function

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim Arr As ArrayList = e.Argument
        ' The fallback picture is loaded once and reused for every article without a photo.
        Dim NoBildIma As Bitmap = Bitmap.FromFile(Me.NoBild)

        Dim ArrStr() As String

        For Each Str As String In Arr
            ArrStr = Str.Split("|"c)
            Dim dr As DataRow = Me.DsOfferte1.SelArt.FindByModIDMisIDColIDGruppo(ArrStr(0), ArrStr(1), ArrStr(2), ArrStr(3))
            ' LoadIco adds exactly one image to each list per key, even when the row is not found,
            ' so images stay aligned with the item indexes.
            LoadIco(dr, NoBildIma)
        Next

        Arr = Nothing
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.ListViewArt.LargeImageList = Me.ImageLarge
        Me.ListViewArt.SmallImageList = Me.ImageSmall
        Me.butSelArtOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds one picture to both image lists, taking FotoCol first, then FotoIco, then the fallback.
    ''' </summary>
    Private Sub LoadIco(ByVal dr As DataRow, ByVal NoBildIma As Bitmap)
        If dr Is Nothing Then
            Me.ImageLarge.Images.Add(NoBildIma)
            Me.ImageSmall.Images.Add(NoBildIma)
            Exit Sub
        End If

        Dim AryFoto() As String = {"FotoCol", "FotoIco"}

        For fCtr As Short = 0 To 1
            If Not dr(AryFoto(fCtr)) Is DBNull.Value Then
                Dim Arr As Byte() = CType(dr(AryFoto(fCtr)), Byte())
                If Arr.Length > 0 Then
                    Dim stream As New MemoryStream(Arr.Length)
                    stream.Write(Arr, 0, Arr.Length)
                    ' The stream is rewound before each read so the same bytes produce both
                    ' images.
                    stream.Position = 0
                    Me.ImageLarge.Images.Add(Bitmap.FromStream(stream))
                    stream.Position = 0
                    Me.ImageSmall.Images.Add(Bitmap.FromStream(stream))
                    stream.Close()
                    Exit Sub
                End If
            End If
        Next fCtr

        Me.ImageLarge.Images.Add(NoBildIma)
        Me.ImageSmall.Images.Add(NoBildIma)
    End Sub

    ''' <summary>
    ''' Shows the article photo in pibFoto with the same FotoCol, FotoIco, fallback order; the
    ''' fallback file is read anew on each call.
    ''' </summary>
    Private Sub LoadPibFoto(ByVal dr As DataRow, ByVal TargetFoto As PictureBox)
        Dim AryFoto() As String = {"FotoCol", "FotoIco"}

        For fCtr As Short = 0 To 1
            If Not dr(AryFoto(fCtr)) Is DBNull.Value Then
                Dim Arr As Byte() = CType(dr(AryFoto(fCtr)), Byte())
                If Arr.Length > 0 Then
                    Dim stream As New MemoryStream(Arr.Length)
                    stream.Write(Arr, 0, Arr.Length)
                    stream.Position = 0
                    Me.pibFoto.Image = Bitmap.FromStream(stream)
                    stream.Close()
                    Exit Sub
                End If
            End If
        Next fCtr

        Me.pibFoto.Image = Bitmap.FromFile(Me.NoBild)
    End Sub

    Private Sub butLVDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLVDetail.Click
        Me.ListViewArt.View = View.Details
    End Sub

    Private Sub butLVImageLarge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLVImageLarge.Click
        Me.ListViewArt.View = View.LargeIcon
    End Sub

    ''' <summary>
    ''' Adjusts the quantity of the current offer line when the clicked article has the same ModID,
    ''' MisID and ColID; the group is not compared.
    ''' </summary>
    Private Sub ListViewArt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewArt.MouseClick

        If Me.ListViewArt.SelectedItems.Count > 0 AndAlso _
           Not Me.OfferteDetailBindingSource.Current Is Nothing Then

            Dim dr As DataRow = CType(Me.OfferteDetailBindingSource.Current, DataRowView).Row
            Dim lvi As ListViewItem = Me.ListViewArt.SelectedItems(0)
            Dim CurrArr() As String = New String() {lvi.SubItems(1).Text, _
                                                    lvi.SubItems(2).Text, _
                                                    lvi.SubItems(3).Text, _
                                                    lvi.SubItems(4).Text}
            If Not dr Is Nothing Then
                ' Only normal article codes or grouped article codes are changed.
                If New Config.CodControl(dr("CodControl")).CodNormale Or _
                   New Config.CodControl(dr("CodControl")).CodRaggrArticoli Then
                    If CStr(dr("ModID")) = CurrArr(0) AndAlso _
                       CStr(dr("MisID")) = CurrArr(1) AndAlso _
                       CStr(dr("ColID")) = CurrArr(2) Then
                        ' The first matching click after a new line only clears the flag; later
                        ' left clicks add 1 and any other button subtracts 1, e.g. 3 becomes 4 or
                        ' 2.
                        If Me.IsNewArtItem Then
                            Me.IsNewArtItem = False
                        Else
                            If e.Button = Windows.Forms.MouseButtons.Left Then
                                dr("Quantita") = CSng(dr("Quantita")) + 1
                            Else
                                dr("Quantita") = CSng(dr("Quantita")) - 1
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
