' Turns downloaded web-shop orders listed in ListViewOrdWeb into local order records, and manages
' which web orders are shown, closed or deleted. The transfer handlers first settle the target
' client: they create one from a web client, check an existing client for changed shop data, or
' let the user pick another client. They then call SetLoopOrdiniWeb and WebOrdineToLocalOrdine,
' which builds one Ordini header and one OrdiniDetail row per listed line and flags the web rows
' as Trasferito. The menu handlers load open or transferred web orders and set IsTransferred and
' IsOrdiniChiusi, which later decide whether butDeleteOrdiniWeb deletes rows or only closes them.
' All steps share the DsOrdini1 dataset, CurrPoolCli and SelClienteTyp.
Partial Public Class OrdiniWebForm
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Describes a pool client. When CurrPoolCli is set, DistributorID replaces the selected client
	''' as the owner of the new order, and a PoolCliID of 0 skips the price-list check in
	''' ButTransferOtherCli_Click.
	''' </summary>
	Public Class PoolCli
		Public Property DistributorID As Integer = 0 
		Public Property PoolCliID As Integer = 0 
		Public Property PoolWebCliID As Integer = 0 
		Public Property PoolDescrizione As String = ""
		Public Property PoolListino As String = ""

	End Class


	''' <summary>
	''' CliID must be a client that the Clienti adapter can load. Header values come from the first
	''' list item, while the detail loop walks every item. Both look up rows through the ID held in
	''' SubItems(8).
	''' </summary>
	Private Sub WebOrdineToLocalOrdine(ByVal CliID As Integer)
		Dim Messaggio(1) As String
		Messaggio(0) = "" : Messaggio(1) = "Übernahme der Webbestellung"

		' Clienti is cleared and refilled so that Rows(0) below is the target client and not a row
		' left over from an earlier transfer.
		DsOrdini1.Clienti.Clear()
		SqlSelectCommand3.Parameters(0).Value = CliID
		daClienti.Fill(DsOrdini1.Clienti)
		Dim mItem As ListViewItem = ListViewOrdWeb.Items(0)
		Dim mSelOrdRow As DataRow = DsOrdini1.SelOrdiniWeb.FindByID(CInt(mItem.SubItems(8).Text))

		If mSelOrdRow Is Nothing Then
			MsgBox("Assertion failed: no order lines")
			Return
		End If
		Dim mRowCli As DataRow = Nothing
		If DsOrdini1.Clienti.Rows.Count > 0 Then mRowCli = DsOrdini1.Clienti.Rows(0)
		If mRowCli Is Nothing Then
			MsgBox("Assertion failed: no Cliente nrb. " & CliID.ToString)
			Return
		End If

		' A RESELLER line is only a distributor request. The web row is marked transferred and
		' saved right away, and no local order is created.
		If CStr(mSelOrdRow("ModID")) = "RESELLER" Then
			Dim mOrdWebRow As DataRow = DsOrdini1.OrdiniWeb.FindByID(mSelOrdRow("ID"))
			If Not mOrdWebRow Is Nothing Then mOrdWebRow("Trasferito") = True
			daOrdiniWeb.Update(DsOrdini1.OrdiniWeb)
			Messaggio(0) = "Die Händler Anfrage wurde erfolgreich verarbeitet und als erdedigt markiert." : MessageBox.Show(Messaggio(0), Messaggio(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
			Return
		End If

		Dim Pagamento As String
		Pagamento = "-"
		' Order of precedence: a non-empty value on the web order, then the client's default, and
		' otherwise "-". For example, with a DBNull web PagamentoID and a client value "X", the
		' result is "X".
		If Not mSelOrdRow("PagamentoID") Is DBNull.Value AndAlso CStr(mSelOrdRow("PagamentoID")) > "" Then
			Pagamento = mSelOrdRow("PagamentoID")
		ElseIf Not mRowCli("PagamentoID") Is DBNull.Value AndAlso CStr(mRowCli("PagamentoID")) > "" Then
			Pagamento = mRowCli("PagamentoID")
		End If
		Dim AgenteID As String
		AgenteID = "-"
		If Not mSelOrdRow("AgenteID") Is DBNull.Value AndAlso CStr(mSelOrdRow("AgenteID")) > "" Then
			AgenteID = mSelOrdRow("AgenteID")
		ElseIf Not mRowCli("AgenteID") Is DBNull.Value AndAlso CStr(mRowCli("AgenteID")) > "" Then
			AgenteID = mRowCli("AgenteID")
		End If
		Dim VettoreID As String
		VettoreID = "-"
		If Not mSelOrdRow("VettoreID") Is DBNull.Value AndAlso CStr(mSelOrdRow("VettoreID")) > "" Then
			VettoreID = mSelOrdRow("VettoreID")
		ElseIf Not mRowCli("VettoreID") Is DBNull.Value AndAlso CStr(mRowCli("VettoreID")) > "" Then
			VettoreID = mRowCli("VettoreID")
		End If
		Dim mNoteOrdine As String = ""
		If Not mSelOrdRow("NoteOrdine") Is DBNull.Value Then
			mNoteOrdine = mSelOrdRow("NoteOrdine")
			' ConsegnaNote keeps at most 50 characters. A longer note is shown to the user and
			' then cut to its first 50 characters.
			If mNoteOrdine.Length > 50 Then
				Messaggio(0) = "Folgende Bemerkung zur Bestellung wird abgeschnitten:" & vbCrLf & """" & mNoteOrdine & """"
				MessageBox.Show(Messaggio(0), Messaggio(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				mNoteOrdine = mNoteOrdine.Substring(0, 50)
			End If
		End If
		Dim mRowOrdini As DataRow
		mRowOrdini = DsOrdini1.Ordini.NewRow
		mRowOrdini("data") = mSelOrdRow("Data")
		mRowOrdini("Numero") = mSelOrdRow("Numero")
		mRowOrdini("CliID") = CliID
		mRowOrdini("MagID") = "MAIN"
		mRowOrdini("BollaID") = DBNull.Value
		mRowOrdini("ConsegnaData") = mSelOrdRow("DataConsegna")
		mRowOrdini("ConsegnaNote") = mNoteOrdine
		mRowOrdini("PagamentoID") = Pagamento
		mRowOrdini("AgenteID") = AgenteID
		mRowOrdini("VettoreID") = VettoreID
		mRowOrdini("Preparato") = False
		mRowOrdini("Evaso") = False
		mRowOrdini("PoolCliID") = mSelOrdRow("PoolCliID")
		mRowOrdini("WebShopNote") = mSelOrdRow("WebShopNote")
		Dim arrCliSpedFields() As String
		arrCliSpedFields = New String() {"Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
		' Shipping fields are copied from the client only where the new order row still holds
		' DBNull and the client has a value. A SpedLoc longer than 50 characters is cut, like the
		' note.
		For iPos As Int16 = 0 To arrCliSpedFields.Length - 1
			If mRowOrdini(arrCliSpedFields(iPos)) Is DBNull.Value AndAlso Not mRowCli(arrCliSpedFields(iPos)) Is DBNull.Value Then
				mRowOrdini(arrCliSpedFields(iPos)) = mRowCli(arrCliSpedFields(iPos))
				If arrCliSpedFields(iPos) = "SpedLoc" Then
					Dim mCitta As String = mRowOrdini(arrCliSpedFields(iPos))
					If mCitta.Length > 50 Then
						Messaggio(0) = "Folgender Speditionsort wird abgeschnitten:" & vbCrLf & """" & mCitta & """"
						MessageBox.Show(Messaggio(0), Messaggio(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
						mRowOrdini(arrCliSpedFields(iPos)) = mCitta.Substring(0, 50)
					End If
				End If
			End If
			' Porto must not stay DBNull. When neither the order row nor the client supplies a
			' non-empty value, it becomes "-".
			If arrCliSpedFields(iPos) = "Porto" AndAlso mRowOrdini(arrCliSpedFields(iPos)) Is DBNull.Value Then
				If Not mRowCli(arrCliSpedFields(iPos)) Is DBNull.Value AndAlso CStr(mRowCli(arrCliSpedFields(iPos))) > "" Then
					mRowOrdini(arrCliSpedFields(iPos)) = mRowCli(arrCliSpedFields(iPos))
				Else
					mRowOrdini(arrCliSpedFields(iPos)) = "-"
				End If
			End If
		Next
		mRowOrdini("RagioneSoc") = mRowCli("RagioneSoc")
		mRowOrdini("LayoutInsegna") = "woodcarving"

		DsOrdini1.Ordini.Rows.Add(mRowOrdini)

		Dim Message As String = ""
		Dim Messaggio2 As String = "Check Zahlung, Transport und Vertreter"
		Dim arrPagCliFields() As String
		arrPagCliFields = New String() {"PagamentoID", "VettoreID", "AgenteID"}
		Dim arrPagCliText() As String
		arrPagCliText = New String() {"Zahlungsbedingung verschieden vom üblichen", _
		  "Frächter verschieden vom üblichen", "Vertreter verschieden vom üblichen"}
		For iPos As Int16 = 0 To arrPagCliFields.Length - 1
			' Each field is compared with the client's stored default, and every field that
			' differs adds one line to the notice. For example, a web order with PagamentoID "A"
			' for a client with "B" adds only the payment line. A "-" fallback also differs from a
			' client value of "".
			If Not mRowOrdini(arrPagCliFields(iPos)) Is DBNull.Value And Not mRowCli(arrPagCliFields(iPos)) Is DBNull.Value AndAlso mRowOrdini(arrPagCliFields(iPos)) <> mRowCli(arrPagCliFields(iPos)) Then
				Message = Message & vbCrLf & arrPagCliText(iPos)
			End If
		Next
		If Message <> "" Then
			MessageBox.Show(Message, Messaggio2, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If

		' mItem is reused here to walk every listed line. If a line has no matching SelOrdiniWeb
		' or OrdiniWeb row, the method returns at once, and the rows already added stay in the
		' dataset.
		For Each mItem In ListViewOrdWeb.Items
			mSelOrdRow = DsOrdini1.SelOrdiniWeb.FindByID(CInt(mItem.SubItems(8).Text))
			Dim mOrdWebRow As DataRow = DsOrdini1.OrdiniWeb.FindByID(CInt(mItem.SubItems(8).Text))
			If mSelOrdRow Is Nothing Or mOrdWebRow Is Nothing Then
				MsgBox("Assertion failed (WebOrdineToLocalOrdine): cannot find order line = " & mItem.SubItems(8).Text)
				Return
			End If
			Dim ImportoSngl As Decimal
			ImportoSngl = 0
			If Not mSelOrdRow("Importo") Is DBNull.Value Then
				ImportoSngl = mSelOrdRow("Importo")
			Else
				' With no stored Importo, the amount is quantity times price. For example, Qord 3
				' and Prezzo 12.50 give 37.50.
				ImportoSngl = mSelOrdRow("Qord") * mSelOrdRow("Prezzo")
			End If
			Dim Sconto As Single
			Sconto = 0
			If Not mSelOrdRow("Sconto") Is DBNull.Value Then
				Sconto = mSelOrdRow("Sconto")
			End If
			Dim mRowOrdiniDetail As DataRow
			mRowOrdiniDetail = DsOrdini1.OrdiniDetail.NewRow
			' Links the detail to the header through the ID the Ordini row holds after it was
			' added to the table.
			mRowOrdiniDetail("OrdineID") = mRowOrdini("ID")
			mRowOrdiniDetail("ModID") = mSelOrdRow("ModID")
			mRowOrdiniDetail("MisID") = mSelOrdRow("MisID")
			mRowOrdiniDetail("ColID") = mSelOrdRow("ColID")
			' The description and colour columns are picked by the client's language. A Lingua of
			' "IT" reads DescIT and ColIT, so every language value needs matching columns in
			' SelOrdiniWeb.
			mRowOrdiniDetail("DescMod") = mSelOrdRow("Desc" + mRowCli("Lingua"))
			mRowOrdiniDetail("DescMis") = mSelOrdRow("MisCm")
			mRowOrdiniDetail("DescCol") = mSelOrdRow("Col" + mRowCli("Lingua"))
			mRowOrdiniDetail("Quantita") = mSelOrdRow("Qord")
			mRowOrdiniDetail("Prezzo") = mSelOrdRow("Prezzo")
			mRowOrdiniDetail("Importo") = ImportoSngl
			mRowOrdiniDetail("Note") = mSelOrdRow("NoteRiga")
			mRowOrdiniDetail("Sconto") = Sconto
			mRowOrdiniDetail("Provvigione") = 0
			mRowOrdiniDetail("QEvaso") = 0
			mRowOrdiniDetail("QPreparato") = 0
			mRowOrdiniDetail("CodControl") = mSelOrdRow("CodControl")
			mRowOrdiniDetail("Gruppo") = mSelOrdRow("Gruppo")

			mRowOrdiniDetail("OffDetailID") = 0
			mRowOrdiniDetail("OffID") = 0
			mRowOrdiniDetail("DescUnica") = ""
			mRowOrdiniDetail("OrdiniForID") = 0

			DsOrdini1.OrdiniDetail.Rows.Add(mRowOrdiniDetail)
			' Only the in-memory OrdiniWeb row is flagged here. Unlike the RESELLER branch, this
			' path does not call daOrdiniWeb.Update.
			mOrdWebRow("Trasferito") = True
		Next
	End Sub
	Private Sub SetLoopOrdiniWeb()
		' The flag is set when the current views of Clienti and ClientiWeb together hold more than
		' one row. For example, one client plus one web client gives 2, so the flag is True.
		If DsOrdini1.Clienti.DefaultView.Count + DsOrdini1.ClientiWeb.DefaultView.Count > 1 Then
			LoopOrdiniWeb = True
		Else
			LoopOrdiniWeb = False
		End If
	End Sub
	Private Sub butTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTransfer.Click
		Dim iCliID As Integer

		' A web-only client is first turned into a local client. A returned ID of 0 cancels the
		' whole transfer.
		If SelClienteTyp = "CliWeb" Then
			iCliID = NuovoClienteDaClienteWeb()
			If iCliID = 0 Then Return
		Else
			If CurrPoolCli Is Nothing Then
				iCliID = SelClienteOrd
				' For a local client linked to a shop client, ClientiDiffForm compares both
				' records. A result starting with "diff" opens the comparison dialog, and each "no
				' …" code is mapped to an error text. Unlinked clients go to ChkChangedShopCli
				' instead.
				If arrClientiConCliWeb.Contains(iCliID) Then
					Dim mClientiDiffForm As New ClientiFornitori.ClientiDiffForm
					mClientiDiffForm.CliID = iCliID
					Dim mLinkInfo As String = mClientiDiffForm.DiffClientiClientiWeb()
					Dim Messaggio(1) As String
					Messaggio(0) = "" : Messaggio(1) = "Check auf geänderte Shop-Kundendaten"
					If mLinkInfo.StartsWith("diff") Then
						mClientiDiffForm.ShowDialog()
					ElseIf mLinkInfo.StartsWith("no") Then
						Select Case mLinkInfo
							Case "no cliweb"
								Messaggio(0) = "Shop-Kunde nicht gefunden."
							Case "no link"
								Messaggio(0) = "Keine Verbindung Elriren-Shop-Kunde."
							Case "no cli"
								Messaggio(0) = "Elriren-Kunde nicht gefunden."
							Case Else
								Messaggio(0) = "Unbekannter Fehler."
						End Select
					End If
					If Messaggio(0) <> "" Then MessageBox.Show(Messaggio(0), Messaggio(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
					mClientiDiffForm.Dispose()
				Else
					ChkChangedShopCli(iCliID)
				End If
			End If
		End If

		SetLoopOrdiniWeb()
		' This reads as (CurrPoolCli Is Nothing) = False, so pool orders are always booked to the
		' distributor rather than to iCliID.
		If CurrPoolCli Is Nothing = False Then
			WebOrdineToLocalOrdine(CurrPoolCli.DistributorID)
		Else
			WebOrdineToLocalOrdine(iCliID)
		End If

        Me.Close()
    End Sub
    Private Sub ButTransferOtherCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTransferOtherCli.Click
        Dim mForm As New CliForQuery.CliForQ1("Elriren")
		mForm.CliForTyp = "Clienti"
		mForm.CliForCaption = "Kunden"
        mForm.ChkLingua = True
		mForm.ChkListino = True
		mForm.ShowDialog()
		Dim iCliID As Integer = mForm.CliForID

		' For an Integer, Nothing is 0, so this test means the user picked a client in the dialog.
		If iCliID <> Nothing Then

			' AndAlso binds tighter than OrElse. The transfer proceeds when a pool client with
			' PoolCliID 0 is set, when both price lists match, or when the user does not answer No
			' to the mismatch warning.
			If Not CurrPoolCli Is Nothing AndAlso CurrPoolCli.PoolCliID = 0 OrElse _
			   CliForListino = mForm.CliForListino OrElse _
			   MessageBox.Show("Ursprungspreisliste = """ + CliForListino + """ und Zielpreisliste """ + mForm.CliForListino + """ sind verschieden!" + vbCrLf + "Trotzdem fortfahren?", _
			   "Bestellung Übernahme", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.No Then
				Dim DefCliID As Integer
                Dim ClientePrv As Boolean
				If Not CurrPoolCli Is Nothing Then
                    DefCliID = CurrPoolCli.DistributorID
                    ClientePrv = False
                Else
                    DefCliID = iCliID
                    ' ClientePrv is True only for a non-pool transfer from a web client. It is
                    ' passed to ChangeCliInOrdiniWeb along with the chosen client.
                    If SelClienteTyp = "CliWeb" Then ClientePrv = True Else ClientePrv = False
                End If
				' The transfer and the closing of the form happen only if reassigning the web
				' orders to the new client succeeds.
				If ChangeCliInOrdiniWeb(iCliID, ClientePrv) Then
					SetLoopOrdiniWeb()
					WebOrdineToLocalOrdine(DefCliID)
					Me.Close()
				End If
			End If
        End If
        mForm.Dispose()
    End Sub

	Private Sub butDeleteOrdiniWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteOrdiniWeb.Click
		Dim Domanda(2) As String
		If IsOrdiniChiusi Then
			Domanda(0) = "Gelöschte Webbestellungen gehen unwiderruflich verloren." & vbCrLf & vbCrLf & "Wirklich die hier angezeigten Webbestellungen löschen ?"
			Domanda(1) = "Löche Webbestellungen"
			Domanda(2) = "gelöscht!"
		Else
			Domanda(0) = "Hiermit werden alle nicht übertragene Webbestellungen als übertragen markiert." & vbCrLf & vbCrLf & "Wirklich die hier angezeigten Webbestellungen als Übertragen markieren ?"
			Domanda(1) = "Schliesse Webbestellungen"
			Domanda(2) = "geschlossen!"
		End If
		If MessageBox.Show(Domanda(0), Domanda(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
			' In the transferred view, rows are deleted. In the open view, they are only flagged
			' Trasferito, so they leave the open list but remain stored.
			For iPos As Integer = 0 To DsOrdini1.OrdiniWeb.Rows.Count - 1
				Dim mDataRow As DataRow = DsOrdini1.OrdiniWeb.Rows(iPos)
				If IsOrdiniChiusi Then
                    mDataRow.Delete()
                Else
                    mDataRow("Trasferito") = True
                End If
            Next
            If IsOrdiniChiusi Then
                ' Web clients with no CliID, that is, never linked to a local client, are removed
                ' together with the deleted orders.
                For iPos As Integer = 0 To DsOrdini1.ClientiWeb.Rows.Count - 1
                    Dim mDataRow As DataRow = DsOrdini1.ClientiWeb.Rows(iPos)
                    If mDataRow("CliID") Is DBNull.Value Then mDataRow.Delete()
                Next
            End If
			' Both adapters write inside one Try. EndEdit clears the list only after both succeed,
			' so on an error the list stays as it was.
			Try
				daOrdiniWeb.Update(DsOrdini1.OrdiniWeb)
                daClientiWeb.Update(DsOrdini1.ClientiWeb)
                MessageBox.Show("Webbestellungen erfolgreich " & Domanda(2), Domanda(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndEdit()
            Catch e1 As Exception
                MsgBox("Delete/Close OrdiniWeb error: " & e1.Message)
            End Try
        End If
	End Sub
	Private Sub MenuOrdiniNuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdiniNuovi.Click
		If ShopActive Then
			PanelShopConn.Visible = True
			Me.Refresh()
			Dim result As String = New ShopDataUpdate.ShopDataUpdateForm().DownloadOrdiniWeb(False)
			PanelShopConn.Visible = False
			' The first character of the download result, converted with CBool, decides between an
			' information box and an error box. The rest of the string is the message text.
			If CBool(result.Substring(0, 1)) = True Then
				MessageBox.Show(result.Substring(1), "Neue Webbestellungen abladen", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				MessageBox.Show(result.Substring(1), "Neue Webbestellungen abladen", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
			' The open orders are reloaded whatever the download reported, the same way
			' OrdiniAperti does it.
			SetupControlsEnableState(True)
			IsTransferred = False
			IsOrdiniChiusi = False
			LoadOrdiniWeb()
			If DsOrdini1.SelOrdiniWeb.Rows.Count = 0 Then
				SetupControlsEnableState(False)
				MessageBox.Show("keine offene Webbestellungen!", "Offene Webbestellungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                SetupMainButState(False)
                butDeleteOrdiniWeb.Text = "schliesse nicht übertragene Webbest."
                butDeleteOrdiniWeb.Enabled = True
            End If
        Else
            MessageBox.Show("Webshop nicht aktiv: siehe Einstellungen", MenuOrdiniNuovi.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
    Private Sub MenuOrdiniAperti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdiniAperti.Click
		OrdiniAperti()
	End Sub
	Private Sub OrdiniAperti()
		SetupControlsEnableState(True)
		IsTransferred = False
		IsOrdiniChiusi = False
		LoadOrdiniWeb()
		If DsOrdini1.SelOrdiniWeb.Rows.Count = 0 Then
			SetupControlsEnableState(False)
			MessageBox.Show("keine offene Webbestellungen!", "Offene Webbestellungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            SetupMainButState(False)
            butDeleteOrdiniWeb.Text = "schliesse nicht übertragene Webbest."
            butDeleteOrdiniWeb.Enabled = True
        End If
    End Sub
    Private Sub MenuOrdiniChiusi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdiniChiusi.Click
		SetupControlsEnableState(True)
		' The transferred view sets both flags, which switches butDeleteOrdiniWeb from closing
		' orders to deleting them for good.
		IsTransferred = True
        IsOrdiniChiusi = True
		LoadOrdiniWeb()
		If DsOrdini1.SelOrdiniWeb.Rows.Count = 0 Then
			SetupControlsEnableState(False)
			MessageBox.Show("keine übertragene Webbestellungen!", "Übertragene Webbestellungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            SetupMainButState(False)
            butDeleteOrdiniWeb.Text = "lösche übertragene Webbest."
            butDeleteOrdiniWeb.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to its idle state: the web-order list is emptied and the main buttons are
    ''' enabled again.
    ''' </summary>
    Private Sub EndEdit()
        ClearOrdiniWeb()
        SetupControlsEnableState(False)
        SetupMainButState(True)
    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim mIndex As Integer = ToolBar1.Buttons.IndexOf(e.Button)

        ' Only the second toolbar button has an action, which ends editing. Index 0 is matched but
        ' does nothing.
        Select Case mIndex
            Case 0
            Case 1
                EndEdit()
        End Select

    End Sub
End Class
