' Manages the detail rows of an order form: copying and pasting rows through a cloned holding
' table, swapping a selected row with its neighbour, importing rows from a document picked in a
' selection dialog, merging duplicate rows, building an order header and its rows from offer data,
' and filling or clearing the shipping address from the customer record. Routines that write many
' detail columns at once detach the table's ColumnChanging and ColumnChanged handlers first and
' reattach them afterwards, so the per-column handlers do not run mid-copy. Paste and import then
' set the discount on each new row after reattaching, so the handlers do run for that column. They
' finish with an optional price-list check that marks mismatching prices as column errors rather
' than changing them. Pasting depends on a prior copy having filled the holding table, and
' ToolBarButton7 is enabled by the copy and disabled by the paste.
Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

#Region "Righe: Copia/Incolla; Inserisci da..; elimina doppioni"

#Region "Controlla prezzi riportati"

    ''' <summary>
    ''' For each live detail row, asks the price lookup for the list price by control code, customer
    ''' list, model, size and colour, and shows any message it returns. If the stored Prezzo differs
    ''' from the list price, it sets a column error on Prezzo and leaves the price unchanged. For
    ''' example, a stored 12.50 against a list price of 13.00 gives the error "Listenpreis = 13.00
    ''' …".
    ''' </summary>
    Private Function ChkPrezziRiportati() As Boolean

        Dim PrezzoFld As String = "Prezzo"
        ' The price field passed to the lookup must match the one read back at the If below; both
        ' depend on CheckPrezziA1.
        If CheckPrezziA1.Checked Then PrezzoFld = "PrezzoA1"
        Dim NewPrezzo As Decimal

        ' A fresh lookup object is made on each call and pointed at the form's own database
        ' connection.
        GetP = New GetPrezzi.GetPrezzi
        GetP.ConnStr = SqlConn.ConnectionString
        For Each dr As DataRow In DsOrdini1.OrdiniDetail.Rows
            ' Reading fields of a deleted row throws, so deleted rows are skipped before any
            ' column is read.
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim CodControl As New Config.CodControl(CStr(dr("CodControl")))

            ' Rows whose control code marks a cancelled article are left out of the price check.
            If CodControl.CancArticolo Then Continue For
            GetP.PrezziKeys.CodControl = dr("CodControl").ToString
            GetP.PrezziKeys.TabID = CliForListino
            GetP.PrezziKeys.ModID = dr("ModID").ToString
            GetP.PrezziKeys.MisID = dr("MisID").ToString
            GetP.PrezziKeys.ColID = dr("ColID").ToString
            GetP.ChkZeroInSammel = True
            GetP.ChkPrezzoAnno = PrezzoFld
            GetP.ChkCompoInAllMisure = CompoInAllMisure
            GetP.Prezzi()
            If Not GetP.GPMessage = "" Then
                Dim header As String = "Vergleich Bestellpreis-Listenpreis:"
                ' GPReturn only chooses the icon (Hand when true, Exclamation when false); the
                ' message text is the same either way.
                If GetP.GPReturn Then
                    MessageBox.Show((header & vbCrLf) + dr(DescFldName) + ":" + vbCrLf + GetP.GPMessage, _
                    "Preis", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    MessageBox.Show((header & vbCrLf) + dr(DescFldName) + ":" + vbCrLf + GetP.GPMessage, _
                    "Preis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            If Me.CheckPrezziA1.Checked Then
                NewPrezzo = GetP.PrezziImporti.PrezzoA1
            Else
                NewPrezzo = GetP.PrezziImporti.Prezzo
            End If
            ' Prezzo is always compared with the price chosen above, whichever field that was.
            If CDec(dr("Prezzo")) <> NewPrezzo Then
                dr.SetColumnError("Prezzo", "Listenpreis = " & NewPrezzo & " benütze das Contextmenu um den richtigen Preis zu bestimmen")
            End If
        Next


    End Function

#End Region

    ''' <summary>
    ''' Fills the holding table with copies of the selected grid rows or, when none is selected,
    ''' with every row in view order. Clone gives the same schema without data. The table is made on
    ''' first use and cleared on later copies, so each copy replaces the previous buffer.
    ''' </summary>
    Private Sub CopiaRighe()
        'Preparazione Tabella temporanea
        If TblCopiaRighe Is Nothing Then
            TblCopiaRighe = DsOrdini1.OrdiniDetail.Clone
        Else
            TblCopiaRighe.Clear()
        End If

        Dim cm As BindingManagerBase = Me.BindingContext(Me.DataViewOrdiniDetail)

        'Verifica che esista almeno una riga selezionata
        Dim ExistSel As Boolean
        ' Only checks whether any row is selected; the loop stops at the first hit.
        For cury As Integer = 0 To cm.Count - 1
            If CType(Me.DataGridOrdiniDetail, DataGrid).IsSelected(cury) Then
                ExistSel = True
                Exit For
            End If
        Next
        'Copia riga per riga
        For curY As Integer = 0 To cm.Count - 1
            ' Grid row index curY and view index curY are treated as the same row here and in the
            ' IsSelected test.
            Dim tmpdr As DataRow = DataViewOrdiniDetail(curY).Row

            'Se esiste almeno una riga selezionata, saltare le non selezionate
            If ExistSel AndAlso CType(Me.DataGridOrdiniDetail, DataGrid).IsSelected(curY) = False Then Continue For

            'Salta le righe a cui è stato dato OK SIS (che sono cancellate)
            If tmpdr.RowState = DataRowState.Detached Then Continue For

            ' ItemArray returns a new array, so zeroing its entries below leaves the source row
            ' untouched.
            Dim arrSorce As Object = tmpdr.ItemArray

            'Azzeramento Prezzo, Importo, Provv 1 e Provv 2
            arrSorce(15) = 0.0F
            ' These column positions depend on the column order of the OrdiniDetail schema;
            ' reordering its columns would zero the wrong fields.
            arrSorce(16) = 0.0F
            arrSorce(20) = 0.0F
            arrSorce(21) = 0.0F

            Dim tmpDRNew As DataRow = TblCopiaRighe.NewRow
            tmpDRNew.ItemArray = arrSorce
            TblCopiaRighe.Rows.Add(tmpDRNew)
        Next
        Me.ToolBarButton7.Enabled = True

    End Sub

    ''' <summary>
    ''' Appends each buffered row to the detail table as a new row of the current order. With no
    ''' buffer it adds nothing but still disables ToolBarButton7.
    ''' </summary>
    Private Sub IncollaRighe()
        If TblCopiaRighe IsNot Nothing Then

            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            ' Keeps the new rows so the discount can be applied to them once the handlers are
            ' attached again.
            Dim arrDRNew As New ArrayList
            For Each tmpdr As DataRow In TblCopiaRighe.Rows
                Dim arrSource As Object = tmpdr.ItemArray
                Dim NewDr As DataRow = DsOrdini1.OrdiniDetail.NewRow
                'Svuota TUTTI gli ID
                arrSource(0) = NewDr("ID")

                'Scrive Ordine.ID
                arrSource(1) = SelectedOrdineID
                ' Column 0 now holds the ID that NewRow generated for this row, not the copied
                ' one, so pasted rows do not collide with the originals' keys.
                NewDr.ItemArray = arrSource

                DsOrdini1.OrdiniDetail.Rows.Add(NewDr)
                arrDRNew.Add(NewDr)
            Next
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            For Each dr As DataRow In arrDRNew
                ' Written after AddHandler, so the column handlers run for the discount change on
                ' each pasted row.
                dr("Sconto") = txbSconto.Text
            Next
            arrDRNew = Nothing
            ' The price check runs only when it is enabled and the current layout is not
            ' "universal"; And evaluates both operands.
            If IsToChkPrezziRiportati And CurrLayout <> "universal" Then ChkPrezziRiportati()
        End If
        Me.ToolBarButton7.Enabled = False

    End Sub

    ''' <summary>
    ''' Direction -1 moves the row up and 1 moves it down; any other value does nothing. Exactly one
    ''' grid row must be selected, otherwise an information message is shown. Rows are not
    ''' physically moved: columns 1 onward are swapped between the current row and its neighbour, so
    ''' each row keeps its ID. For example, moving position 3 up gives row 3 the data of row 2 and
    ''' row 2 the data of row 3, and the selection moves to position 2. Moving up at position 0 or
    ''' down at the last position changes nothing.
    ''' </summary>
    Private Sub SpostaRiga(ByVal Direction As Integer)
        Dim cm As BindingManagerBase = Me.BindingContext(Me.DataViewOrdiniDetail)

        Dim CurrentPosition As Integer = cm.Position
        Dim CurrentDR As DataRow = CType(cm.Current, DataRowView).Row
        Dim SelRows As Integer = 0

        For cury As Integer = 0 To cm.Count - 1
            If CType(Me.DataGridOrdiniDetail, DataGrid).IsSelected(cury) Then
                SelRows += 1
            End If
        Next

        If SelRows = 1 Then
            'OK, ok, arrivato fino a qui....
            If Direction = -1 AndAlso CurrentPosition > 0 Then
                'muove dr su
                If CurrentDR.RowState <> DataRowState.Detached Then

                    ' Snapshot taken before the position changes, because cm.Current then refers
                    ' to the neighbour.
                    Dim sourceDR As Object() = CType(cm.Current, DataRowView).Row.ItemArray
                    cm.Position -= 1
                    Dim PosDR As DataRow = CType(cm.Current, DataRowView).Row
                    Dim DestDR As Object() = CType(cm.Current, DataRowView).Row.ItemArray
                    ' Both arrays are captured before either write, so the swap never reads
                    ' half-overwritten values.
                    SubSpostaRiga(PosDR, sourceDR)
                    SubSpostaRiga(CurrentDR, DestDR)

                    ' The grid selection is moved so it follows the moved content.
                    CType(DataGridOrdiniDetail, DataGrid).UnSelect(cm.Position + 1)
                    CType(DataGridOrdiniDetail, DataGrid).Select(cm.Position)
                End If
            ElseIf Direction = 1 AndAlso CurrentPosition < cm.Count - 1 Then
                'muove dr giù

                If CurrentDR.RowState <> DataRowState.Detached Then
                    Dim sourceDR As Object() = CType(cm.Current, DataRowView).Row.ItemArray
                    cm.Position += 1
                    Dim PosDR As DataRow = CType(cm.Current, DataRowView).Row
                    Dim DestDR As Object() = CType(cm.Current, DataRowView).Row.ItemArray
                    SubSpostaRiga(PosDR, sourceDR)
                    SubSpostaRiga(CurrentDR, DestDR)
                    CType(DataGridOrdiniDetail, DataGrid).UnSelect(cm.Position - 1)
                    CType(DataGridOrdiniDetail, DataGrid).Select(cm.Position)
                End If

            End If
        Else
            Dim msg() As String = {"Zum verschieben von Zeilen muss jeweils eine Zeile gewählt werden (klicke im Zeilenkopf).", _
                                            "Zeilen verschieben"}
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Copies every column from index 1 to the end into dr, skipping column 0 (the ID), with the
    ''' column handlers detached so no recalculation fires mid-copy.
    ''' </summary>
    Private Sub SubSpostaRiga(ByRef dr As DataRow, ByVal SourceArr As Object())
        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
        For curcol As Integer = 1 To SourceArr.Length - 1
            dr(curcol) = SourceArr(curcol)
        Next
        AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
        AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged

    End Sub


    ''' <summary>
    ''' Opens the document picker, filtered by customer when txbClienteID is filled. When the dialog
    ''' yields a detail table, each of its rows becomes a new detail row of the current order. The
    ''' picker is disposed afterwards in either case.
    ''' </summary>
    Private Sub ImportaRigheDaAltriDocumenti()
        Cursor.Current = Cursors.WaitCursor
        Dim Sel As New SelGenericDoc.SelGenericForm

        If txbClienteID.Text <> "" Then Sel.SelectedCliID = CInt(txbClienteID.Text)

        Sel.ShowDialog()

        Dim TblImport As DataTable = Sel.SelectedDocumentiDetail
        If TblImport IsNot Nothing Then

            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged

            Dim arr As New ArrayList

            For Each drS As DataRow In TblImport.Rows
                Dim drD As DataRow = DsOrdini1.OrdiniDetail.NewRow
                With drD
                    .Item("OrdineID") = SelectedOrdineID
                    ' Columns are copied by position, so the source table must share
                    ' OrdiniDetail's column order from index 2 up to LASTDETAILCOL. Column 0 keeps
                    ' the new row's generated ID, and column 1 was set through OrdineID.
                    For X As Integer = 2 To LASTDETAILCOL
                        .Item(X) = drS(X)
                    Next

                    ' Fulfilment quantities restart at zero and the links to offer and supplier
                    ' order are cleared, so the imported rows stand on their own.
                    .Item("QEvaso") = 0
                    .Item("QPreparato") = 0

                    ' CodControl is taken from position 15 of the source row, replacing whatever
                    ' the loop wrote to that column.
                    .Item("CodControl") = drS(15)
                    .Item("OffDetailID") = 0
                    .Item("OffID") = 0
                    .Item("OrdiniForID") = 0
                End With

                DsOrdini1.OrdiniDetail.Rows.Add(drD)
                arr.Add(drD)
            Next
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            For Each dr As DataRow In arr
                dr("Sconto") = txbSconto.Text
            Next
            arr = Nothing

            ' Controlla i prezzi riportati con l'apposita funzione solo se selezionata l'apposita opzione
            ' e non è il documento della giusta insegna
            If IsToChkPrezziRiportati And CurrLayout <> "universal" Then ChkPrezziRiportati()
        End If
        Sel.Dispose()

    End Sub

    ''' <summary>
    ''' Merges detail rows that share model, size, colour, price, discount and note into one row,
    ''' then deletes the absorbed rows. It compares the document total before and after the merge
    ''' and reports any difference. Example: two matching rows with price 10, discount 0.1 and
    ''' quantities 2 and 3 become one row with quantity 5 and amount 10 × 0.9 × 5 = 45.00, and the
    ''' other row is deleted.
    ''' </summary>
    Private Sub ComprimiDocumento()
        Dim PrimoTotale As Decimal = Totali(False)
        Dim arrDeletedID As New ArrayList
        Dim cy As Integer

        'Defrag matrice
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Commits any pending grid edit so the merge sees it; if committing throws, the edit
            ' is discarded instead.
            Me.BindingContext(Me.DataViewOrdiniDetail).EndCurrentEdit()

        Catch ex As Exception
            Me.BindingContext(Me.DataViewOrdiniDetail).CancelCurrentEdit()

        End Try
        For cy = 0 To DataViewOrdiniDetail.Count - 1
            Dim dr As DataRow = DataViewOrdiniDetail(cy).Row
            ' Rows with a zero price are never merged, neither as target nor as absorbed row.
            If dr("Prezzo") <> 0 Then
                Me.SubComprimiDocumento(dr, arrDeletedID)
            End If
        Next
        Dim NumRowId As Integer = 0
        For Each ID As Integer In arrDeletedID
            ' Deletion is deferred until all merging is done, so the view is not altered while it
            ' is being iterated.
            Dim dr As DataRow = DsOrdini1.OrdiniDetail.FindByID(ID)
            If Not dr Is Nothing Then
                dr.Delete()
                NumRowId += 1
            End If
        Next
        Cursor.Current = Cursors.Default
        Dim msg() As String = {"", "Zeilen komprimieren"}
        If NumRowId > 0 Then
            msg(0) = "Das Dokument wurde um " & NumRowId.ToString & " Zeilen komprimiert."
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Controllare se le righe Duplicate sommate erano corrette.
        Dim SecondoTotale As Decimal = Totali(False)
        ' The totals are compared after deletion; any change in the sum is shown together with the
        ' old and new values.
        If PrimoTotale <> SecondoTotale Then
            msg(0) = "Durch die Komprimierung der Zeilen ist die Summe des Dokumentes geändert:" & vbCrLf & _
                        "alte   Summe = " & PrimoTotale.ToString(FormatPrezziTot) & vbCrLf & _
                       "neue Summe = " & SecondoTotale.ToString(FormatPrezziTot)
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    'Comprimi Documento
    Private Sub SubComprimiDocumento(ByVal dr As DataRow, ByRef arrDeletedID As ArrayList)

        Dim Sconto1 As Single
        Dim Sconto2 As Single
        ' Rows with zero quantity are skipped. Because absorbed rows have their quantities set to
        ' 0 below, they are not processed again as targets later in the outer loop.
        If CSng(dr("Quantita")) <> 0 Then
            For Each dr2 As DataRowView In DataViewOrdiniDetail
                If dr2("ID") <> dr("ID") AndAlso dr2("Prezzo") <> 0 Then
                    Sconto1 = 0

                    ' A null discount counts as 0 and a null note as an empty string, so null and
                    ' 0, or null and "", match each other.
                    If Not dr("Sconto") Is System.DBNull.Value Then Sconto1 = dr("Sconto")
                    Sconto2 = 0
                    If Not dr2("Sconto") Is System.DBNull.Value Then Sconto2 = dr2("Sconto")
                    Dim Note1 As String = ""
                    If Not dr.Item("Note") Is System.DBNull.Value Then Note1 = dr.Item("Note")
                    Dim Note2 As String = ""
                    If Not dr2.Item("Note") Is System.DBNull.Value Then Note2 = dr2("Note")

                    If dr2("ModID") = dr("ModID") _
                        AndAlso dr2("MisID") = dr("MisID") _
                        AndAlso dr2("ColID") = dr("ColID") _
                        AndAlso dr2("Prezzo") = dr("Prezzo") _
                        AndAlso Sconto1 = Sconto2 _
                        AndAlso Note1 = Note2 Then
                        dr("Quantita") += CSng(dr2("Quantita"))
                        dr("QEvaso") += CSng(dr2("QEvaso"))
                        dr("QPreparato") += CSng(dr2("QPreparato"))


                        ' Amount is recomputed from price, discount as a fraction and merged
                        ' quantity, rounded to 2 decimals. Math.Round's default rounds halves to
                        ' even. The absorbed row's amount is left as is.
                        dr("Importo") = CDec(Math.Round(dr("Prezzo") * (1 - Sconto1) * dr("Quantita"), 2))
                        dr2("Quantita") = 0
                        dr2("QEvaso") = 0
                        dr2("QPreparato") = 0
                        ' The absorbed row is only zeroed here; the caller deletes it by this ID.
                        arrDeletedID.Add(CInt(dr2("ID")))
                    End If
                End If
            Next
        End If

    End Sub
    'Inserisci nel dataset ordine le righe provenienti da offerta
    Private Sub SetupOrdiniRowDaOfferta(ByVal OperatoreID As String, ByVal drC As DataRow)

        ' Builds order data from the offer tables in DsOrdini1. A header row is made for each
        ' offer row flagged Testata, with fixed defaults and copied fields. When the Ordini table
        ' holds any row, each offer detail row is copied into a detail row linked back through
        ' OffDetailID and OffID. RowChanged is detached as well as the column handlers, and all
        ' three are reattached at the end.
        RemoveHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf Me.TblDetail_RowChanged
        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging

        For Each dr As DataRow In DsOrdini1.Offerte.Rows
            'Leggi le righe della testata dell'offerta (dataset) 
            If CBool(dr("Testata")) Then ' riga di testata, quindi piuttosto semplice rispetto alle righe
                'prepariamo il datarow (drOrdini) che verrà inserito
                RemoveHandler DsOrdini1.Ordini.ColumnChanged, AddressOf Me.TblMain_ColumnChanged
                ' TblMain_ColumnChanged is off only while the header row is filled and added.
                Dim drOrdini As DataRow = DsOrdini1.Ordini.NewRow

                With drOrdini
                    .Item("Data") = Date.Now
                    .Item("CliID") = drC("ID")
                    .Item("Numero") = DBNull.Value
                    .Item("MagID") = "MAIN"
                    .Item("BollaID") = DBNull.Value
                    .Item("OperatoreID") = OperatoreID
                    .Item("CausaleTraspID") = ComboCausaleTrasp.SelectedValue
                    .Item("Preparato") = False
                    .Item("Evaso") = False
                    'copiare qui i record uno a uno ed impostare con ciclo for 
                    Dim FldName() As String = {"ConsegnaData", "ConsegnaNote", "PagamentoID", _
                                               "AgenteID", "VettoreID", _
                                               "Porto", "Colli", "Peso", _
                                                "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail", _
                                                "TestoDoc", "LayoutInsegna"}
                    ' Only non-null offer values are copied, so a null leaves the new row's
                    ' default in place.
                    For x As Int16 = 0 To FldName.Length - 1
                        If dr(FldName(x)) IsNot DBNull.Value Then
                            .Item(FldName(x)) = dr(FldName(x))
                        End If
                    Next

                    .Item("PoolCliID") = 0
                    .Item("RagioneSoc") = drC("RagioneSoc")

                End With
                DsOrdini1.Ordini.Rows.Add(drOrdini)
                AddHandler DsOrdini1.Ordini.ColumnChanged, AddressOf Me.TblMain_ColumnChanged
                ' The layout is set from the header's LayoutInsegna before the default document
                ' text is applied and shown.
                SetCurrInsegnaLayout(CStr(drOrdini("LayoutInsegna")))

                drOrdini("TestoDoc") = SetDefaultTestoDocumento(drOrdini("TestoDoc"), "TestoDocDefaultOrdine")
                ShowTestoDoc(drOrdini)

            End If

        Next ' offerta


        If DsOrdini1.Ordini.Count > 0 Then

            ' Each detail row gets OrdineID from SelectedOrdineID.
            For Each dr As DataRow In DsOrdini1.OfferteDetail.Rows
                'Righe
                Dim drOrder As DataRow = DsOrdini1.OrdiniDetail.NewRow

                With drOrder
                    .Item("OrdineID") = SelectedOrdineID
                    Dim FldName() As String = {"ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol", _
                                               "Quantita", "Prezzo", "Importo", "Sconto", "Provvigione", "CodControl"}
                    ' Detail fields are copied as they are, including nulls, unlike the header
                    ' fields.
                    For x As Int16 = 0 To FldName.Length - 1
                        .Item(FldName(x)) = dr(FldName(x))
                    Next

                    .Item("QEvaso") = 0
                    .Item("QPreparato") = 0
                    .Item("OffDetailID") = dr("ID")
                    .Item("OffID") = dr("OffertaID")
                    .Item("OrdiniForID") = 0
                End With

                DsOrdini1.OrdiniDetail.Rows.Add(drOrder)


                Dim CurrKeys() As String = {CType(drOrder("ModID"), String), CType(drOrder("MisID"), String), CType(drOrder("ColID"), String)}
                Dim CodControl As String = drOrder("CodControl")
                Dim QtaMag As Object = DBNull.Value
                ' AndAlso parses the control code only when stock handling is active; stock
                ' quantity and indicator are filled only for articles whose code manages stock.
                If MagActive AndAlso New Config.CodControl(CodControl).GestMagazzino Then
                    QtaMag = GetQtaMagazzino(CurrKeys)
                    drOrder("QtaMagaz") = QtaMag

                    ' The indicator comes from comparing the ordered quantity with the stock
                    ' quantity just read.
                    drOrder("ImaIdx") = GetSemaforoMagaz(CSng(drOrder("Quantita")), CSng(drOrder("QtaMagaz")))
                End If

            Next
        End If
        AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
        AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
        AddHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf Me.TblDetail_RowChanged
    End Sub
#End Region

#Region "Anagrafica di spedizione: COPIO dalla ditta se non ci sono dati"
    ''' <summary>
    ''' Acts as a toggle. If SpedNome is null or empty, the eight shipping fields are copied from
    ''' the first Clienti row; otherwise all of them are cleared to DBNull. It needs a customer row
    ''' and a current order row, and BeginEdit/EndEdit apply the changes as one edit.
    ''' </summary>
    Private Sub butAnaSpedizione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAnaSpedizione.Click

        ' Copia l'anagrafica di spedizione della ditta se non ci sono dati
        ' E' necessario però che il dsOrdini1.Clienti abbia una riga
        If Me.DsOrdini1.Clienti.Rows.Count > 0 AndAlso Me.bmTblMain.Count > 0 Then
            Dim FldName() As String = {"SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", _
                                        "SpedTel", "SpedEmail"}
            Dim dr As DataRowView = CType(Me.bmTblMain.Current, DataRowView)
            Dim drap As DataRow = Me.DsOrdini1.Clienti.Rows(0)
            Dim SpedDefined As Boolean = False
            If dr("SpedNome") IsNot DBNull.Value AndAlso CStr(dr("SpedNome")) <> "" Then
                SpedDefined = True
            End If

            dr.BeginEdit()
            If Not SpedDefined Then
                For curRow As Integer = 0 To FldName.Length - 1
                    ' Or and OrElse share one precedence level, so this reads as (either null)
                    ' OrElse (values differ). The value comparison runs only when both sides are
                    ' non-null, and a field is written when either side is null or the values
                    ' differ.
                    If (dr(FldName(curRow)) Is DBNull.Value) Or (drap(FldName(curRow)) Is DBNull.Value) OrElse (dr(FldName(curRow)) <> drap(FldName(curRow))) Then
                        dr(FldName(curRow)) = drap(FldName(curRow))
                    End If

                Next

            Else

                For curRow As Integer = 0 To FldName.Length - 1
                    If dr(FldName(curRow)) IsNot DBNull.Value Then dr(FldName(curRow)) = DBNull.Value
                Next
            End If
            dr.EndEdit()

        End If
    End Sub

#End Region

End Class
