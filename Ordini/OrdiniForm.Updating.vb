' Saves, deletes and closes customer orders held in DsOrdini1, and keeps their derived flags and
' side data in step with the rows. UpdateOrdini is the common save path. DeleteOrdini and
' ChiusoOrdini change rows in memory and then hand over to it, and DeleteOrdini first runs
' TblsError to validate the tables. A save writes master and detail rows in one transaction. After
' that it recomputes the Evaso and Preparato flags with SetEvasoPreparato, updates referenced
' offers and, when stock is active, stock quantities. RetriveOrdine loads the details, customer
' and referenced offers of the current order, and the remaining handlers drive the document text
' panel and the stock indicators.
Imports ControlsDorribex

Partial Public Class OrdiniForm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


	''' <summary>
	''' When True, RetriveOrdine runs ChkPrezziRiportati after loading the details, unless
	''' CurrLayout is "universal".
	''' </summary>
	Private IsToChkPrezziRiportati As Boolean
	''' <summary>
	''' Supplies the confirmation and error texts; DeleteOrdini expects ConfirmDoCDel to hold a
	''' message and a caption separated by "|".
	''' </summary>
	Private BelvevikMsg As BelvevikMessages

#Region " Update Tbls "
	''' <summary>
	''' Saves all pending changes of DsOrdini1 and returns True only if the transaction committed.
	''' drDeleted is the master row when deleting, otherwise Nothing so the bound current row is
	''' used. TblOrdiniDetailChanges holds the detail changes used for the stock update and may be
	''' Nothing.
	''' </summary>
	Private Function UpdateOrdini(ByVal drDeleted As DataRow, _
									ByVal TblOrdiniDetailChanges As DataTable) As Boolean
		Dim OffUpdateError As String
		Dim UpdateOK As Boolean = False
		Dim drCurr As DataRow
		Dim CurrRowState As DataRowState

		'*** Forzato aggiornamento valori presenti nei controls
		'*** (ad esempio se sono ancora in edit mode)
		Try
			' If pending control values fail validation, the edit is dropped so the save can go on
			' with the last accepted values.
			bmTblMain.EndCurrentEdit()
		Catch ex As Exception
            bmTblMain.CancelCurrentEdit()
		End Try

		If drDeleted Is Nothing Then
			drCurr = CType(bmTblMain.Current, DataRowView).Row
		Else
			drCurr = drDeleted
		End If
		CurrRowState = drCurr.RowState
		' A deleted row is taken from a change copy of the table, so drCurr and CurrRowState reach
		' UpdateRiferimentoOfferta from that copy.
		If CurrRowState = DataRowState.Deleted Then
			'*** Se document cancellato, DsMain può contenere diversi record
			'*** marcati come deleted, che può derivare dal fatto che sono 
			'*** stati dei copia e incolla, oppure è possibile che un foglio
			'*** viene cancellato dopo essere stato aperto/innestato diverse
			'*** volte su se stesso
			'*** Visto cha abbiamo solo 1 rec in DataView salviamo solo quello
			Dim TblMainDeleted As DataTable = DsOrdini1.Ordini.GetChanges(DataRowState.Deleted)
			' Exactly one deleted master row is expected. Otherwise the function exits before any
			' handler is removed or any connection is opened, and returns the default False.
			If TblMainDeleted.Rows.Count <> 1 Then
				MsgBox("Assertion failed(UpdateOrdini()): TblMainChanges rows=" & _
						TblMainDeleted.Rows.Count.ToString & _
						"  --> exit")
				Exit Function
			Else
				drCurr = TblMainDeleted.Rows(0)
			End If
		End If

		' The table event handlers are detached for the whole save, so that adapter updates and
		' the flag changes made by SetEvasoPreparato do not fire them. They are attached again at
		' the end whatever the outcome.
		RemoveHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged
		RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
		RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
		RemoveHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged
		RemoveHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted

		SqlConn.Open()
		Dim sqlTrx As SqlClient.SqlTransaction = SqlConn.BeginTransaction

		Try
			' Every insert, update and delete command used by the adapters is enlisted in the same
			' transaction, so one failure rolls back both master and detail writes.
			SqlInsertCommand1.Transaction = sqlTrx
			SqlUpdateCommand1.Transaction = sqlTrx
			SqlDeleteCommand1.Transaction = sqlTrx
			SqlInsertCommand4.Transaction = sqlTrx
			SqlUpdateCommand4.Transaction = sqlTrx
			SqlDeleteCommand4.Transaction = sqlTrx

			SqlInsertCommand2.Transaction = sqlTrx
			SqlUpdateCommand2.Transaction = sqlTrx
			SqlDeleteCommand2.Transaction = sqlTrx

			'*** Prima salva le cancellazioni di dettaglio, poi il mastro
			daOrdiniDetail.Update(DsOrdini1.OrdiniDetail.Select("", "", DataViewRowState.Deleted))
			' Detail deletes go before the master delete, so no detail row still points at a
			' master that is already gone.
			daOrdini.Update(DsOrdini1.Ordini.Select("", "", DataViewRowState.Deleted))

			'*** Prima salva le INSERT  del mastro e poi i dettagli
			daOrdini.Update(DsOrdini1.Ordini.Select("", "", DataViewRowState.Added))
			' Masters are inserted before their details, so the detail rows refer to a master that
			' already exists.
			daOrdiniDetail.Update(DsOrdini1.OrdiniDetail.Select("", "", DataViewRowState.Added))

			'*** Quindi le UPDATE sempre partendo dal mastro
			daOrdini.Update(DsOrdini1.Ordini.Select("", "", DataViewRowState.ModifiedCurrent))
			daOrdiniDetail.Update(DsOrdini1.OrdiniDetail.Select("", "", DataViewRowState.ModifiedCurrent))

			'*** Orders web non caricano modifiche
			daOrdiniWeb.Update(DsOrdini1.OrdiniWeb)

			'*** All ok!
			sqlTrx.Commit()
			' Set only after Commit, so any exception above leaves UpdateOK False and skips every
			' follow-up step below.
			UpdateOK = True
		Catch ex As Exception
			' Rollback discards every write of this save; the in-memory rows keep whatever state
			' the failed Update calls left them in.
			sqlTrx.Rollback()
            MsgBox("Save Ordini:" & Chr(13) & Chr(10) & _
                    ex.Message)
        Finally
            sqlTrx.Dispose()
            SqlConn.Close()
        End Try

        '*** Set evasione (non può ritornare errore)
        If UpdateOK Then
			' Runs only after a successful commit. It recomputes the flags in memory over every
			' master row while the handlers are still detached.
			SetEvasoPreparato(DsOrdini1.Ordini, DsOrdini1.OrdiniDetail)
		End If

		'*********************************************************
		'*** Aggiorna documento di offerta
		'*********************************************************
		If UpdateOK And (DsOrdini1.Offerte.Count > 0) Then
			'*** L'ordine ha almeno una riga che ha un riferimento
			'*** ad un documento di offerta
			OffUpdateError = UpdateRiferimentoOfferta(drCurr, _
														TblOrdiniDetailChanges, _
														CurrRowState)
			' An empty string means every referenced offer was updated; any other text is the list
			' of failures and is shown to the user.
			If OffUpdateError <> "" Then
                MessageBox.Show("es sind Fehler im Nachtrag der Angebote aufgetreten (siehe folgende Liste)" & Chr(13) & Chr(10) & _
                    OffUpdateError, _
                    "Übernahme Angebot", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            End If
		End If

		'***************************************
		'*** Aggiorna giacenza da documento
		If UpdateOK And MagActive Then
			' Each changed detail row is passed to UpdateMag, which adjusts the "QOrdCli" stock
			' field. If it reports an error, a message is shown for that row and the loop goes on
			' with the next one.
			If Not TblOrdiniDetailChanges Is Nothing Then
				Dim ur As New UpdateMagaz.UpdateMagaz
				Dim r As DataRow
				ur.ConnStr = SqlConn.ConnectionString
				ur.MagFieldToUpdate = "QOrdCli"
				For Each r In TblOrdiniDetailChanges.Rows
					ur.UpdateMag(r)
                    Dim tmpErrMsg As String = ur.ErrMsg
                    If tmpErrMsg <> "" Then
                        MessageBox.Show("es sind Fehler in der Lagernachtragung aufgetreten (siehe folgende Liste)" & Chr(13) & Chr(10) & _
                            "Wenn nötig, eine manuelle Lagernachtragung vornehmen" & _
                            tmpErrMsg, _
                            "Lagernachtragung", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
                    End If
                Next
			End If
		End If

		' Handlers are attached again here, after all follow-up steps, whether or not the save
		' succeeded.
		AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
		AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
		AddHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged
		AddHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        AddHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged

        Return UpdateOK
	End Function

#End Region

#Region " Delete "
	''' <summary>
	''' Asks for confirmation, deletes the current order and all its details in memory, then saves
	''' through UpdateOrdini. Returns False when there is no order, when the user answers No or when
	''' validation fails.
	''' </summary>
	Private Function DeleteOrdini() As Boolean
		Dim DeleteOK As Boolean
		Dim drOrdini As DataRow
		Dim DeleteMsg(1) As String
		Dim CurrTblDetail As DataTable

		If DataViewOrdini.Count > 0 Then
			drOrdini = CType(bmTblMain.Current, DataRowView).Row
			' DeleteMsg(0) becomes the message and DeleteMsg(1) the caption. Both get the document
			' type in front, and the message also gets the order's ID, date and company name.
			DeleteMsg = BelvevikMsg.ConfirmDoCDel.Split("|")
			DeleteMsg(0) = labDocTipo.Text & ": " & _
							 drOrdini.Item("ID").ToString & " - " & _
							 CDate(drOrdini.Item("Data")).ToShortDateString & " - " & _
							 drOrdini.Item("RagioneSoc") & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
							 DeleteMsg(0)
			DeleteMsg(1) = labDocTipo.Text & " " & DeleteMsg(1)
			If MessageBox.Show(DeleteMsg(0), _
									DeleteMsg(1), _
									MessageBoxButtons.YesNo, _
									MessageBoxIcon.Warning, _
									MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
				'*** Deleting
				'*** Se impostiamo il RowError le parent/child checks di ADO
				'*** erroneamente non considerano un recird cancellato
                RemoveHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                ' While these rows are deleted the RowDeleted handler is detached. The Prezzo
                ' error is cleared first, because a row with a column error would upset ADO's
                ' parent/child checks.
                For Each drC As DataRow In DsOrdini1.OrdiniDetail.Select()
                    drC.SetColumnError("Prezzo", "")
                    drC.Delete()
                Next
                AddHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                ' The detail changes are copied before the master is deleted, so UpdateOrdini gets
                ' the deleted detail rows for the stock update.
                CurrTblDetail = DsOrdini1.OrdiniDetail.GetChanges()
                drOrdini.Delete()
				'*** Check for errors
				If TblsError() Then
                    MsgBox("Error while deleting")
                    DeleteOK = False
                Else
                    ' The deleted master row is passed in, so UpdateOrdini takes the
                    ' deleted-document branch.
                    DeleteOK = UpdateOrdini(drOrdini, CurrTblDetail)
                    If Not CurrTblDetail Is Nothing Then
                        CurrTblDetail.Dispose()
                        CurrTblDetail = Nothing
                    End If
                End If
			End If
		End If

		Return DeleteOK
	End Function

#End Region

#Region " Chiudi DOC "
    ''' <summary>
    ''' Marks the current order as fully delivered after confirmation and saves it; returns False if
    ''' the user answers No.
    ''' </summary>
    Private Function ChiusoOrdini() As Boolean
        Dim ChiusoOK As Boolean
        Dim drOrdini As DataRow
        Dim ChiusoMsg(1) As String
        Dim drOrDet As DataRow

        drOrdini = CType(bmTblMain.Current, DataRowView).Row
        ChiusoMsg(0) = "Soll die Bestellung wirklich als erledigt markiert werden?" & Chr(13) & Chr(10) & _
                        "(Die Operation kann nicht mehr rückgängig gemacht werden)"
        ChiusoMsg(1) = "Bestellung schließen"
        ChiusoMsg(0) = labDocTipo.Text & ": " & _
                         drOrdini.Item("ID").ToString & " - " & _
                         CDate(drOrdini.Item("Data")).ToShortDateString & " - " & _
                         drOrdini.Item("RagioneSoc") & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                         ChiusoMsg(0)
        ChiusoMsg(1) = labDocTipo.Text & " " & ChiusoMsg(1)
        If MessageBox.Show(ChiusoMsg(0), _
                                ChiusoMsg(1), _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Warning, _
                                MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            '*** Set completare (Qty evasa = Qty ordinata)
            For Each drOrDet In DsOrdini1.OrdiniDetail.Rows
                ' Deleted rows and text rows are skipped. For example, a row with Quantita 5 and
                ' QEvaso 2 gets QEvaso 5. SetEvasoPreparato will then find every non-text row
                ' delivered and keep Evaso True.
                If drOrDet.RowState <> DataRowState.Deleted AndAlso Not New Config.CodControl(CType(drOrDet("CodControl"), String)).CodTesto AndAlso drOrDet("QEvaso") <> drOrDet("Quantita") Then
                    drOrDet("QEvaso") = drOrDet("Quantita")
                End If
            Next
            drOrdini("Evaso") = True
            ChiusoOK = UpdateOrdini()
        End If

        Return ChiusoOK
    End Function

#End Region

#Region " Form Check "
	''' <summary>
	''' Commits or discards the pending grid edit, then reports row errors and zero prices. Returns
	''' True if the order must not be saved.
	''' </summary>
	Private Function TblsError() As Boolean
		Dim FormHasError As Boolean = False
		Dim MsgChkNull(1) As String

		Try
            ' An empty DescMod means the last grid line was never completed, so it is discarded
            ' with a warning rather than committed. An exception while reading or ending the edit
            ' also discards it.
            If CStr(CType(BindingContext(DataViewOrdiniDetail).Current, DataRowView)("DescMod")) = "" Then
                BindingContext(DataViewOrdiniDetail).CancelCurrentEdit()
                MsgChkNull(0) = "Die letzte Eingabe wurde nicht bestätigt und ging deshalb verloren!"
                MsgChkNull(1) = "Check letzte Eingabe"
                MessageBox.Show(MsgChkNull(0), _
                                MsgChkNull(1), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
            Else
                BindingContext(DataViewOrdiniDetail).EndCurrentEdit()
            End If
        Catch ex As Exception
			BindingContext(DataViewOrdiniDetail).CancelCurrentEdit()
		End Try

		'*** Check for errors
		If DsOrdini1.Ordini.HasErrors Then
			MessageBox.Show(BelvevikMsg.ErrInOrdini, _
							BelvevikMsg.ErrInOrdini, _
							MessageBoxButtons.OK, _
							MessageBoxIcon.Error)
			FormHasError = True
        End If

        If DsOrdini1.OrdiniDetail.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInOrdiniDetail, _
                            BelvevikMsg.ErrInOrdiniDetailCaption, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            FormHasError = True
        End If

        ' The zero-price check runs only when neither table has row errors. If the user stops
        ' there, the grid cell in column 8 of the offending row is selected.
        If Not FormHasError Then
            Dim bmDet As BindingManagerBase = BindingContext(DataGridOrdiniDetail.DataSource, _
                DataGridOrdiniDetail.DataMember)
            FormHasError = CheckPrezzoZero(bmDet)
            If FormHasError Then
                DataGridOrdiniDetail.CurrentCell = _
                    New DataGridCell(bmDet.Position, 8)
            End If
        End If
		Return FormHasError
    End Function

    ''' <summary>
    ''' Walks the detail view in order and returns True as soon as the user refuses to go on with a
    ''' zero price. bmDet is then moved to that row. Answering Yes moves on, so with prices 5, 0, 0
    ''' the question is asked at index 1 and, after Yes, again at index 2.
    ''' </summary>
    Private Function CheckPrezzoZero(bmDet As BindingManagerBase) As Boolean
        Dim PrezzoIsZero As Boolean
        For i As Integer = 0 To DataViewOrdiniDetail.Count - 1
            Dim drC As DataRowView = DataViewOrdiniDetail.Item(i)
            '*** Check for prezzi = 0
            If Not (New Config.CodControl(CStr(drC("CodControl"))).CodNoQtyPrezzo OrElse _
            New Config.CodControl(CStr(drC("CodControl"))).CodNoPrezzo OrElse _
                New Config.CodControl(CStr(drC("CodControl"))).CodTesto) AndAlso _
                CSng(drC("Prezzo")) = 0 Then
                If MessageBox.Show("es wurde eine Zeile mit Preis = 0 gefunden!" & Chr(13) & Chr(10) & _
            "trotzdem fortfahren?", _
         "Preiskontrolle", _
             MessageBoxButtons.YesNo, _
          MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    PrezzoIsZero = True
                    bmDet.Position = i
                    Exit For
                End If
            End If
        Next
        Return PrezzoIsZero
    End Function

    ''' <summary>
    ''' Enables the vertical and horizontal scroll bars found among the direct child controls of
    ''' aControl; nested controls are not searched.
    ''' </summary>
    Private Sub SetScrollBarEnable(ByVal aControl As Control)
        Dim d As Control
        For Each d In aControl.Controls
            If d.GetType Is GetType(VScrollBar) Or d.GetType Is GetType(HScrollBar) Then
                d.Enabled = True
            End If
        Next
    End Sub

#End Region

#Region " Set Evaso/Preparato "
    ''' <summary>
    ''' Recomputes Evaso and Preparato for every non-deleted master row from its child rows in the
    ''' "OrdiniOrdiniDetail" relation. Quantities are compared as absolute values. For example,
    ''' Quantita -10 with QEvaso 10 counts as delivered, and Quantita 10 with QEvaso 10 and
    ''' QPreparato 6 gives Evaso True and Preparato False.
    ''' </summary>
    Public Shared Sub SetEvasoPreparato(TblMain As DataTable, TblDetail As DataTable)
        Dim CurrRow As DataRow
        Dim CurrRowState As DataRowState
        Dim DetRows() As DataRow
        Dim DrDet As Integer

        For Each CurrRow In TblMain.Rows
            '*** Se entra in EditMode di "State"
            '*** quando si scende nei dettagli
            CurrRowState = CurrRow.RowState
            If CurrRowState <> DataRowState.Deleted Then
                ' These static locals keep their value between calls, but each is assigned again
                ' before it is read for a row.
                Static DetQty As Single
                Static DetQEvasa As Single

                Dim IsPreparato As Boolean = False
                ' Both completion flags start True and are cleared by any non-text row that falls
                ' short. A text row counts toward IsPreparato but never clears them.
                Dim IsEvaso As Boolean = True
                Dim IsCompletamente_Preparato As Boolean = True

                DetRows = CurrRow.GetChildRows("OrdiniOrdiniDetail")
                For DrDet = 0 To DetRows.GetUpperBound(0)
                    If DetRows(DrDet).RowState <> DataRowState.Deleted Then
                        Dim IsTextRow As Boolean
                        Dim IsNoQtyPrezzo As Boolean

                        IsTextRow = New Config.CodControl(CStr(DetRows(DrDet)("CodControl"))).CodTesto
                        IsNoQtyPrezzo = New Config.CodControl(CStr(DetRows(DrDet)("CodControl"))).CodNoQtyPrezzo
                        Try
                            DetQEvasa = Math.Abs(CSng(DetRows(DrDet)("QEvaso")))
                            DetQty = Math.Abs(CSng(DetRows(DrDet)("Quantita")))
                            Dim DetPreparato = Math.Abs(CSng(DetRows(DrDet)("QPreparato")))

                            If Not IsTextRow Then
                                If DetPreparato < DetQty Then
                                    IsCompletamente_Preparato = False
                                End If
                                If DetQEvasa < DetQty Then
                                    IsEvaso = False
                                End If
                            End If

                            ' Reached only when all three quantities convert. A master whose
                            ' details are all deleted or all fail to convert leaves IsPreparato
                            ' False, and its stored flags are left untouched.
                            IsPreparato = True
                        Catch ex As Exception
                            ' A detail row whose quantities cannot be converted is reported and
                            ' then ignored in the flag calculation.
                            MessageBox.Show("Bestellung " & CurrRow.Item("Data") & " " & _
                            CurrRow.Item("ID") & _
                                            " -> Fehler in den Mengen:" & Chr(13) & Chr(10) & _
                                            ex.Message, _
                                            "Berechne bereits geliferte Mengen", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Error)
                        End Try
                    End If
                Next
                If IsPreparato Then
                    ' Each flag is written only when it differs, so a master row whose flags
                    ' already match does not become Modified.
                    If CBool(CurrRow("Preparato")) <> IsCompletamente_Preparato Then
                        CurrRow("Preparato") = IsCompletamente_Preparato
                    End If
                    If CBool(CurrRow("Evaso")) <> IsEvaso Then
                        CurrRow("Evaso") = IsEvaso
                    End If
                End If
            End If
        Next
    End Sub
#End Region

#Region " Link Controls "
    Private Sub txbDocID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbDocID.TextChanged
        '*** Tappa bug che non fa att Ordi1.Position quando si cambia ID con 
        '*** contenuto editbox (Tutto selezionato) 
        '*** invece che fa att SelectedID che a sua volta fa try prev/next Position
        '*** con exception automaticamente non gestita del designer
        If IsNumeric(txbDocID.Text) Then
            ' Only numeric text is passed on. Setting SelectedOrdineID moves to that order instead
            ' of relying on the binding position, as the comment above explains.
            SelectedOrdineID = CInt(txbDocID.Text)
        End If
    End Sub

    Private Sub LinkTestoDoc_LinkClicked(ByVal sender As System.Object, _
                                        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkTestoDoc.LinkClicked
        ShowTestoDoc(Nothing)
    End Sub

    ''' <summary>
    ''' With a row, shows the text panel only if TestoDoc has non-blank text and hides it otherwise.
    ''' With Nothing, toggles the panel. Focus goes to the text box only when the form is not in
    ''' edit mode.
    ''' </summary>
    Private Sub ShowTestoDoc(ByVal drMain As DataRow)
        If Not drMain Is Nothing Then
            If drMain("TestoDoc") IsNot DBNull.Value AndAlso _
                CStr(drMain("TestoDoc")).Trim > "" Then
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then
                    txbTestoDoc.Focus()
                End If
            Else
                PanelTestoDoc.Visible = False
                Exit Sub
            End If
            Exit Sub
        End If
        If PanelTestoDoc.Visible Then
            PanelTestoDoc.Visible = False
        Else
            PanelTestoDoc.Visible = True
            If Not IsInEditMode Then
                txbTestoDoc.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes stock quantity and indicator image for each detail row whose code type manages
    ''' stock. Stock is looked up by ModID, MisID and ColID.
    ''' </summary>
    Private Sub LinkSemaforoMagaz_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSemaforoMagaz.LinkClicked
        Dim drDet As DataRow
        Dim KeyArr(2) As String
        Dim QtaMagaz As Single
        Dim CurrRowState As DataRowState

        For Each drv As DataRowView In DataViewOrdiniDetail
            drDet = drv.Row
            CurrRowState = drDet.RowState
            KeyArr(0) = CStr(drDet("ModID"))
            KeyArr(1) = CStr(drDet("MisID"))
            KeyArr(2) = CStr(drDet("ColID"))

            If New Config.CodControl(CType(drDet("CodControl"), String)).GestMagazzino Then
                QtaMagaz = GetQtaMagazzino(KeyArr)
                drDet("QtaMagaz") = QtaMagaz
                drDet("ImaIdx") = GetSemaforoMagaz(CSng(drDet("Quantita")), CSng(drDet("QtaMagaz")))

                ' These values are only for display, so a row that was Unchanged before is
                ' accepted again and does not turn into a pending save.
                If CurrRowState = DataRowState.Unchanged Then
                    drDet.AcceptChanges()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the existing document text when it is non-blank and TestoDocRiportaAuto is set.
    ''' Otherwise it builds the text from the Modelli IDs listed, separated by ";", under ConfigKey.
    ''' Returns DBNull when neither gives any text.
    ''' </summary>
    Private Function SetDefaultTestoDocumento(ByVal CurrTestoDoc As Object, ByVal ConfigKey As String) As Object
        Dim ReturnVal As Object = System.DBNull.Value
        Dim DefTestoDocumentoAutoriporta As Boolean = Cfg.ReadCfg("TestoDocRiportaAuto")
        Dim DefTestoDocumento As String = Cfg.ReadCfg(ConfigKey)
        Dim ModTestoDoc As String = ""

        If CurrTestoDoc IsNot DBNull.Value AndAlso CStr(CurrTestoDoc).Trim <> "" Then
            If DefTestoDocumentoAutoriporta Then
                ReturnVal = CurrTestoDoc
            End If
        End If

        If ReturnVal Is DBNull.Value AndAlso Not String.IsNullOrEmpty(DefTestoDocumento) Then
            Dim sqlCmdStr As String = ""
            SqlConn.Open()
            Dim aReader As SqlClient.SqlDataReader
            ' Empty segments are skipped, so "A;;B" runs two queries. Each description found in
            ' the customer's language column is added on a new line, and an ID with no row adds
            ' nothing.
            For Each DefTestoStr As String In DefTestoDocumento.Split(";")
                If DefTestoStr <> "" Then
                    sqlCmdStr = "SELECT Desc" & CliForLingua & " FROM Modelli " & _
                                "WHERE ID = @ID"
                    Dim sqlCmd As New SqlClient.SqlCommand(sqlCmdStr, SqlConn)
                    sqlCmd.Parameters.AddWithValue("@ID", DefTestoStr)
                    aReader = sqlCmd.ExecuteReader(CommandBehavior.SingleRow)
                    aReader.Read()
                    If aReader.HasRows Then
                        If ModTestoDoc <> "" Then
                            ModTestoDoc &= vbNewLine
                        End If
                        ModTestoDoc &= aReader("Desc" & CliForLingua)
                    End If
                    aReader.Close()
                End If
            Next
            SqlConn.Close()

            If ModTestoDoc <> "" Then
                ReturnVal = ModTestoDoc
            End If

        End If
        Return ReturnVal
    End Function

    ''' <summary>
    ''' Loads data for the current order and returns True only after a full load with the customer
    ''' found. When ToolBarButton3 is disabled it only reloads the details.
    ''' </summary>
    Private Function RetriveOrdine() As Boolean
        Dim RetriveOK As Boolean = False
        '*** Get Ordini_Detail
        Dim drOrdini As DataRow = CType(bmTblMain.Current, DataRowView).Row
        If ToolBarButton3.Enabled = False Then
            '*** Ricarica solo Dettagli (Evasione)
            Dim sqlCmdTxt As String = SqlSelectCommand3.CommandText
            ' The filter is appended to the shared select command just for this Fill. Both the
            ' text and the parameter are then restored, so later calls do not stack a second WHERE
            ' clause or a duplicate parameter.
            SqlSelectCommand3.CommandText += " WHERE (OrdineID = @OrdineID) " & _
                               "ORDER BY ID"
            SqlSelectCommand3.Parameters.AddWithValue("@OrdineID", drOrdini.Item("ID"))
            Try
                ' The details table is not cleared on this path, so Fill merges the fresh rows
                ' into the existing ones.
                daOrdiniDetail.Fill(DsOrdini1.OrdiniDetail)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SqlSelectCommand3.Parameters.RemoveAt("@OrdineID")
            SqlSelectCommand3.CommandText = sqlCmdTxt
            ToolBarButton1.Enabled = False
        Else
            SetCurrInsegnaLayout(CStr(drOrdini.Item("LayoutInsegna")))
            ShowTestoDoc(drOrdini)

            DsOrdini1.Clienti.Clear()

            Dim IntRif As Integer = 0
            ' A null PoolCliID is passed to GetCliRow as 0.
            If drOrdini.Item("PoolCliID") IsNot DBNull.Value Then
                IntRif = CInt(drOrdini.Item("PoolCliID"))
            End If
            Dim drC As DataRow = GetCliRow(CInt(drOrdini.Item("CliID")), IntRif)
            If drC Is Nothing Then
                MsgBox("drC is nothing!")
            Else
                InitCliValues(drC)

                DataGridOrdiniDetail.Enabled = True

                '*** Filter for GetChilds
                Dim sqlCmdTxt As String = SqlSelectCommand3.CommandText
                DsOrdini1.OrdiniDetail.Clear()
                SqlSelectCommand3.CommandText += " WHERE (OrdineID = @OrdineID) " & _
                                                         "ORDER BY ID"
                SqlSelectCommand3.Parameters.AddWithValue("@OrdineID", drOrdini.Item("ID"))
                daOrdiniDetail.Fill(DsOrdini1.OrdiniDetail)
                SqlSelectCommand3.Parameters.RemoveAt("@OrdineID")
                SqlSelectCommand3.CommandText = sqlCmdTxt

                Totali(True)
                If IsToChkPrezziRiportati And CurrLayout <> "universal" Then
                    ChkPrezziRiportati()
                End If

                '*** Offerte
                OfferteTableAdapter1.ClearBeforeFill = False
                DsOrdini1.Offerte.Clear()
                OfferteDetailTableAdapter1.ClearBeforeFill = False
                DsOrdini1.OfferteDetail.Clear()
                Try
                    SqlConn.Open()
                    Dim x As Integer
                    For x = 0 To DsOrdini1.OrdiniDetail.Count - 1
                        Dim idOfferta As Integer = CInt(DsOrdini1.OrdiniDetail.Rows(x)("OffID"))
                        ' Zero means the line has no offer. FindByID makes each offer load only
                        ' once, even when several lines share it.
                        If idOfferta <> 0 AndAlso DsOrdini1.Offerte.FindByID(idOfferta) Is Nothing Then
                            OfferteTableAdapter1.FillByID(DsOrdini1.Offerte, idOfferta)
                        End If
                    Next
                    ' Offer details are then loaded for every offer collected above.
                    For Each drOfferte As DataRow In DsOrdini1.Offerte.Rows
                        OfferteDetailTableAdapter1.FillByOffertaID(DsOrdini1.OfferteDetail, CInt(drOfferte("ID")))
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message)
                Finally
                    SqlConn.Close()
                    OfferteTableAdapter1.ClearBeforeFill = True
                    OfferteDetailTableAdapter1.ClearBeforeFill = True
                End Try

                Dim labDetID As String = ""
                ' Picks the caption word from the customer's language; an unlisted language leaves
                ' the word empty, so the caption starts with the number.
                Select Case CliForLingua
                    Case "Deu"  '*** Deutsch
                        labDetID = " Bestellung "
                    Case "Ita"  '*** Italiano
                        labDetID = " ordine "
                    Case "Eng"  '*** English
                        labDetID = " order "
                    Case "Esp"  '*** Español
                        labDetID = " pedido "
                    Case "Fra"  '*** Français
                        labDetID = " commande "
                End Select
                DataGridOrdiniDetail.CaptionText = labDetID & "(" & _
                    drOrdini.Item("ID").ToString & ") " & _
                    CDate(drOrdini.Item("data")).ToShortDateString & " " & _
                    drOrdini.Item("RagioneSoc")

                DataGridOrdiniDetail.Focus()

                RetriveOK = True
            End If
        End If
        Return RetriveOK
    End Function
#End Region
End Class
