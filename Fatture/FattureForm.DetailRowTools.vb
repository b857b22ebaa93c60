' Builds and edits invoice header and detail rows in the form's dataset. It creates a new invoice
' from a source header/detail table pair, copies selected grid rows to a clipboard table and
' pastes them back, swaps a row with its neighbour, and imports lines from documents picked in a
' selection dialog. Each bulk path detaches the FattureDetail change handlers (and, for the
' header, Fatture.ColumnChanged) while it writes rows, then reattaches them. Edits that the
' handlers must see, such as the header discount and VAT code, are applied only after reattaching.
' Article data comes from ReadCodCompressIvaContoForGruppo, which opens and closes the shared
' SqlConn on each call and returns an array whose first item is a found flag. Two further handlers
' toggle the shipping address fields and the document-text panel.
Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

    ' /// Rigenera un record di Fatturazione su partire da uno esistente
    Private Function NewFattRowFattDaOrdineOfferta(ByVal drC As DataRow, ByVal TblMainRiporta As DataTable, ByVal TblDetailRiporta As DataTable) As String
        ' Collects warnings, separated by CrLf, and is returned to the caller; it stays empty when
        ' nothing was reported.
        Dim ReturnStr As String = ""
        With DataGridFattureDetail
            .Enabled = True
            ' Paired with ResumeLayout at the end, which every path reaches because the early exit
            ' below leaves only the header loop.
            .SuspendLayout()
        End With
        ' The bar counts detail rows: PerformStep is called once per source detail row, whether
        ' that row is copied or skipped.
        ProgressBar1.Maximum = TblDetailRiporta.Rows.Count
        ProgressBar1.Value = 0
        ' Testata
        For Each drRip As DataRow In TblMainRiporta.Rows
            ' One Fatture row is added for each source row flagged Testata. Rows without the flag
            ' are ignored.
            If CBool(drRip.Item("Testata")) Then
                ' Add a new Fatt row
                RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                IsNewMainRow = True

                Dim DocDataC As New DocDataNumLibero.DocDataNumLibero
                DocDataC.TipoFatturaPerNumero(TipoFatturaID)
                Dim sUserName As String = System.Environment.UserName
                ' Operator code is at most 10 characters. A 14-character user name keeps its first
                ' 10, and a shorter name is kept whole; Math.Min stops Substring from throwing.
                Dim OperSigla As String = sUserName.Substring(0, Math.Min(10, sUserName.Length))
                Dim dr As DataRow = DsFatture1.Fatture.NewRow
                With dr
                    .Item("CauPartiID") = TipoFatturaID
                    ' Numero
                    SetNumeroPrefix(drRip, dr) ' cerca e setta anche .Item("Numero")
                    ' Data / Mese / Anno
                    SetDocNumData(dr)

                    .Item("CliID") = drC.Item("ID")
                    .Item("PartiID") = 0
                    ' The three parallel slots for taxable amount, VAT, account, instalment and
                    ' bank receipt start at zero, and the due dates start empty, so nothing from
                    ' the source header is carried into them.
                    .Item("Imponibile1") = 0
                    .Item("Imponibile2") = 0
                    .Item("Imponibile3") = 0
                    .Item("Iva1") = 0
                    .Item("Iva2") = 0
                    .Item("Iva3") = 0
                    .Item("Conto1") = 0
                    .Item("Conto2") = 0
                    .Item("Conto3") = 0
                    .Item("Scad1") = 0
                    .Item("Scad2") = 0
                    .Item("Scad3") = 0
                    .Item("ScadData1") = DBNull.Value
                    .Item("ScadData2") = DBNull.Value
                    .Item("ScadData3") = DBNull.Value
                    .Item("RicBanca1") = 0
                    .Item("RicBanca2") = 0
                    .Item("RicBanca3") = 0
                    ' "-" is the placeholder for no value. BancaID may then be replaced by
                    ' SetupDefaultBanca from the customer row.
                    .Item("RicevutaID") = "-"
                    .Item("OperatoreID") = OperSigla
                    .Item("BancaID") = "-"
                    Call SetupDefaultBanca(dr, drC)  ' BancaID
                    .Item("FE_trasmesso") = False
                    ' Only these fields are taken from the source header, and only when they are
                    ' not null. Every other column keeps the value set above or the NewRow
                    ' default.
                    Dim ArrCampi() As String = {"PagamentoID", "AgenteID", "VettoreID", "Porto", "Colli",
                        "Peso", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel",
                        "SpedEmail", "TestoDoc", "LayoutInsegna"}
                    For i As Int16 = 0 To ArrCampi.Length - 1
                        If drRip.Item(ArrCampi(i)) IsNot DBNull.Value Then
                            .Item(ArrCampi(i)) = drRip.Item(ArrCampi(i))
                        End If
                    Next
                    ' Telefono delle spedizioni
                    If LabelA5TelNo = False Then
                        ' The customer's Telefono fills the shipping phone only when LabelA5TelNo
                        ' is False, a shipping name is present and SpedTel is still empty.
                        If .Item("SpedNome") IsNot DBNull.Value AndAlso CStr(.Item("SpedNome")) <> "" Then
                            If .Item("SpedTel") Is DBNull.Value And drC.Item("Telefono") IsNot DBNull.Value Then
                                .Item("SpedTel") = drC.Item("Telefono")
                            End If
                        End If
                    End If

                    ' A placeholder payment is replaced by DefPagamentoID, but only when a real
                    ' default (not "-") is configured.
                    If .Item("PagamentoID") = "-" And DefPagamentoID <> "-" Then
                        .Item("PagamentoID") = DefPagamentoID
                    End If
                    .Item("RagioneSoc") = drC.Item("RagioneSoc")
                    .Item("Evaso") = False
                    .Item("Contabilizzato") = False
                    ' PoolCliID is copied as is, including a null value.
                    .Item("PoolCliID") = drRip.Item("PoolCliID")
                End With
                ' The handler is reattached after the add, so TblMain_ColumnChanged fires for
                ' later edits such as TestoDoc below but not for the fields set above.
                DsFatture1.Fatture.Rows.Add(dr)
                AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                IsNewMainRow = False

                ' Codice iva in OSS
                If dr.Item("OSS") IsNot DBNull.Value AndAlso OssIvaID IsNot Nothing Then
                    ComboCodiceIva.SelectedIndex = ComboCodiceIva.FindStringExact(OssIvaID)
                End If
                ' TestoDoc default
                dr.Item("TestoDoc") = SetDefaultTestoDocumento(dr.Item("TestoDoc"), "TestoDocDefaultFattura", drC)
                ' Scadenze
                Call SetupScadenze(dr)
                'PartiRow (contements for PartiID & related)
                Dim rr As Boolean = SetupPartiRowNew(dr, TipoFatturaID)
                ' On failure the header loop stops, but the header row is already in the table.
                ' The detail copy below still runs because Fatture then has rows.
                If rr = False Then
                    ReturnStr &= "Error setting up PartiRow: skipping!"
                    Exit For
                End If
                ' Setup intraSTAT
                Call SetupNewIntraStat(drC, dr)
                ' Layout-Insegna
                Call SetCurrInsegnaLayout(CStr(dr("LayoutInsegna")))
                ' TestoDocumento
                Call ShowTestoDoc(dr)
                ' Setup Spedizione if first order
                Dim Msg() As String = ChkIndirizzoSpedizione(drC, dr)
                ' ChkIndirizzoSpedizione returns a message and title pair; an empty message means
                ' there is nothing to show.
                If Msg(0) <> "" Then
                    MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Next
        ' Rows
        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        ' Detail handlers stay detached for the whole detail copy, so each copied cell is written
        ' without triggering them.
        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        ' Counts every row in Fatture, not just the ones added here. It is zero when no source row
        ' was flagged Testata, and then no detail row is copied.
        If DsFatture1.Fatture.Rows.Count > 0 Then
            Call SetupControlsEnableState(True)
            Call SetupMainButState(False)
            RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
            For Each dr As DataRow In TblDetailRiporta.Rows
                ' Key is ModID/MisID/ColID/Gruppo as text. The lookup query uses only the first
                ' three, and all three appear in messages.
                Dim ArtDetailKey() As String = {dr.Item("ModID").ToString, dr.Item("MisID").ToString, dr.Item("ColID").ToString, dr.Item("Gruppo").ToString}
                ' Add a new DetailFatt row
                Dim CodC As New Config.CodControl(CStr(dr.Item("CodControl")))
                ' Check CodControl.VisibileFatturazione
                If CodC.VisibileFatturazione = True Then
                    ' Get CodCompress & related IvaID - ricava i dati da ordine precedente / da listino
                    Dim CodCompressIvaContoID As Object() = ReadCodCompressIvaContoForGruppo(ArtDetailKey)
                    ' Item 0 is the found flag. When it is False, the article no longer exists in
                    ' ArtDetail/Modelli and the row is reported, not added.
                    If CodCompressIvaContoID(0) = True Then
                        Dim drDet As DataRow = DsFatture1.FattureDetail.NewRow
                        With drDet
                            ' Every copied line points to SelectedFatturaID, the current invoice.
                            .Item("FatturaID") = SelectedFatturaID
                            Dim ArrCampi() As String = {"ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol",
                            "Quantita", "Prezzo", "Importo", "Sconto", "Provvigione", "CodControl"}
                            For i As Int16 = 0 To ArrCampi.Length - 1
                                ' Thirteen fields, including Importo, are copied verbatim. Importo
                                ' may be recomputed below.
                                .Item(ArrCampi(i)) = dr.Item(ArrCampi(i))
                            Next
                            .Item("CodCompress") = CodCompressIvaContoID(1)
                            ' ---
                            If .Item("CodControl") Is DBNull.Value Then
                                If ReturnStr <> "" Then ReturnStr &= vbCrLf
                                ReturnStr &= "CodControl coming from bolla is DBNUL:  loading aborted!"
                            Else
                                Dim CodCtrl As String = CStr(.Item("CodControl"))
                                If .Item("Sconto") Is DBNull.Value Then .Item("Sconto") = 0
                                ' if .Sconto is null but sconto has been set on main form and sconto is active -> "imputing" it to the detail row.
                                If (ScontoActive = 1 Or ScontoActive = 3) AndAlso (CSng(.Item("Sconto")) = 0 And CSng(txbSconto.Text) / 100 <> 0) Then
                                    .Item("Sconto") = CSng(txbSconto.Text) / 100
                                    ' If CodControl is CodTesto can not have a Sconto -> must be reset to 0
                                    If New Config.CodControl(CodCtrl).CodTesto Then
                                        .Item("Sconto") = 0F
                                    ElseIf New Config.CodControl(CodCtrl).CodImmMisure = False AndAlso New Config.CodControl(CodCtrl).CodNoQtyPrezzo Then
                                        ' If No Qty & No Prezzo set to 0 (Immagine-Large)
                                        .Item("Sconto") = 0F
                                    End If
                                End If
                                ' ---
                                If .Item("Prezzo") <> 0 Then
                                    ' must be CDec due to $ depends on Local format
                                    .Item("Importo") = CDec(Math.Round(.Item("Prezzo") * (1 - CDbl(.Item("Sconto"))) * .Item("Quantita"), 4, MidpointRounding.AwayFromZero))
                                ElseIf .Item("Importo") Is DBNull.Value Then
                                    .Item("Importo") = 0D
                                End If
                                ' Commission is copied above and then always zeroed here.
                                .Item("Provvigione") = 0
                                ' Copiazione ivaid su IvaID delle righe.
                                Call SetRigaIvaIDContoID(drDet, CodCtrl, CodCompressIvaContoID(2), CodCompressIvaContoID(3), CodCompressIvaContoID(4), CodCompressIvaContoID(5))
                                If IsPrezziIvati = True Then
                                    ' With VAT-inclusive prices, the row is split into two parts
                                    ' (items 0 and 1). Importo is replaced by their sum whenever
                                    ' it differs, so it always matches the split.
                                    Dim PrezziScorporati() As Decimal = ScorporaRigaImpIva(drDet, Nothing, 8)
                                    If CDec(drDet.Item("Importo")) <> PrezziScorporati(0) + PrezziScorporati(1) Then
                                        drDet.Item("Importo") = PrezziScorporati(0) + PrezziScorporati(1)
                                    End If
                                End If
                            End If
                        End With
                        ' INSERT IN Tabella
                        DsFatture1.FattureDetail.Rows.Add(drDet)
                    Else
                        If ReturnStr <> "" Then ReturnStr &= vbCrLf
                        ReturnStr &= "Artikel vom Auftrag: " & ArtDetailKey(0) & "/" & ArtDetailKey(1) & "/" & ArtDetailKey(2) & " nicht mehr vorhanden ?!" & vbCrLf & " Korrigieren!"
                    End If
                Else
                    If ReturnStr <> "" Then ReturnStr &= vbCrLf
                    ReturnStr &= vbCrLf & ArtDetailKey(0) & "/" & ArtDetailKey(1) & "/" & ArtDetailKey(2) & ": nicht übernommen. Artikeleingenschaften: Fakturierung nicht sichtbar"
                End If
                ProgressBar1.PerformStep()    ' Tick e incremento della progredib
            Next
            ' RowChanged is reattached before Totali runs, so later row edits are tracked again.
            AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
            ' Setup RowTot: Updates the Full column of DsFatt
            Call Totali(True)
            ' The toolbar button is enabled only when the detail table ends up with at least one
            ' row.
            If DsFatture1.FattureDetail.Rows.Count > 0 Then ToolBarButton1.Enabled = True
        Else
            If ReturnStr <> "" Then ReturnStr &= vbCrLf
            ' Reached when Fatture has no rows at all; no detail row is processed then.
            ReturnStr = "No head data found: loading aborted!"
        End If
        ' Reattached on every path, including the empty-header one, restoring the state found on
        ' entry.
        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        DataGridFattureDetail.ResumeLayout()
        Return ReturnStr
    End Function

    Private Function ReadCodCompressIvaContoForGruppo(ByVal ArtDetailKey() As Object) As Object()
        ' Result layout: {found, CodCompress, IvaID, ContoID, ForID, Gruppo}. Without a match only
        ' item 0 changes meaning (False) and the rest stay DBNull.
        Dim ReturnArr As Object() = {False, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value}
        Dim strSQL As String = "SELECT ArtDetail.CodCompress, Modelli.Gruppo, Modelli.ForID, Modelli.IvaID, Modelli.ContoID " &
                "FROM  ArtDetail INNER JOIN " &
                " Modelli ON ArtDetail.ModID = Modelli.ID WHERE (ModID=@ModID) AND (MisID=@MisID) AND (ColID=@ColID)"
        ' Uses the form's shared connection. It must be closed on entry, because
        ' SqlConnection.Open throws on an already open connection.
        Dim sqlcmd As New SqlClient.SqlCommand(strSQL, SqlConn)
        sqlcmd.Parameters.AddWithValue("@ModID", CStr(ArtDetailKey(0)))
        sqlcmd.Parameters.AddWithValue("@MisID", CStr(ArtDetailKey(1)))
        sqlcmd.Parameters.AddWithValue("@ColID", CStr(ArtDetailKey(2)))
        SqlConn.Open()
        Dim sqlReader As SqlClient.SqlDataReader = Nothing
        Try
            ' SingleRow means that when several ArtDetail rows match the three keys, only the
            ' first one returned is read.
            sqlReader = sqlcmd.ExecuteReader(CommandBehavior.SingleRow)
            sqlReader.Read()
            ' HasRows is checked after Read, so an empty result leaves the defaults untouched.
            If sqlReader.HasRows Then
                ReturnArr(0) = True
                ReturnArr(1) = sqlReader.Item("CodCompress")
                ReturnArr(2) = sqlReader.Item("IvaID")
                ReturnArr(3) = sqlReader.Item("ContoID")
                ReturnArr(4) = sqlReader.Item("ForID")
                ReturnArr(5) = sqlReader.Item("Gruppo")
            End If
        Finally
            ' Reader and connection are closed even if the query throws; the exception still
            ' reaches the caller.
            If sqlReader IsNot Nothing Then sqlReader.Close()
            SqlConn.Close()
        End Try
        Return ReturnArr
    End Function

    ' ***************************************************************************
    ' ********************* Dynamic menu item functions ************************
    ' ****************************** Detail dataGrid ****************************
    Private Sub CopiaRighe()
        ' Duplicazione TblCopiaRighe se duplica nulla la inizializzo con le colonne, altrimenti la comando l'azzeramento
        If TblCopiaRighe Is Nothing Then
            ' The first call clones only the schema of FattureDetail; later calls empty the
            ' existing clipboard table.
            TblCopiaRighe = DsFatture1.FattureDetail.Clone
        Else
            TblCopiaRighe.Clear()
        End If
        Dim bm As BindingManagerBase = Me.BindingContext(DataViewDetail)
        Dim IsAnySelected As Boolean = False
        ' First pass: if no row is selected, the second pass copies every row in view order;
        ' otherwise only the selected ones are copied.
        For n As Int32 = 0 To bm.Count - 1
            If DataGridFattureDetail.IsSelected(n) Then
                IsAnySelected = True
                Exit For
            End If
        Next
        For n As Int32 = 0 To bm.Count - 1
            Dim dr As DataRow = DataViewDetail(n).Row
            If (IsAnySelected = False) OrElse (IsAnySelected = True And DataGridFattureDetail.IsSelected(n)) Then
                Dim items As Object = dr.ItemArray
                Dim drNew As DataRow = TblCopiaRighe.NewRow
                ' ItemArray copies every value, including the source ID and FatturaID; both are
                ' replaced on paste.
                drNew.ItemArray = items
                TblCopiaRighe.Rows.Add(drNew)
            End If
        Next
        ' Paste becomes available only after a copy.
        ToolBarButton9.Enabled = True    ' Paste button
    End Sub

    Private Sub IncollaRighe()
        ' Without a previous copy nothing is pasted, but the paste button is still disabled below.
        If Not TblCopiaRighe Is Nothing Then
            RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            Dim NewDetailRows As New ArrayList
            For Each dr As DataRow In TblCopiaRighe.Rows
                Dim items As Object = dr.ItemArray
                Dim drNew As DataRow = DsFatture1.FattureDetail.NewRow
                ' Takes the ID that NewRow gave the new row, so pasted rows never reuse the copied
                ' keys. This relies on ID being column 0.
                items(0) = drNew.Item("ID")     ' Imposto il Primary Key = DBNull pr autoincromento
                ' Column 1 is taken as the invoice reference and redirected to the current
                ' invoice, so rows copied from another invoice land here.
                items(1) = SelectedFatturaID     ' Imposto ID di riferimento Fatture tab
                drNew.ItemArray = items
                DsFatture1.FattureDetail.Rows.Add(drNew)
                NewDetailRows.Add(drNew)
            Next
            AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            ' Applying main level data: Sconto and CodIva
            For Each dr As DataRow In NewDetailRows
                dr.Item("Sconto") = txbSconto.Text
                dr.Item("IvaID") = ComboCodiceIva.SelectedValue
            Next
            NewDetailRows = Nothing
        End If
        ' The clipboard table is kept, so copying again re-enables paste.
        ToolBarButton9.Enabled = False
    End Sub

    ''' <summary>
    ''' Direction -1 moves up and 1 moves down; any other value does nothing. The move swaps column
    ''' values between the current row and its neighbour instead of moving DataRow objects.
    ''' </summary>
    Private Sub SpostaRiga(ByVal Direction As Int32)
        Dim bm As BindingManagerBase = Me.BindingContext(DataViewDetail)
        Dim Index As Int32 = bm.Position
        Dim ActiveRow As DataRow = CType(bm.Current, DataRowView).Row
        ' Check number of row selected
        Dim CountSel As Int32 = 0
        ' Exactly one row must be selected. The move acts on bm.Current, and the selection is then
        ' moved to follow it.
        For n As Int32 = 0 To bm.Count - 1
            If DataGridFattureDetail.IsSelected(n) Then CountSel = CountSel + 1
        Next
        If CountSel = 1 Then
            ' The guards stop moves past the first or last row and moves of detached rows.
            If Direction = -1 AndAlso Index > 0 AndAlso ActiveRow.RowState <> DataRowState.Detached Then ' Row moving up
                ' Memorizzo l'array degli item DataRow da spostare
                Dim SourceArr As Object = CType(bm.Current, DataRowView).Row.ItemArray
                bm.Position = bm.Position - 1
                ' Scrive TargetRow (riga actiionata)
                Dim TargetRow As DataRow = CType(bm.Current, DataRowView).Row
                Dim SourceTmpArr As Object = CType(bm.Current, DataRowView).Row.ItemArray
                SubSpostaRiga(TargetRow, SourceArr)
                ' Scrive SourceRow (riga precedente)
                SubSpostaRiga(ActiveRow, SourceTmpArr)
                ' UnSelect old position and Select new position
                DataGridFattureDetail.UnSelect(bm.Position + 1)
                DataGridFattureDetail.Select(bm.Position)
            ElseIf Direction = 1 AndAlso Index < bm.Count - 1 AndAlso ActiveRow.RowState <> DataRowState.Detached Then ' Row moving down
                ' Memorizzo l'array degli item DataRow da spostare
                Dim SourceArr As Object = CType(bm.Current, DataRowView).Row.ItemArray
                bm.Position = bm.Position + 1
                ' Scrive TargetRow (riga actiionata)
                Dim TargetRow As DataRow = CType(bm.Current, DataRowView).Row
                Dim SourceTmpArr As Object = CType(bm.Current, DataRowView).Row.ItemArray
                SubSpostaRiga(TargetRow, SourceArr)
                ' Scrive SourceRow (riga seguente)
                SubSpostaRiga(ActiveRow, SourceTmpArr)
                ' UnSelect old position and Select new position
                DataGridFattureDetail.UnSelect(bm.Position - 1)
                DataGridFattureDetail.Select(bm.Position)
            End If
        Else
            Dim MsgArr As String() = {"Zum verschieben von Zeilen muss jeweils eine Zeile gewählt werden (klicke im Zeilenkopf).", "Zeilen verschieben"}
            MessageBox.Show(MsgArr(0), MsgArr(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub SubSpostaRiga(ByRef dr As DataRow, ByVal SourceArr() As Object)
        ' Move up procedure - Sposto l'intera riga nella riga succ./prec. in ordine decrescente
        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        ' Sposto i value rows
        IsLoading = True    ' Disattivo COLCHANGE per velocizzare e aggiornare senza passare da "DescQuant"
        ' Starts at 1 so that the primary key in column 0 stays with its row.
        For n As Int32 = 1 To SourceArr.Length - 1 ' lo start value = 1 saltando la .item(0) il PrimaryKey
            dr(n) = SourceArr(n)
        Next
        IsLoading = False
        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
    End Sub

    Private Sub ImportaRigheDaAltriDocumenti()
        Cursor.Current = Cursors.WaitCursor
        Dim f As New SelGenericDoc.SelGenericForm
        ' Setta il cliente corrente
        If txbClienteID.Text <> "" Then
            ' Pre-filters the dialog on the current customer only when a customer ID is entered.
            f.SelectedCliID = CInt(txbClienteID.Text)
        End If
        f.ShowDialog()

        Dim TblSelectedDetail As DataTable = f.SelectedDocumentiDetail

        ' When the dialog leaves no selection table, nothing is imported and the dialog is only
        ' disposed.
        If TblSelectedDetail IsNot Nothing Then
            RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
            Dim NewDetailRows As New ArrayList
            For Each dr As DataRow In TblSelectedDetail.Rows
                ' Key is ModID/MisID/ColID/Gruppo as text. Only the first three go to the lookup;
                ' all three are shown when the article is missing.
                Dim ArtDetailKey() As String = {dr.Item("ModID").ToString, dr.Item("MisID").ToString, dr.Item("ColID").ToString, dr.Item("Gruppo").ToString}
                ' Get CodCompress & relatedIvaID - ricava i dati da ordine precedente / da listino
                Dim CodCompressIvaContoID As Object() = ReadCodCompressIvaContoForGruppo(ArtDetailKey)
                If CodCompressIvaContoID(0) = True Then
                    Dim drDet As DataRow = DsFatture1.FattureDetail.NewRow
                    With drDet
                        .Item("FatturaID") = SelectedFatturaID
                        ' Columns 2 to 15 are copied by position, so the selected table must have
                        ' the same column order as FattureDetail for those indexes. ID and
                        ' FatturaID are set separately.
                        For i As Integer = 2 To 15
                            .Item(i) = dr.Item(i)
                        Next
                        .Item("CodCompress") = CodCompressIvaContoID(1)
                    End With
                    ' Copiazione ivaid su IvaID delle righe.
                    Call SetRigaIvaIDContoID(drDet, CStr(drDet.Item("CodControl")), CodCompressIvaContoID(2), CodCompressIvaContoID(3), CodCompressIvaContoID(4), CodCompressIvaContoID(5))
                    ' INSERT IN Tabella
                    DsFatture1.FattureDetail.Rows.Add(drDet)
                    NewDetailRows.Add(drDet)
                Else
                    ' A missing article is reported in a box for each row, and that row is
                    ' skipped.
                    MsgBox("Importierter Artikel: " & ArtDetailKey(0) & "/" & ArtDetailKey(1) & "/" & ArtDetailKey(2) & " nicht mehr vorhanden ?!" & vbCrLf & " Korrigieren!")
                End If
            Next
            AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
            AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            ' Il ribaltamento dello Sconto dalla testata allo sconto delle singole rige dove
            ' previsto: viene fatto nell'attestazione del cal. dei prezzi che avviene alla modifica
            ' di .Col (Col = 0): è il cambiamento alla sola colonna Quantita che innesca la modifica
            '
            'Ribaltamento controllato dello Sconto testata nelle righe
            For Each dr As DataRow In NewDetailRows
                ' Applied after the handlers are back, so each imported row gets the header
                ' discount through the normal change handling.
                dr.Item("Sconto") = txbSconto.Text
            Next
            NewDetailRows = Nothing
        End If
        ' Disposed only after SelectedDocumentiDetail has been read and processed.
        f.Dispose()
    End Sub
    '*********************************************************************

    Private Sub butAnaSpedizione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAnaSpedizione.Click
        ' Needs a loaded customer and a current invoice; the customer data always comes from the
        ' first Clienti row.
        If DsFatture1.Clienti.Rows.Count > 0 AndAlso bmTblMain.Count > 0 Then
            Dim ArrCampi() As String = {"SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            Dim drvMain As DataRowView = CType(bmTblMain.Current, DataRowView)
            Dim drCli As DataRow = DsFatture1.Clienti.Rows(0)
            ' Spedizione gia' impostata -> viene azzerata
            Dim IsSpedSet As Boolean = False
            If drvMain.Item("SpedNome") IsNot DBNull.Value AndAlso CStr(drvMain.Item("SpedNome")) <> "" Then
                IsSpedSet = True
            End If
            ' Editing is allowed only around this BeginEdit/EndEdit pair and is switched off again
            ' afterwards.
            DataViewFatture.AllowEdit = True
            drvMain.BeginEdit()
            If IsSpedSet = False Then
                ' Copia i dati di spedizione dall'anagrafica cliente
                For i As Integer = 0 To ArrCampi.Length - 1
                    ' Skips only the fields that already hold the customer's non-null value; every
                    ' other field is overwritten with the customer value, even null.
                    If drvMain.Item(ArrCampi(i)) Is DBNull.Value Or drCli.Item(ArrCampi(i)) Is DBNull.Value OrElse drvMain.Item(ArrCampi(i)) <> drCli.Item(ArrCampi(i)) Then
                        drvMain.Item(ArrCampi(i)) = drCli.Item(ArrCampi(i))
                    End If
                Next
                ' Telefono delle spedizioni
                If LabelA5TelNo = False AndAlso (drvMain.Item("SpedTel") Is DBNull.Value And drCli.Item("Telefono") IsNot DBNull.Value) Then
                    drvMain.Item("SpedTel") = drCli.Item("Telefono")
                End If
            Else
                For i As Integer = 0 To ArrCampi.Length - 1
                    If drvMain.Item(ArrCampi(i)) IsNot DBNull.Value Then
                        drvMain.Item(ArrCampi(i)) = DBNull.Value
                    End If
                Next
            End If
            drvMain.EndEdit()
            DataViewFatture.AllowEdit = False
        End If
    End Sub

    Private Sub LinkTestoDoc_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkTestoDoc.LinkClicked
        ShowTestoDoc(Nothing)
    End Sub

    Private Sub ShowTestoDoc(ByVal drMain As DataRow)
        ' With a row, visibility follows whether TestoDoc has non-blank text. With Nothing (link
        ' click), the panel is simply toggled.
        If drMain IsNot Nothing Then
            ' Mostra il pannello solo se il testo e' valorizzato
            If drMain.Item("TestoDoc") IsNot DBNull.Value AndAlso CStr(drMain.Item("TestoDoc")).Trim > "" Then
                PanelTestoDoc.Visible = True
                ' The text box takes focus only when the form is not in edit mode.
                If IsInEditMode = False Then
                    txbTestoDoc.Focus()
                End If
            Else
                PanelTestoDoc.Visible = False
            End If
        Else
            ' Toggle del pannello
            If PanelTestoDoc.Visible Then
                PanelTestoDoc.Visible = False
            Else
                PanelTestoDoc.Visible = True
                If IsInEditMode = False Then
                    txbTestoDoc.Focus()
                End If
            End If
        End If
    End Sub
End Class
