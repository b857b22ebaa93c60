' Builds a new invoice in the form's dataset from documents the user picks: delivery notes in
' FattDaBolla, or orders and offers in FattDaOrdineOfferta. Both paths first show the customer
' query dialog, reset the invoice tables, load and apply the customer row, then show a selection
' dialog whose dataset is merged into DsFatture1. FattDaBolla builds the Fatture header itself
' from each flagged source header and copies the invoice-visible detail lines into FattureDetail,
' recomputing amounts; the order/offer path passes the merged tables to
' NewFattRowFattDaOrdineOfferta. During bulk filling, the ColumnChanged, ColumnChanging and
' RowChanged handlers on the invoice tables are detached and then reattached, so per-field
' recalculation does not run for every copied value. ScontoTestata supplies the header discount
' used while copying lines.
Imports System.Data.SqlClient
Imports E_Fattura
Imports Stat


Partial Public Class FattureForm

	Inherits System.Windows.Forms.Form

	'--
	'

#Region "Da Bolla/Offerta/Ordine"
	''' <summary>
	''' Nothing is merged unless the customer dialog returns a positive ID and the delivery-note
	''' dialog confirms; a cancelled note selection only clears the customer link label.
	''' </summary>
	Private Sub FattDaBolla()
		Dim Q As New CliForQuery.CliForQ1(PKGNAME)
		Q.ChkLingua = True
		Q.ChkListino = True
		Q.ShowQueryPoolCli = IsDistributor
		Q.CurrInsegna = CurrInsegna
		Q.ShowDialog()

		'Queste due proprietà servono per l'intestazione del blocco note
		Dim CliForID As Integer = Q.CliForID
		Dim PoolCliID As Integer = 0
		'---

		If CliForID > 0 Then
			DateTimeA.Value = Date.Now.AddDays(2)
			ClearFattureTables(True)
			' With a distributor returned, the picked ID becomes the pool customer and the
			' distributor becomes the invoiced customer: picking 57 under distributor 3 gives
			' CliForID 3 and PoolCliID 57, while CliID keeps 57 for the notepad at the end.
			DistributorID = Q.DistributorID
			Dim CliID As Integer = CliForID
			If DistributorID <> 0 Then
				PoolCliID = CliForID
				CliForID = DistributorID
			End If
			Dim drC As DataRow = GetCliRow(CliForID, PoolCliID)
			If drC Is Nothing Then
				MsgBox("drC is nothing!")
				Exit Sub
			End If
			InitCliValues(drC)
			Dim ShowPoolCliDesc As Boolean = False

			' The pool description column is shown for a customer with a pool, for a distributor
			' working on a pool customer, or when the invoiced row is the configured distributor
			' itself.
			If IsCliWithPool = True Or (IsDistributor = True And PoolCliID <> 0) Or CInt(drC("ID")) = CfgDistributorID Then
				ShowPoolCliDesc = True
			End If

			Dim frmB As New SelBolle
			frmB.CliRow = drC
			frmB.PoolCliID = PoolCliID 'Tramite questo campo saprà se filtrare per Pool o no
			frmB.IsDistributor = IsDistributor
			frmB.ShowPoolCliDesc = ShowPoolCliDesc 'Se il Cliente ha Pool allora scrivo la ragsoc in colonna
			frmB.FormatPrezziTot = FormatPrezziTot
			' The selection form receives the TabCauParti rows in its own dataset before it is
			' shown.
			frmB.DsFatture1.Merge(DsFatture1.TabCauParti)
			frmB.ShowDialog()

			If frmB.SelOk = True Then
				System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
				Me.Refresh()
				Dim PoolCliListinoErr As String = ""
				DataGridFattureDetail.Enabled = True 'In seguito viene disabilitato nel caso in cui non ci siano righe
				'Il merge sovrascrive qualora Id già presente
				DsFatture1.Merge(frmB.DsFatture1.Bolle)
				DsFatture1.Merge(frmB.DsFatture1.BolleDetail)
				' The view is built over the merged detail table, so it carries the selection
				' form's sort order into the copy loop below.
				Dim dtvDet As New DataView(DsFatture1.BolleDetail)
				dtvDet.Sort = frmB.DataviewBolleDetailSort
				DataGridFattureDetail.SuspendLayout()
				' The maximum is the count of all merged detail rows, because the loop below steps
				' once per row whether the row is copied or skipped.
				ProgressBar1.Maximum = DsFatture1.BolleDetail.Rows.Count
				ProgressBar1.Value = 0
				Dim drMain As DataRow
				Dim drDet As DataRow
				' Only source rows flagged Testata produce an invoice header, and each flagged row
				' adds one Fatture row.
				For Each drMain In DsFatture1.Bolle.Rows
					If drMain.Item("Testata") = True Then
						' The header handler is detached while the new row is filled and
						' reattached only after Rows.Add, so field assignments do not trigger
						' recalculation on a half-built row.
						RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
						'
						'Creo una nuova riga nella tabella Fatture
						'
						IsNewMainRow = True
						Dim Result As String
						'Determino l'utlimo numero libero in funzione del tipo reg.IVA e dell'anno
						Dim DocNumDataLib As New DocDataNumLibero.DocDataNumLibero()
						Result = DocNumDataLib.TipoFatturaPerNumero(TipoFatturaID)
						'
						Dim CurrentUser As String = Environment.UserName
						' The operator ID keeps at most 10 characters of the login name: a
						' 14-character name keeps its first 10, and a shorter name is kept whole.
						Dim OperatoreID As String = CurrentUser.Substring(0, Math.Min(10, CurrentUser.Length))
						Dim drMainNew As DataRow = DsFatture1.Fatture.NewRow
						'===
						drMainNew.Item("CauPartiID") = TipoFatturaID
						'Numero Documento
						SetNumeroPrefix(drMain, drMainNew)
						'
						SetDocNumData(drMainNew)
						'
						drMainNew.Item("CliID") = drC.Item("ID")
						' Totals, installments and bank charges start at zero and installment
						' dates at null; the "-" receipt and bank values may be replaced by
						' SetupDefaultBanca.
						drMainNew.Item("PartiID") = 0
						drMainNew.Item("Imponibile1") = 0
						drMainNew.Item("Imponibile2") = 0
						drMainNew.Item("Imponibile3") = 0
						drMainNew.Item("Iva1") = 0
						drMainNew.Item("Iva2") = 0
						drMainNew.Item("Iva3") = 0
						drMainNew.Item("Conto1") = 0
						drMainNew.Item("Conto2") = 0
						drMainNew.Item("Conto3") = 0
						drMainNew.Item("Scad1") = 0
						drMainNew.Item("Scad2") = 0
						drMainNew.Item("Scad3") = 0
						drMainNew.Item("ScadData1") = DBNull.Value
						drMainNew.Item("ScadData2") = DBNull.Value
						drMainNew.Item("ScadData3") = DBNull.Value
						drMainNew.Item("RicBanca1") = 0
						drMainNew.Item("RicBanca2") = 0
						drMainNew.Item("RicBanca3") = 0
						drMainNew.Item("RicevutaID") = "-"
						drMainNew.Item("OperatoreID") = OperatoreID
						drMainNew.Item("BancaID") = "-"
						'Preleva la default BancaID
						SetupDefaultBanca(drMainNew, drC)
						drMainNew.Item("FE_trasmesso") = False
						' These fields are copied from the source header only when they are not
						' null, so a null in the source keeps the new row's default.
						Dim TestField() As String = _
						{"PagamentoID", "AgenteID", "VettoreID", "Porto", "Colli", "Peso", _
						"SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail", _
						"LayoutInsegna", "TestoDoc"}
						'Leggo dall'ordine source gli elementi sopra per inserirli nel drMainNew
						For K As Short = 0 To TestField.Length - 1
							If drMain.Item(TestField(K)) IsNot DBNull.Value Then
								drMainNew.Item(TestField(K)) = drMain.Item(TestField(K))
							End If
						Next
						' When LabelA5TelNo is False and a shipping name is present but no
						' shipping phone, the customer's phone fills the gap.
						If LabelA5TelNo = False Then
							If Not drMainNew.Item("SpedNome") Is DBNull.Value Then
								If CStr(drMainNew.Item("SpedNome")) <> "" Then
									If drMainNew.Item("SpedTel") Is DBNull.Value Then
										If Not drC("Telefono") Is DBNull.Value Then
											drMainNew.Item("SpedTel") = drC("Telefono")
										End If
									End If
								End If
							End If
						End If
						' "-" marks a missing payment; it is replaced by DefPagamentoID unless
						' that is also "-".
						If (drMainNew.Item("PagamentoID") = "-") And (DefPagamentoID <> "-") Then
							drMainNew.Item("PagamentoID") = DefPagamentoID
						End If
						drMainNew.Item("RagioneSoc") = drC("RagioneSoc")
						drMainNew.Item("Evaso") = False
						drMainNew.Item("Contabilizzato") = False
						drMainNew.Item("PoolCliID") = drMain.Item("PoolCliID")
						If IsDistributor = True Then
							' For a distributor, the source note's pool customer decides the price
							' list announced to the user; PoolCliID is overwritten with it for
							' each header.
							If drMainNew.Item("PoolCliID") IsNot DBNull.Value Then
								PoolCliID = CInt(drMain.Item("PoolCliID"))
								Dim drPC As DataRow = GetPoolCliRow(PoolCliID)
								If drPC IsNot Nothing Then
									drMainNew.Item("PoolCliDesc") = drPC("RagioneSoc")
									drMainNew.Item("PoolCliListino") = drPC("Listino")
									' A null price list leaves PoolCliListino at its earlier
									' value, and that value is still shown in the message.
									If drPC("Listino") Is DBNull.Value Then
										MsgBox(" PoolKunde Nr. " & drPC("ID") & " Preisliste nicht vorhanden")
									Else
										PoolCliListino = drPC("Listino")
									End If
									PoolCliListinoErr = PoolCliListino
								Else
									PoolCliListinoErr = CliForListino
								End If
								Dim Msg() As String
								' Splitting on "|" gives three parts: the text before the price
								' list name, the text after it, and the caption.
								Msg = "Bei Artikelneueingaben wird die Preisliste | angewandt|Übernahme vom Auftrag-Transportdokument".Split("|")
								MessageBox.Show(Msg(0) & PoolCliListinoErr & Msg(1), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						End If
						DsFatture1.Fatture.Rows.Add(drMainNew)
						AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
						IsNewMainRow = False
						' FindStringExact returns -1 when no entry matches, which leaves the VAT
						' code combo with nothing selected.
						If drMainNew.Item("OSS") IsNot DBNull.Value AndAlso OssIvaID IsNot Nothing Then
							ComboCodiceIva.SelectedIndex = ComboCodiceIva.FindStringExact(OssIvaID)
						End If
						' The copied document text is passed as input, so SetDefaultTestoDocumento
						' decides between it and the configured default.
						drMainNew.Item("TestoDoc") = SetDefaultTestoDocumento(drMainNew("TestoDoc"), "TestoDocDefaultFattura", drC)
						ShowTestoDoc(drMainNew)
						SetupScadenze(drMainNew)   'Scadenziario Cliente
						' A failed setup jumps to handler restoration, skipping the detail copy,
						' Totali and the toolbar update.
						If SetupPartiRowNew(drMainNew, TipoFatturaID) = False Then
							'Msg già visualizzato dalla funzione
							GoTo RipristinaEventi
						End If
						'SETUP STATISTICHE INTRASTAT
						SetupNewIntraStat(drC, drMainNew)
						SetCurrInsegnaLayout(drMainNew.Item("LayoutInsegna"))
						'
						Dim MsgErr() As String = ChkIndirizzoSpedizione(drC, drMainNew)
						' An empty first element means the shipping address check found nothing;
						' otherwise element 1 is the caption.
						If MsgErr(0) <> "" Then
							MessageBox.Show(MsgErr(0), MsgErr(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
						End If
					End If
				Next
				' No header exists when none of the merged delivery-note rows was flagged Testata,
				' so no lines are copied.
				If DsFatture1.Fatture.Rows.Count = 0 Then
					MsgBox("No head data found: loading aborted!")
				Else
					SetupControlsEnableState(True) '14/09/2017
					SetupMainButState(False)
					' From here the variable collects the warnings for skipped lines instead of a
					' price list name.
					PoolCliListinoErr = ""
					'ATTENZ.: Meglio lavorare in LOAD, più veloce che coi controlli.
					RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
					RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
					RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
					For Each drvdet As DataRowView In dtvDet
						drDet = drvdet.Row
						Dim ARGS() As String = {drDet("ModID").ToString, drDet("MisID").ToString, drDet("ColID").ToString, drDet("Gruppo").ToString}
						Dim dr As New Config.CodControl(CStr(drDet("CodControl")))
						' Lines whose CodControl hides them from invoicing are not copied, only
						' listed in the warning text.
						If dr.VisibileFatturazione Then
							' Element 0 tells whether the four IDs were found, element 1 is the
							' compressed code, and elements 2 to 5 go to SetRigaIvaIDContoID.
							Dim Result() As Object = ReadCodCompressIvaContoForGruppo(ARGS)
							If CBool(Result(0)) = True Then
								Dim drFD As DataRow
								drFD = DsFatture1.FattureDetail.NewRow
								' Every copied line is tied to SelectedFatturaID, the header
								' created above.
								drFD.Item("FatturaID") = SelectedFatturaID
								'
								Dim FD() As String = _
								{"ModID", "MisID", "ColID", "Gruppo", _
								"DescMod", "DescMis", "DescCol", "DescUnica", "Quantita", "Prezzo", "Importo", "Sconto", "Provvigione", _
								"CodControl"}
								For H As Short = 0 To FD.Length - 1
									drFD.Item(FD(H)) = drDet.Item(FD(H))
								Next
								drFD.Item("CodCompress") = Result(1)
								' A null CodControl stops the whole remaining load, not only this
								' line.
								If drFD.Item("CodControl") Is DBNull.Value Then
									MsgBox("CodControl coming from bolla is DBNUL:  loading aborted!")
									GoTo RipristinaEventi
								End If
								Dim CC As String = drFD.Item("CodControl")
								' A null discount becomes 0, so the CSng comparison and the amount
								' formula below have a number to work with.
								If drFD.Item("Sconto") Is DBNull.Value Then
									drFD.Item("Sconto") = 0
								End If
								' The header discount from txbSconto is entered as a percentage
								' and stored as a fraction, so "15" becomes 0.15. It fills only
								' lines whose own discount is 0, and only when ScontoActive is 1
								' or 3. Empty or non-numeric box text counts as 0.
								If (ScontoActive = 1 Or ScontoActive = 3) AndAlso ((CSng(drFD.Item("Sconto")) = 0) And (ScontoTestata() / 100 <> 0)) Then
									drFD.Item("Sconto") = ScontoTestata() / 100
									' Text lines, and lines without CodImmMisure that have
									' CodNoQtyPrezzo, get the header discount set back to 0.
									Dim dr1 As New Config.CodControl(CC)
									If dr1.CodTesto Then
										drFD.Item("Sconto") = 0.0F
									ElseIf dr1.CodImmMisure = False Then
										If dr1.CodNoQtyPrezzo Then
											drFD.Item("Sconto") = 0.0F
										End If
									End If
								End If
								'06/10/2015 Aggiunto il controllo perchè nelle bolle può non esserci l'importo (può esserci solo il prezzo solo x tenere traccia del prezzo a preventivo)
								If drFD.Item("Prezzo") <> 0 Then

									' For example, Prezzo 12.50, Sconto 0.15 and Quantita 3 give
									' 12.5 × 0.85 × 3 = 31.875, kept at 4 decimals with midpoints
									' rounded away from zero. A zero-price line keeps its copied
									' Importo, or 0 if that is null.
									drFD.Item("Importo") = CDec(Math.Round((drFD.Item("Prezzo") * (1 - CDbl(drFD.Item("Sconto"))) * drFD.Item("Quantita")), 4, MidpointRounding.AwayFromZero))
								ElseIf drFD.Item("Importo") Is DBNull.Value Then
									drFD.Item("Importo") = 0D
								End If
								' The commission is zeroed whatever value came from the delivery
								' note.
								drFD.Item("Provvigione") = 0
								SetRigaIvaIDContoID(drFD, CC, Result(2), Result(3), Result(4), Result(5))
								'Scorpora Iva in rigacaso di prezzi IVATI
								If IsPrezziIvati Then
									' With VAT-inclusive prices the line is split into two amounts
									' at 8-digit precision, and Importo is set to their sum
									' whenever it differs.
									Dim Arr() As Decimal = ScorporaRigaImpIva(drFD, Nothing, 8)
									If CDec(drFD.Item("Importo")) <> Arr(0) + Arr(1) Then
										drFD.Item("Importo") = Arr(0) + Arr(1)
									End If
								End If
								DsFatture1.FattureDetail.Rows.Add(drFD)
							Else
								' A line whose IDs are no longer found is reported and left out,
								' and the loop goes on with the next line.
								MsgBox("Artikel vom Auftrag: " & ARGS(0) & "/" & ARGS(1) & "/" & ARGS(2) & " nicht mehr vorhanden ?!" & vbCrLf & " Korrigieren!")
							End If
						Else
							'Riga non visibile in fatturazione: SOLO ELENCO DI WRAN
							PoolCliListinoErr &= vbCrLf & ARGS(0) & "/" & ARGS(1) & "/" & ARGS(2) & ": nicht übernommen. Artikeleingenschaften: Fakturierung nicht sichtbar"
						End If
						ProgressBar1.PerformStep()
					Next
					AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
					' Totals are computed once here, after all lines are added, because the detail
					' handlers were detached during the loop.
					Totali(True)
					If DsFatture1.FattureDetail.Rows.Count > 0 Then
						ToolBarButton1.Enabled = True
					End If
				End If
' This label is reached both normally and through GoTo; RemoveHandler on a handler that is not
' attached does nothing, so removing before adding leaves exactly one subscription each.
RipristinaEventi:
				RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
				RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
				AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
				AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
				DataGridFattureDetail.ResumeLayout()
				SetupDataGridFattureDetailCaption(": " + drC("RagioneSoc"), " - " + drC("Localita"), " - " + drC("Telefono"))
				If PoolCliListinoErr <> "" Then
					PoolCliListinoErr &= vbCrLf & "siehe Artikeleigenschaften"
					MessageBox.Show(PoolCliListinoErr, "Übernahme vom Auftrag", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
				System.Windows.Forms.Cursor.Current = Cursors.Default
				' Focus goes first to the date field, then to the number field if either has an
				' error, otherwise to the detail grid.
				If ErrorProvider1.GetError(txbDocData) <> "" Then
					txbDocData.Focus()
				ElseIf ErrorProvider1.GetError(txbDocNum) <> "" Then
					txbDocNum.Focus()
				Else
					DataGridFattureDetail.Focus()
				End If
				If Q.ShowBloccoNote Then
					' CliID is the originally picked ID, so for a distributor the notepad opens
					' for the pool customer.
					ApriBloccoNote(CliID, Q.CliForName)
				End If
			Else
				LinkLabCliente.Text = ""
			End If
		End If

	End Sub
	''' <summary>
	''' Single.TryParse uses the current culture, so the decimal separator follows the system
	''' settings, and a failed parse returns 0.
	''' </summary>
	Private Function ScontoTestata() As Single
		Dim S As Single
		If Single.TryParse(txbSconto.Text, S) Then Return S
		Return 0
	End Function
	''' <summary>
	''' Orders and offers are invoiced without pool-customer handling: PoolCliID stays 0, and a
	''' distributor picking itself is refused.
	''' </summary>
	Private Sub FattDaOrdineOfferta()
		Dim WarnMsg() As String
		' With the warehouse active, any invoice type other than FATPRO asks for confirmation,
		' with No as the default button, because stock is not updated on this path.
		If MagActive AndAlso TipoFatturaID <> "FATPRO" Then
			WarnMsg = New String() {"Wenn Sie Angebote oder Bestellungen direkt fakturieren, wird das Lager nicht nachgetragen." & vbCrLf & "Soll diese Ware wirklich ohne Lagernachtragung fakturiert werden?", "Check Lagernachtragung"}
			Dim Result As DialogResult = MessageBox.Show(WarnMsg(0), WarnMsg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
			If Result = DialogResult.No Then
				Exit Sub
			End If
		End If
		Dim SelDocFattureDaOrdini As Boolean = Cfg.ReadCfg("SelDocFattureDaOrdini")
		Dim SelDocFattureDaOfferte As Boolean = Cfg.ReadCfg("SelDocFattureDaOfferte")
		Dim Q As New CliForQuery.CliForQ1(PKGNAME)
		Q.ChkLingua = True
		Q.ChkListino = True
		Q.CurrInsegna = CurrInsegna
		Q.ShowDialog()

		'Queste due proprietà servono per l'intestazione del blocco note
		Dim CliForID As Integer = Q.CliForID
		Dim PoolCliID As Integer = 0
		'---

		If IsDistributor = True AndAlso CliForID = CfgDistributorID Then
			Dim Msg() As String = {"Distributor wird in dieser Funktion nicht unterstützt.", "Übernahme Bestellungen in die Rechnung"}
			MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		If CliForID > 0 Then
			DateTimeA.Value = Date.Now.AddDays(2)
			ClearFattureTables(True)
			Dim drC As DataRow = GetCliRow(CliForID, PoolCliID)
			If drC Is Nothing Then
				MsgBox("drC is nothing!")
				Exit Sub
			End If
			InitCliValues(drC)
			Dim frmB As New SelOrdiniOfferte
			frmB.CliRow = drC
			' Orders take precedence when both settings are true; with neither set,
			' DaTipoDocumento stays unset and the check below stops the load.
			If SelDocFattureDaOrdini Then
				frmB.DaTipoDocumento = "DaOrdine"
			ElseIf SelDocFattureDaOfferte Then
				frmB.DaTipoDocumento = "DaOfferta"
			End If
			frmB.ShowDialog()

			If frmB.SelOK = True And frmB.DaTipoDocumento IsNot Nothing Then
				System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
				Me.Refresh()
				' The source type is kept on the form so that later code can tell the invoice came
				' from an order or offer.
				DaTipoDocumento = frmB.DaTipoDocumento 'Serve per evitare modifiche sui record
				Dim tdMain As DataTable = Nothing
				Dim tdDet As DataTable = Nothing
				If DaTipoDocumento = "DaOrdine" Then
					DsFatture1.Merge(frmB.DsFatture1.Ordini)
					DsFatture1.Merge(frmB.DsFatture1.OrdiniDetail)
					tdMain = DsFatture1.Ordini
					tdDet = DsFatture1.OrdiniDetail
				ElseIf DaTipoDocumento = "DaOfferta" Then
					DsFatture1.Merge(frmB.DsFatture1.Offerte)
					DsFatture1.Merge(frmB.DsFatture1.OfferteDetail)
					tdMain = DsFatture1.Offerte
					tdDet = DsFatture1.OfferteDetail
				End If
				' The returned text lists the problems found while building the invoice rows; an
				' empty string means there is nothing to report.
				Dim ErrorMsg1 As String = NewFattRowFattDaOrdineOfferta(drC, tdMain, tdDet)
				SetupDataGridFattureDetailCaption(": " + drC("RagioneSoc"), " - " + drC("Localita"), " - " + drC("Telefono"))
				If ErrorMsg1 <> "" Then
					ErrorMsg1 &= vbCrLf & "siehe Artikeleigenschaften"
					MessageBox.Show(ErrorMsg1, "Übernahme vom Auftrag", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
				System.Windows.Forms.Cursor.Current = Cursors.Default
				If ErrorProvider1.GetError(txbDocData) <> "" Then
					txbDocData.Focus()
				ElseIf ErrorProvider1.GetError(txbDocNum) <> "" Then
					txbDocNum.Focus()
				Else
					' The alternating row color is set only when neither date nor number field has
					' an error.
					DataGridTableStyle2.AlternatingBackColor = Color.LightGoldenrodYellow
					DataGridFattureDetail.Focus()
				End If
				If Q.ShowBloccoNote Then
					' Here CliForID is the picked customer itself, since this path never
					' substitutes a distributor.
					ApriBloccoNote(CliForID, Q.CliForName)
				End If
			Else
				LinkLabCliente.Text = ""
			End If
		End If

	End Sub
#End Region

End Class
