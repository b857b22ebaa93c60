' Loads Intrastat defaults for a sale from the settings and clears the invoice dataset. It also
' runs the article picker. Choosing a category filters the groups, and choosing a group fills
' SelArt and the size and colour combos. The OK button lists the matching articles and hands their
' keys to BackgroundWorker1, which loads one image per listed article; the completion handler then
' attaches the image lists and re-enables OK. LoadGruppo and CercaSubArt append a WHERE clause to
' SqlSelectCommand11 and restore its text after the fill, so each query starts from the same base
' select.
Imports System.Data.SqlClient

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns four values: (0) nomenclature/service code, (1) province, (2) transaction type, (3)
    ''' country of origin. Each code list joins two comma-separated settings. For example,
    ''' StrIntraNomCombCess "A,B" and StrIntraCodServizioCess "C" give "A,B,C", which is three
    ''' codes. The account list is built the same way and is paired with the codes by position.
    ''' </summary>
    Private Function GetIntraParCess() As Object()
        ' A bound of 3 declares four slots, 0 to 3, matching the four values returned.
        Dim RitObj(3) As Object
        RitObj(0) = ""

        ' Both form-level lists are rebuilt on every call, so earlier contents never carry over.
        ArrIntraNomCombCodServizio = New ArrayList 'lista di solo comb/servizi (codice articolo)
        ArrIntraContiCessBeniServizi = New ArrayList 'lista di solo comb/servizi (conto associato)

        Dim SepCodArti() As Char = {","}

        Dim StrLstCodiciServizi As String
        StrLstCodiciServizi = ""
        If Ctl.CtlRead("StrIntraNomCombCess") <> "" Then StrLstCodiciServizi = Ctl.CtlRead("StrIntraNomCombCess").Trim
        If Ctl.CtlRead("StrIntraCodServizioCess") <> "" Then
            ' The string comparison is true for any non-empty string, so the comma is added only
            ' when the first setting contributed something.
            If StrLstCodiciServizi > "" Then
                StrLstCodiciServizi &= ","
            End If
            StrLstCodiciServizi &= Ctl.CtlRead("StrIntraCodServizioCess").Trim

        End If

        ' RemoveEmptyEntries drops blanks from doubled or trailing commas; with both settings
        ' empty the array has length 0 and the block below is skipped.
        Dim ArrCodiciServizi() As String = StrLstCodiciServizi.Split(SepCodArti, StringSplitOptions.RemoveEmptyEntries)
        Dim StrLstCodiciConti As String

        StrLstCodiciConti = ""
        If Ctl.CtlRead("StrIntraAbbinaContiCessBeni") <> "" Then StrLstCodiciConti = Ctl.CtlRead("StrIntraAbbinaContiCessBeni").Trim
        If Ctl.CtlRead("StrIntraAbbinaContiCessServizi") <> "" Then
            If StrLstCodiciConti > "" Then
                StrLstCodiciConti &= ","
            End If
            StrLstCodiciConti &= Ctl.CtlRead("StrIntraAbbinaContiCessServizi").Trim
        End If
        Dim ArrCodiciConti() As String = StrLstCodiciConti.Split(SepCodArti, StringSplitOptions.RemoveEmptyEntries)
        If ArrCodiciServizi.Length > 0 Then

            For r As Short = 0 To ArrCodiciServizi.Length - 1

                ArrIntraNomCombCodServizio.Add(ArrCodiciServizi(r))
                ' Accounts are added only when both lists have the same count, so service r always
                ' maps to account r; otherwise the account list stays empty.
                If ArrCodiciServizi.Length = ArrCodiciConti.Length Then
                    ArrIntraContiCessBeniServizi.Add(ArrCodiciConti(r))
                End If

            Next
            ComboNomencComb.DataSource = ArrIntraNomCombCodServizio 'inserisco codici servizi su tendina

            ' The first code becomes the default Intrastat code even when several are offered in
            ' the combo.
            RitObj(0) = ArrIntraNomCombCodServizio(0) 'do anche arbitrariamente primo codice servizio in Intra

            ' When posting, a missing or mismatched account list is set to Nothing, so any reader
            ' of ArrIntraContiCessBeniServizi must handle Nothing. For example, 3 codes and 2
            ' accounts gives Nothing plus the warning, shown only when the invoice is not direct.
            If isContabilizza Then
                'avviso di mancato abbinamento tra conto e servizio
                If ArrCodiciConti.Length = 0 Then 'codici servizi senza codici conti
                    ArrIntraContiCessBeniServizi = Nothing
                Else
                    If ArrCodiciServizi.Length <> ArrCodiciConti.Length Then 'codici servizi senza lo stesso numero di abbinato codici conti
                        ArrIntraContiCessBeniServizi = Nothing
                        If Not isFattDiretta Then
                            MessageBox.Show("Se sono state definite le attribuzioni Cod.nomenclatura/Cod.conto, " &
                                            "allora ad ogni codice nomenclatura-Servizio deve corrispondere un codice conto." & Chr(13) & Chr(10) &
                                            "(Vedi le attribuzioni Cod.nomenclatura/Cod.conto nelle impostazioni Intrastat 2022)",
                                            "Nomenclatura combinata: attribuzione automatica",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
            End If

        End If

        RitObj(1) = Ctl.CtlRead("StrIntraProvCess")
        RitObj(2) = Ctl.CtlRead("StrIntraTransazCess")
        RitObj(3) = Ctl.CtlRead("StrIntraPaeseOrigine")


        If RitObj(0) Is Nothing Then
            RitObj(0) = Ctl.CtlRead("StrIntraCodServizioCess")
        End If
        If RitObj(0) Is Nothing Then
            RitObj(0) = "0"
        End If

        Return RitObj
    End Function

    ''' <summary>
    ''' With AllTbl true everything is emptied, including the header table, and the edit flags are
    ''' reset. With AllTbl false the loaded header rows stay but their pending edits and new rows
    ''' are undone. In both cases the detail, source-document, Intrastat and customer tables and the
    ''' total labels are cleared.
    ''' </summary>
    Private Sub ClearFattureTables(ByVal AllTbl As Boolean)

        DaTipoDocumento = Nothing

        DsFatture1.OfferteDetail.Clear()
        DsFatture1.Offerte.Clear()
        DsFatture1.OrdiniDetail.Clear()
        DsFatture1.Ordini.Clear()
        DsFatture1.IntraStat.Clear()
        DsFatture1.PartiCli.Clear()
        DsFatture1.BolleDetail.Clear()
        DsFatture1.Bolle.Clear()
        DsFatture1.Clienti.Clear()
        DsFatture1.FattureDetail.Clear()

        If AllTbl Then 'svuota tutto il Fatture
            DsFatture1.Fatture.Clear()
            IsInEditMode = False
            IsIntraStat = False
            CheckPrezziA1.Checked = False
        Else  'scarta eventuali nuove righe
            'l'uso del REJECTCHANGES è legato al fatto che per 2 righe in Testa e in Coda è già stato usato BeginEdit
            ' e pertanto può generare un crash quando uno cerca di aggiunere nuova riga quando c'è quella precedente 
            ' ancora in edit mode
            DsFatture1.Fatture.RejectChanges()
        End If

        labTotImponibile.Text = ""
        labTotIva.Text = ""
        LabTotFattura.Text = ""
        labScontoPag.Text = ""

    End Sub

    ''' <summary>
    ''' Filters the group list on the language-dependent column Prod plus CliForLingua; choosing
    ''' AllCategorie sets an empty filter, which shows every group. LoadGruppo then reloads articles
    ''' for whatever group is now selected.
    ''' </summary>
    Private Sub ComboProdCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboProdCat.SelectedIndexChanged
        ' An empty or missing selection (for example while the combo is being bound) leaves the
        ' filter untouched.
        If ComboProdCat.SelectedValue > "" Then
            Dim flt As String
            If ComboProdCat.SelectedValue <> AllCategorie Then
                flt = "Prod" + CliForLingua + " = '" + ComboProdCat.SelectedValue + "'"
            Else
                flt = ""
            End If
            DataViewGruppi.RowFilter = flt
            LoadGruppo()
        End If
    End Sub

    Private Sub ComboGruppo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboGruppo.SelectedIndexChanged
        If ComboGruppo.SelectedValue IsNot Nothing Then
            LoadGruppo()
        End If
    End Sub

    ''' <summary>
    ''' Clears the previous article data first, so a cancelled or empty load never shows stale rows.
    ''' While IsLoadingGruppo is set it only clears the group, size and colour selections and skips
    ''' the query.
    ''' </summary>
    Private Sub LoadGruppo()
        If ComboGruppo.SelectedValue Is Nothing Then
            Exit Sub
        End If
        If TblMisure IsNot Nothing Then
            TblMisure.Clear()
        End If
        If TblColori IsNot Nothing Then
            TblColori.Clear()
        End If
        DsFatture1.SelArt.Clear()
        ListViewArt.Items.Clear()
        If IsLoadingGruppo Then
            ComboGruppo.SelectedIndex = -1
            ComboMisura.SelectedIndex = -1
            ComboColore.SelectedIndex = -1
            Return
        End If

        ' The original text is kept so the WHERE/ORDER BY added here is removed after the fill;
        ' otherwise the next call would append a second WHERE clause.
        Dim CmdTxt As String = SqlSelectCommand11.CommandText
        ' Single quotes are doubled so a group name such as O'Neil stays inside the N'...'
        ' literal.
        Dim StrGruppo As String = ComboGruppo.SelectedValue.ToString.Replace("'", "''")
        With SqlSelectCommand11
            .CommandText &= " WHERE (Gruppo = N'" & StrGruppo & "') " &
                            "ORDER BY ModID, ColID, MisID"
        End With

        daSelArt.Fill(DsFatture1.SelArt)
        SqlSelectCommand11.CommandText = CmdTxt
        ChkVisibileFatturazione()

        ' Combo MISURA / COLORE dati

        TblMisure = New DataTable
        TblColori = New DataTable

        TblMisure.Columns.Add("ID", Type.GetType("System.String"))
        TblMisure.Columns.Add("Desc", Type.GetType("System.String"))
        ' The primary key lets Rows.Find detect sizes already added, so each MisID appears once
        ' even though many articles share it.
        TblMisure.PrimaryKey = New DataColumn() {TblMisure.Columns("ID")}

        Dim dr As DataRow = TblMisure.NewRow
        dr("ID") = AllMisure
        dr("Desc") = AllMisure
        ' The "all" entry is added before the article rows so it is always present, even when no
        ' article passes the visibility check.
        TblMisure.Rows.Add(dr)

        TblColori.Columns.Add("ID", Type.GetType("System.String"))
        TblColori.Columns.Add("Desc", Type.GetType("System.String"))
        TblColori.PrimaryKey = New DataColumn() {TblColori.Columns("ID")}

        dr = TblColori.NewRow
        dr("ID") = AllColori
        dr("Desc") = AllColori
        TblColori.Rows.Add(dr)

        For Each drSelArt As DataRow In DsFatture1.SelArt.Rows
            ' Only articles whose control code is visible for invoicing contribute sizes and
            ' colours, matching the filter used by the OK button.
            If New Config.CodControl(drSelArt("CodControl")).VisibileFatturazione Then
                If TblMisure.Rows.Find(drSelArt("MisID")) Is Nothing Then
                    Dim nr As DataRow = TblMisure.NewRow
                    nr("ID") = drSelArt("MisID")
                    ' The display text is the localized description followed by the ID in
                    ' brackets, for example description XL with MisID 05 shows as "XL (05)".
                    nr("Desc") = drSelArt(CliForMisDesc) & " (" & drSelArt("MisID") & ")"
                    TblMisure.Rows.Add(nr)
                End If
                If TblColori.Rows.Find(drSelArt("ColID")) Is Nothing Then
                    Dim nr As DataRow = TblColori.NewRow
                    nr("ID") = drSelArt("ColID")
                    nr("Desc") = drSelArt("Col" & CliForLingua) & " (" & drSelArt("ColID") & ")"
                    TblColori.Rows.Add(nr)
                End If
            End If
        Next

        ' The combos bind to the DefaultView, so sizes appear ordered by ID and colours by
        ' description. FindStringExact works because the "all" row's Desc equals the constant.
        TblMisure.DefaultView.Sort = "ID"
        With ComboMisura
            .DataSource = TblMisure
            .DisplayMember = "Desc"
            .ValueMember = "ID"
            .DropDownWidth = 128
            .SelectedIndex = .FindStringExact(AllMisure)
        End With
        TblColori.DefaultView.Sort = "Desc"
        With ComboColore
            .DataSource = TblColori
            .DisplayMember = "Desc"
            .ValueMember = "ID"
            .DropDownWidth = 186
            .SelectedIndex = .FindStringExact(AllColori)
        End With
    End Sub

    ''' <summary>
    ''' Lists the loaded articles that match the chosen size and colour, where "all" or no selection
    ''' matches anything. The image lists are detached while the worker refills them.
    ''' </summary>
    Private Sub butSelArtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelArtOK.Click
        '-- Applica filtro Misura / Colore
        ListViewArt.Items.Clear()
        ImageSmall.Images.Clear()
        ImageLarge.Images.Clear()
        ListViewArt.LargeImageList = Nothing
        ListViewArt.SmallImageList = Nothing

        Dim SingArt As String
        Dim ArrSingArt As New ArrayList

        ' Disabled until RunWorkerCompleted, so a second click cannot call RunWorkerAsync while
        ' the worker is still busy.
        butSelArtOK.Enabled = False
        Dim ImgIndex As Integer = 0
        For Each dr As DataRow In DsFatture1.SelArt.Rows
            ' An article passes when each combo has no value, shows its "all" entry, or equals the
            ' article's MisID/ColID.
            If (ComboMisura.SelectedValue Is Nothing OrElse ComboMisura.SelectedValue = AllMisure OrElse ComboMisura.SelectedValue = dr("MisID")) AndAlso
                (ComboColore.SelectedValue Is Nothing OrElse ComboColore.SelectedValue = AllColori OrElse _
                  ComboColore.SelectedValue = dr("ColID")) Then
                If New Config.CodControl(dr("CodControl")).VisibileFatturazione Then
                    Dim lvi As New ListViewItem(dr("ModID").ToString & " " &
                                                dr("Desc" & CliForLingua).ToString.Trim & " " &
                                                dr(CliForMisDesc).ToString & " " &
                                                dr("Col" & CliForLingua).ToString, ImgIndex)
                    ListViewArt.Items.Add(lvi)
                    lvi.SubItems.Add(dr("ModID").ToString)
                    lvi.SubItems.Add(dr("MisID").ToString)
                    lvi.SubItems.Add(dr("ColID").ToString)
                    lvi.SubItems.Add(dr("Gruppo").ToString)

                    ' The worker splits this key on "|" and expects the parts in this order for
                    ' FindByModIDMisIDColIDGruppo.
                    SingArt = dr("ModID") & "|" & dr("MisID") & "|" & dr("ColID") & "|" & dr("Gruppo")
                    ArrSingArt.Add(SingArt)

                    ImgIndex += 1
                End If
            End If
        Next

        '-- Carica Immagini in MEMORIA  (Collection ListViews.Item(x).Images)
        BackgroundWorker1.RunWorkerAsync(ArrSingArt)

    End Sub

    ''' <summary>
    ''' Returns False without doing anything when the image worker is running, or when the user
    ''' answers No to the prompt; an empty Msg skips the prompt. Unlike the OK filter, it lists
    ''' articles visible for sale and starts no image loading, so the list view keeps no image
    ''' lists.
    ''' </summary>
    Private Function CercaSubArt(ByVal SubArt As String, ByVal Msg As String) As Boolean
        If BackgroundWorker1.IsBusy Then Return False
        If Msg <> "" Then
            ' The prompt text and caption travel as one string separated by "|"; element 0 is the
            ' message and element 1 the caption.
            Dim Stringa() As String = (Msg & vbCrLf & vbCrLf & "Alle Artikel '" & SubArt & "' anzeigen?|suche Artikel").Split("|")
            If MessageBox.Show(Stringa(0), Stringa(1),
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Exclamation,
                            MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Return False
        End If

        '-- Cerca per Subtext del Numero Articolo
        ListViewArt.Items.Clear()
        ImageSmall.Images.Clear()
        ImageLarge.Images.Clear()
        ListViewArt.LargeImageList = Nothing
        ListViewArt.SmallImageList = Nothing

        DsFatture1.SelArt.Clear()

        Dim CmdTxt As String = SqlSelectCommand11.CommandText
        With SqlSelectCommand11
            ' Prefix search: SubArt "AB" becomes ModID LIKE 'AB%', with quotes doubled as in
            ' LoadGruppo.
            .CommandText &= " WHERE (ModID LIKE '" & Replace(SubArt, "'", "''") & "%') " &
                            "ORDER BY ModID, ColID, MisID"
        End With
        daSelArt.Fill(DsFatture1.SelArt)
        SqlSelectCommand11.CommandText = CmdTxt

        Dim ImgIndex As Integer = 0
        For Each dr As DataRow In DsFatture1.SelArt.Rows
            If New Config.CodControl(dr("CodControl")).VisibileVendita Then
                Dim lvi As New ListViewItem(dr("ModID").ToString & " " &
                                            dr("Desc" & CliForLingua).ToString.Trim & " " &
                                            dr(CliForMisDesc).ToString & " " &
                                            dr("Col" & CliForLingua).ToString, ImgIndex)
                ListViewArt.Items.Add(lvi)
                lvi.SubItems.Add(dr("ModID").ToString)
                lvi.SubItems.Add(dr("MisID").ToString)
                lvi.SubItems.Add(dr("ColID").ToString)
                lvi.SubItems.Add(dr("Gruppo").ToString)

                ImgIndex += 1
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Runs off the UI thread and adds exactly one image per key to each list, keeping image
    ''' indices aligned with list items. The lists are attached to the list view only in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim ArrSingArt As ArrayList = e.Argument
        ' The placeholder image is loaded from NoBild once and reused for every article without a
        ' photo. It is a copy, so the file is not held open; the image lists keep the copy.
        Dim NoBildIma As Bitmap
        Using ima As Image = Bitmap.FromFile(NoBild)
            NoBildIma = New Bitmap(ima)
        End Using
        Dim dr As DataRow
        For Each SingArt As String In ArrSingArt
            Dim arr() As String = SingArt.Split("|")
            ' A key with no matching row gives Nothing, and LoadIco then adds the placeholder, so
            ' the count still matches.
            dr = DsFatture1.SelArt.FindByModIDMisIDColIDGruppo(arr(0), arr(1), arr(2), arr(3))
            LoadIco(dr, NoBildIma)
        Next
        ArrSingArt = Nothing

    End Sub

    ''' <summary>
    ''' Attaching both lists only after every image is in place makes all ImgIndex values valid at
    ''' once.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ListViewArt.LargeImageList = ImageLarge
        ListViewArt.SmallImageList = ImageSmall
        butSelArtOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Tries FotoCol first, then FotoIco, and uses the first non-null, non-empty byte array. The
    ''' same picture is decoded into both lists. Exactly one image is added to each list per call,
    ''' the placeholder when dr is Nothing or has no photo.
    ''' </summary>
    Private Sub LoadIco(ByVal dr As DataRow, ByVal NoBildIma As Bitmap)
        If dr IsNot Nothing Then
            Dim ColName() As String = {"FotoCol", "FotoIco"}
            For x As Short = 0 To 1
                If dr(ColName(x)) IsNot DBNull.Value Then
                    Dim Fotobuffer() As Byte = dr(ColName(x))
                    If Fotobuffer.Length > 0 Then
                        Dim theMemStream As New System.IO.MemoryStream(Fotobuffer.Length)
                        theMemStream.Write(Fotobuffer, 0, Fotobuffer.Length)
                        ImageLarge.Images.Add(Image.FromStream(theMemStream))
                        ImageSmall.Images.Add(Image.FromStream(theMemStream))
                        theMemStream.Close()
                        Return
                    End If
                End If
            Next
        End If
        'If foto NON trovata carica il prodotto SENZA immagine
        ImageLarge.Images.Add(NoBildIma)
        ImageSmall.Images.Add(NoBildIma)

    End Sub

    ''' <summary>
    ''' Shows the article photo in pibFoto using the same column order as LoadIco, falling back to
    ''' the NoBild file when neither column holds bytes.
    ''' </summary>
    Private Sub LoadPibFoto(ByVal dr As DataRow, ByVal TargetPic As PictureBox)
        Dim ColName() As String = {"FotoCol", "FotoIco"}
        For x As Short = 0 To 1
            If dr(ColName(x)) IsNot DBNull.Value Then
                Dim Fotobuffer() As Byte = dr(ColName(x))
                If Fotobuffer.Length > 0 Then
                    Dim theMemStream As New System.IO.MemoryStream(Fotobuffer.Length)
                    theMemStream.Write(Fotobuffer, 0, Fotobuffer.Length)

                    Using img As Image = Image.FromStream(theMemStream)
                        ' Copying into a new Bitmap lets the decoded image be disposed here while
                        ' the picture box keeps its own copy.
                        pibFoto.Image = New Bitmap(img)
                    End Using

                    theMemStream.Close()
                    Return
                End If
            End If
        Next
        'If foto NON trovata carica il prodotto SENZA immagine

        pibFoto.Image = Image.FromFile(NoBild)

    End Sub

    Private Sub butLVDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLVDetail.Click
        ListViewArt.View = View.Details
    End Sub

    Private Sub butLVImageLarge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLVImageLarge.Click
        ListViewArt.View = View.LargeIcon
    End Sub

    ''' <summary>
    ''' Adjusts the quantity of the current detail row only when it is a normal or grouping code and
    ''' matches the selected article's ModID, MisID and ColID (Gruppo is not compared). For example,
    ''' Quantita 3 becomes 4 on a left click and 2 on any other button.
    ''' </summary>
    Private Sub ListViewArt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewArt.MouseClick
        'Concetto MouseClick
        '- LEFT Click = AGGIUNGI - 1
        '- RIGHT Click = TOGLI - 1 (esclusi i servizi)
        If ListViewArt.SelectedItems.Count > 0 Then
            ' The currency manager of DataViewDetail gives the row the detail grid shows as
            ' current; Position -1 means there is no current row.
            Dim currencyManager1 As System.Windows.Forms.BindingManagerBase = Me.BindingContext(DataViewDetail)
            If currencyManager1.Position > -1 Then
                Dim drDetailCurrency As DataRow = DirectCast(currencyManager1.Current, DataRowView).Row
                Dim drDetail As DataRow = drDetailCurrency

                Dim lvi As ListViewItem = ListViewArt.SelectedItems(0)
                Dim arr() As String = {lvi.SubItems(1).Text,
                                       lvi.SubItems(2).Text,
                                       lvi.SubItems(3).Text,
                                       lvi.SubItems(4).Text}

                '- È un codice normale?
                '- È lo stesso articolo selezionato nella pratica?
                If drDetail IsNot Nothing AndAlso (New Config.CodControl(drDetail("CodControl")).CodNormale Or
                                                   New Config.CodControl(drDetail("CodControl")).CodRaggrArticoli) _
                    AndAlso drDetail("ModID") = lvi.SubItems(1).Text _
                    AndAlso drDetail("MisID") = lvi.SubItems(2).Text _
                    AndAlso drDetail("ColID") = lvi.SubItems(3).Text Then
                    ' The first click after a new article row was added is consumed, so the click
                    ' that chose the article does not also raise its quantity.
                    If IsNewArtItem Then
                        IsNewArtItem = False
                        Exit Sub
                    End If

                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        drDetail("Quantita") += 1
                    Else
                        drDetail("Quantita") -= 1
                    End If
                End If

            End If
        End If

    End Sub

End Class
