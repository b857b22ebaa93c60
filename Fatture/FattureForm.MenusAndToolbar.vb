' Holds the invoice form's menu, toolbar and side-panel handlers. Each "new document" menu item
' sets TipoFatturaID ("FAT", "FATRIC" or "FATPRO") and the ChkDocDataNumLibero and CheckAnnoPrec
' numbering settings before calling the shared creation routine: FattImmediata, FattDaBolla,
' FattDaOrdineOfferta or SetupFattureRowNew. The agent-commission handlers rewrite the Provvigione
' column of DsFatture1.FattureDetail while the detail-table event handlers are detached. The
' One-Stop-Shop check writes the OSS column of the current bmTblMain row. SetDefaultTestoDocumento
' builds a document's default text from rows in the Modelli table. ToolBar1 routes each click by
' the button's index.
Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " GLI INIZIO "
		
#End Region

#Region " SET DEFAULT TESTO DOCUMENTO "
	
	''' <summary>
	''' Returns the text the new document should carry, or DBNull.Value if there is none. The
	''' document's own text is kept only when TestoDocRiportaInFattura is set. Otherwise the text is
	''' assembled from Modelli rows whose IDs are stored under ConfigKey. drC supplies the
	''' customer's Nazione, which filters those IDs.
	''' </summary>
	Private Function SetDefaultTestoDocumento(ByVal CurrTestoDoc As Object, ByVal ConfigKey As String, _
												ByVal drC As DataRow) As Object
        ' ------------------------------------------------------------------------------------------
		' Usato da:		SetupFattureRowNew(), FattDaBolla(), FattDaOrdineOfferta()
		' ------------------------------------------------------------------------------------------

		Dim retObj As Object = DBNull.Value

		' --------------------------------------------------------------------------
		' se c'e' un testo specifico per questo documento lo utilizzo
		' --------------------------------------------------------------------------

		Dim TestoDocDaModello As Boolean = Cfg.ReadCfg("TestoDocRiportaInFattura")
        ' Holds a ";"-separated list of Modelli IDs, or nothing. When it is empty, no query is run
        ' and DBNull.Value is returned unless the current text was kept.
        Dim TestoDocModelloID As String = Cfg.ReadCfg(ConfigKey)
		Dim StrToInstall As String = ""		' testo completo da inserire

		' A blank or whitespace-only text counts as no text. A non-blank text with the flag off is
		' also dropped, so the template path below replaces it.
		If Not CurrTestoDoc Is DBNull.Value AndAlso CType(CurrTestoDoc, String).Trim <> "" Then
			If TestoDocDaModello Then
				retObj = CurrTestoDoc
			End If
		End If

		' --------------------------------------------------------------------------
		' se non c'e' un testo specifico vediamo se c'e un 
		' descrizione documento di default
		' --------------------------------------------------------------------------

		If retObj Is DBNull.Value AndAlso Not String.IsNullOrEmpty(TestoDocModelloID) Then
			Dim QryStr As String = ""

			SqlConn.Open()

			Dim sqlRdr As SqlClient.SqlDataReader

            ' A trailing ";" produces an empty last entry, which is skipped in the query loop.
            Dim TestoDocModelloIDs() As String = TestoDocModelloID.Split(";"c)
            Try
                ' If hashNazioni has no entry for the customer's Nazione, CountryID is Nothing and
                ' the country filter is skipped entirely.
                Dim CountryID As String = CStr(hashNazioni.Item(drC("Nazione")))
                If Not CountryID Is Nothing Then
                    'att.ne le citazioni in coda che iniziano con [xx] sono in funzione della nazionalita' 
                    'del cliente: formato precaricamento [xx]ID_secondoItalia;[xx]ID_secondoUsa;ID_Sempreincluso;
                    For n As Int32 = 0 To TestoDocModelloIDs.Length - 1
                        ' An entry of the form "[xx]ID" is country-specific. The two characters
                        ' between the brackets are compared with CountryID. Entries without a
                        ' leading bracket apply to every customer.
                        If TestoDocModelloIDs(n).IndexOf("[") > -1 _
                            AndAlso (TestoDocModelloIDs(n).Substring(0, 1) = "[" _
                            And TestoDocModelloIDs(n).Substring(3, 1) = "]") Then
                            ' Non-matching entries are blanked so the query loop ignores them, and
                            ' matching ones lose their four-character prefix. Example:
                            ' "[IT]12;[US]15;20" with CountryID "IT" becomes "12", "", "20", so
                            ' only IDs 12 and 20 are read.
                            If TestoDocModelloIDs(n).Substring(1, 2) <> CountryID Then
                                TestoDocModelloIDs(n) = ""
                            Else
                                TestoDocModelloIDs(n) = TestoDocModelloIDs(n).Substring(4)
                            End If
                        End If
                    Next
                End If
                For n As Int32 = 0 To TestoDocModelloIDs.Length - 1
                    If TestoDocModelloIDs(n) <> "" Then
                        ' The column name is built from CliForLingua, so the customer's language
                        ' decides which Desc column supplies the text. The same name is used to
                        ' read the value back.
                        QryStr = "SELECT Desc" & CliForLingua & " FROM Modelli WHERE ID = @ID"
                        Dim SqlCmd As New SqlClient.SqlCommand(QryStr, SqlConn)
                        SqlCmd.Parameters.AddWithValue("@ID", TestoDocModelloIDs(n))
                        sqlRdr = SqlCmd.ExecuteReader(CommandBehavior.SingleRow)

                        sqlRdr.Read()

                        ' An ID with no Modelli row adds nothing. Found texts are joined with CrLf
                        ' in list order. With IDs 12 and 20 the result is text12, CrLf, text20.
                        If sqlRdr.HasRows Then
                            If StrToInstall <> "" Then
                                StrToInstall &= vbCrLf
                            End If
                            StrToInstall &= CStr(sqlRdr("Desc" & CliForLingua))
                        End If
                        sqlRdr.Close()
                    End If
                Next
            Catch
                ' Any exception in the filtering or querying shows this warning, naming the whole
                ' configured list. Text gathered before the failure is still returned below,
                ' because StrToInstall keeps it.
                MessageBox.Show("Fehler im Textblock-Kodex '" & TestoDocModelloID & "': Standardtext konnte nicht eingesetzt werden." & vbCrLf & _
                                " (Siehe Einstellungen -> Fakturierung -> Standard Dokument-Nachricht)", _
                                "Standard Dokument-Nachricht", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                SqlConn.Close()
            End Try
            ' If no ID produced text, retObj stays DBNull.Value rather than becoming an empty
            ' string.
            If StrToInstall <> "" Then
                retObj = StrToInstall
            End If
		End If

		Return retObj

	End Function
#End Region

#Region " GESTIONE AGENTI - DATA ENTRY PROVVIGIONI "

	''' <summary>
	''' A value of "-" counts as "no agent", just like no selection. It disables the change button,
	''' hides the commission panel and clears the custom rate.
	''' </summary>
	Private Sub ComboAgente_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboAgente.SelectedIndexChanged
		If Not ComboAgente.SelectedValue Is Nothing AndAlso CType(ComboAgente.SelectedValue, String) <> "-" Then
			' Provvigione1 is stored as a percentage and divided by 100 for the "p" format. For
			' example, 7.5 becomes 0.075 and shows as 7.50% in the current culture.
			Dim drA As DataRow = DsFatture1.TabAgenti.FindByID(CType(ComboAgente.SelectedValue, String))
			If Not drA Is Nothing Then
				'ripristino label provvigione standard fissa
				labProvvigStandard.Text = (CType(drA("Provvigione1"), Decimal) / New Decimal(100)).ToString("p")
			End If
			butChangeProvvig.Enabled = True
		Else
			butChangeProvvig.Enabled = False
			GroupProvvig.Visible = False
			txbProvvigione.Text = ""
		End If
	End Sub

	Private Sub butChangeProvvig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butChangeProvvig.Click
		GroupProvvig.Visible = True
	End Sub

	Private Sub butProvvigCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butProvvigCancel.Click
		GroupProvvig.Visible = False
	End Sub

	Private Sub butProvvigStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butProvvigStandard.Click
		' Passes the selected agent's standard rate (Provvigione1) to every priced row.
		Dim NewProvvig As Decimal = 0
		' With no agent selected, or an ID not found in TabAgenti, NewProvvig stays 0. Every
		' priced row's commission is then set to zero.
		If Not ComboAgente.SelectedValue Is Nothing Then
			Dim drA As DataRow = DsFatture1.TabAgenti.FindByID(CType(ComboAgente.SelectedValue, String))
			If Not drA Is Nothing Then
				NewProvvig = CType(drA("Provvigione1"), Decimal)
			End If
		End If
		ApplicaNuovaProvvig(NewProvvig)
		GroupProvvig.Visible = False
	End Sub

	Private Sub butProvvigApplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butProvvigApplica.Click
		' The Apply button is enabled only by txbProvvigione_TextChanged after the text parses to
		' a value strictly between 0 and 100. That is what makes this Parse expected to succeed.
		Dim NewProvvig As Decimal = Decimal.Parse(txbProvvigione.Text)
        ApplicaNuovaProvvig(NewProvvig)
		GroupProvvig.Visible = False
	End Sub

	Private Sub txbProvvigione_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbProvvigione.TextChanged

		butProvvigApplica.Enabled = False
		If txbProvvigione.Text <> "" AndAlso IsNumeric(txbProvvigione.Text) Then
			' Both ends are excluded. "0" and "100" leave Apply disabled, while "99.5" enables it.
			If Decimal.Parse(txbProvvigione.Text) > 0 And Decimal.Parse(txbProvvigione.Text) < 100 Then
				butProvvigApplica.Enabled = True
			End If
		End If

	End Sub

	''' <summary>
	''' Rewrites the commission of every non-deleted detail row from newProvvig, which is a
	''' percentage of Importo. The row events stay silent during the loop, and pending changes
	''' afterwards enable ToolBarButton1.
	''' </summary>
	Private Sub ApplicaNuovaProvvig(ByVal newProvvig As Decimal)

		' ricalcola provvigione

		RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
		RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
		RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
		' Deleted rows are skipped because reading or writing their current values would raise an
		' exception.
		For Each _dr As DataRow In DsFatture1.FattureDetail.Rows
			If _dr.RowState <> DataRowState.Deleted Then
				CalcolaProvvigione(_dr, newProvvig)
			End If
		Next
		' The handlers are attached again in reverse order of removal. From here on, edits to
		' detail rows again reach TblDetail_RowChanged, TblDetail_ColumnChanged and
		' TblDetail_ColumnChanging.
		AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
		AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
		AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
		' GetChanges returns Nothing when no row differs from its accepted state. A rate identical
		' to the current one can therefore leave the button as it was.
		If Not DsFatture1.FattureDetail.GetChanges Is Nothing Then
			ToolBarButton1.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Rows whose CodControl marks them as text-only or as having no quantity or price keep their
	''' Provvigione untouched. Only priced rows are recalculated.
	''' </summary>
	Private Sub CalcolaProvvigione(ByVal dr As DataRow, ByVal newProvvig As Decimal)
        If New Config.CodControl(CType(dr("CodControl"), String)).CodNoQtyPrezzo = False AndAlso _
           New Config.CodControl(CType(dr("CodControl"), String)).CodTesto = False Then
            ' The result is rounded to two decimals with Math.Round's default midpoint-to-even
            ' rule. Example: Importo 123.45 at 5 gives 6.1725, which becomes 6.17.
            dr("Provvigione") = CType(Math.Round(CType(dr("Importo") * newProvvig / 100, Decimal), 2), Decimal)
        End If

	End Sub

	''' <summary>
	''' The commission grid column is shown only while the commission panel is open. Its width comes
	''' back from SaveProvvigColW and is set to 0 otherwise.
	''' </summary>
	Private Sub GroupProvvig_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupProvvig.VisibleChanged

		If GroupProvvig.Visible Then
			DataGridTextBoxColumn20.Width = SaveProvvigColW
		Else
			DataGridTextBoxColumn20.Width = 0
		End If

	End Sub

#End Region

#Region " GESTIONE MENU "

	Private Sub MenuFattImmediata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFattImmediata.Click
		Cursor.Current = Cursors.WaitCursor

		' Standard invoice. When FattProgUnivoco is set, the previous-year option is locked off.
		' The same pattern repeats in the two handlers that follow.
		TipoFatturaID = "FAT"
		ChkDocDataNumLibero = True
		If FattProgUnivoco Then
			CheckAnnoPrec.Enabled = False
		Else
			CheckAnnoPrec.Enabled = True
		End If

		FattImmediata()
	End Sub

	Private Sub MenuFattDaBolla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFattDaBolla.Click
		Cursor.Current = Cursors.WaitCursor

		TipoFatturaID = "FAT"
		ChkDocDataNumLibero = True
		If FattProgUnivoco Then
			CheckAnnoPrec.Enabled = False
		Else
			CheckAnnoPrec.Enabled = True
		End If

		FattDaBolla()
	End Sub

	Private Sub MenuFattDaOrdineOfferta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFattDaOrdineOfferta.Click
		Cursor.Current = Cursors.WaitCursor

		TipoFatturaID = "FAT"
		ChkDocDataNumLibero = True
		If FattProgUnivoco Then
			CheckAnnoPrec.Enabled = False
		Else
			CheckAnnoPrec.Enabled = True
		End If

		FattDaOrdineOfferta()
	End Sub

	''' <summary>
	''' Receipt created directly for a chosen customer. It runs only if GetCliCash returns an empty
	''' string, and any other string is shown as the error.
	''' </summary>
	Private Sub MenuRicevuta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRicevuta.Click
		Cursor.Current = Cursors.WaitCursor

		TipoFatturaID = "FATRIC"
        ' --------------------------------------------------------------------------------------------
        ' att.ne: se non l'usiamo per vendite al minuto la fatt e' fiscale, duplicazione non permessa
        ' --------------------------------------------------------------------------------------------
        Dim ErrVenditaAlMinuto As String = GetCliCash()
        If ErrVenditaAlMinuto = "" Then
            ' With RicevutaNonFiscale set, ChkDocDataNumLibero is turned off for receipts.
            ' Otherwise receipts use the same setting as invoices.
            If Cfg.ReadCfg("RicevutaNonFiscale") Then
                ChkDocDataNumLibero = False
            Else
                ChkDocDataNumLibero = True
            End If
            If FattProgUnivoco Then
                CheckAnnoPrec.Enabled = False
            Else
                CheckAnnoPrec.Enabled = True
            End If

            ' ---------------------------
            ' carica la form di selezione
            ' ---------------------------
            Dim selCliFor As New CliForQuery.CliForQ1(PKGNAME)
            selCliFor.ChkLingua = True
            selCliFor.ChkListino = False

            ' ------------------------------
            ' mostra la form di selezione
            ' ------------------------------
            selCliFor.CurrInsegna = CurrInsegna
            selCliFor.ShowDialog()

            ' ------------------------------
            ' recupera il codice selezionato
            ' ------------------------------
            Dim CliForID As Integer = selCliFor.CliForID

            ' --------------------------
            ' chiama la Routine di setup
            ' --------------------------
            If CliForID > 0 Then
                ' A CliForID of 0 or less means the dialog closed without a choice, so no document
                ' row is created. The notepad opens only after setup, when the dialog requested
                ' it.
                SetupFattureRowNew(CliForID, 0)
                If selCliFor.ShowBloccoNote Then
                    ApriBloccoNote()
                End If
            End If
        Else
            MessageBox.Show(ErrVenditaAlMinuto, "Barverkauf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

	End Sub

	''' <summary>
	''' Same receipt numbering setup as MenuRicevuta, without GetCliCash or the customer dialog.
	''' FattDaBolla performs the creation.
	''' </summary>
	Private Sub MenuRicevutaDaBolla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRicevutaDaBolla.Click
		Cursor.Current = Cursors.WaitCursor
		TipoFatturaID = "FATRIC"

        If Cfg.ReadCfg("RicevutaNonFiscale") Then
            ChkDocDataNumLibero = False
        Else
            ChkDocDataNumLibero = True
        End If
        If FattProgUnivoco Then
            CheckAnnoPrec.Enabled = False
        Else
            CheckAnnoPrec.Enabled = True
        End If

		FattDaBolla()
	End Sub

	Private Sub MenuRicevutaDaOrdineOfferta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRicevutaDaOrdineOfferta.Click
		Cursor.Current = Cursors.WaitCursor
		TipoFatturaID = "FATRIC"
        If Cfg.ReadCfg("RicevutaNonFiscale") Then
            ChkDocDataNumLibero = False
        Else
            ChkDocDataNumLibero = True
        End If
        If FattProgUnivoco Then
            CheckAnnoPrec.Enabled = False
        Else
            CheckAnnoPrec.Enabled = True
        End If

		FattDaOrdineOfferta()
	End Sub

	Private Sub MenuProforma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProforma.Click
		Cursor.Current = Cursors.WaitCursor
		TipoFatturaID = "FATPRO"
		ChkDocDataNumLibero = True
		' Pro-forma documents always lock the previous-year option, whatever FattProgUnivoco says.
		' The two pro-forma handlers below do the same.
		CheckAnnoPrec.Enabled = False

		FattImmediata()
	End Sub

	Private Sub MenuProformaDaBolla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProformaDaBolla.Click
		Cursor.Current = Cursors.WaitCursor
		TipoFatturaID = "FATPRO"
		ChkDocDataNumLibero = True
		CheckAnnoPrec.Enabled = False

		FattDaBolla()

	End Sub

	Private Sub MenuProformaDaOrdineOfferta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProformaDaOrdineOfferta.Click
		Cursor.Current = Cursors.WaitCursor
		TipoFatturaID = "FATPRO"
		ChkDocDataNumLibero = True
		CheckAnnoPrec.Enabled = False

		FattDaOrdineOfferta()

	End Sub

	Private Sub MenuProformaInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProformaInfo.Click
		MessageBox.Show("Klicke 'Bearbeiten'" & vbCrLf & _
					   "In der Liste der Rechnungen wähle die gewünschte Proformarechnung (klicke auf den Zeilenkopf)" & vbCrLf & _
					   "Mit der rechten Maustaste öffne das Kontext Menu und wähle 'Proformarechnung fakturieren'", _
					   "Proformarechnung Fakturieren", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	''' <summary>
	''' Switches the form to browsing and editing existing invoices. It reloads DsFatture1.Fatture
	''' and widens the date filter before FilterChanged applies it.
	''' </summary>
	Private Sub MenuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEdit.Click

		IsInEditMode = True
		CheckAnnoPrec.Enabled = False

		' IsLoading stays true while the table is filled and enriched. It is cleared before the
		' controls are set up.
		IsLoading = True

		FattureTableAdapter1.FillWithRagSoc(DsFatture1.Fatture)
		If DsFatture1.Fatture.Count > 0 Then
			Dim drC As DataRow = DsFatture1.Fatture.Rows(DsFatture1.Fatture.Count - 1)
			' If the last loaded row is dated after DateTimeA, the upper bound moves to one day
			' past that date so the row falls inside the range.
			If CType(drC("Data"), Date) > DateTimeA.Value Then
				DateTimeA.Value = CType(drC("Data"), Date).AddDays(1)
			End If
		End If
		If IsDistributor Or QueryPoolCli Then
			LoadPoolCliInfo(DsFatture1.Fatture)
			' LoadPoolCliInfo writes into the loaded rows. AcceptChanges makes those writes count
			' as original data, so they are not reported as pending edits.
			DsFatture1.Fatture.AcceptChanges()
		End If

		IsLoading = False
		If DsFatture1.Fatture.Count > 0 Then
			SetupControlsBeginEdit()
			' The lower bound is DocEditPeriodo days before now. With 30, the list starts 30 days
			' back.
			DateTimeDa.Value = Date.Now.AddDays(DocEditPeriodo * -1)
			FilterChanged()
		Else
			IsInEditMode = False
		End If

	End Sub

	Private Sub MenuStampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuStampa.Click
		Cursor.Current = Cursors.WaitCursor
		Dim StampaFattForm As New FattureStampa
		StampaFattForm.Show()
	End Sub

	Private Sub MenuFatturaElettronica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFatturaElettronica.Click
		Cursor.Current = Cursors.WaitCursor

		' An existing e-invoice window is reused only when a form named "E_FatturaForm" is open
		' and the EFattura field is set. Otherwise a new instance replaces the field.
		If Not Application.OpenForms("E_FatturaForm") Is Nothing AndAlso Not EFattura Is Nothing Then
			EFattura.BringToFront()
		Else
			EFattura = New E_FatturaForm
			EFattura.Show()
		End If
	End Sub

	Private Sub MenuStampaEti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuStampaEti.Click
		Dim selEti As New StampaEtichette.StampaEtiForm
		selEti.DocumentoTipo = "Fatture"
		selEti.Show()
	End Sub

#End Region

#Region " ONE STOP SHOP "

	''' <summary>
	''' Accepts an OSS code only when OssIvaID is known and the box is enabled. Other states skip
	''' all checks, so focus can leave freely.
	''' </summary>
	Private Sub txbOSS_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbOSS.Validating

        If txbOSS.Enabled AndAlso Not OssIvaID Is Nothing Then

            ' -----------------------------------------------
            ' recupera il contenuto del numeratore documenti
            ' -----------------------------------------------
            Dim drC As DataRow = CType(bmTblMain.Current, DataRowView).Row

            If txbOSS.Text.Length >= 13 AndAlso _
            (txbOSS.Text.StartsWith("OSS-OWNER-I") Or txbOSS.Text.StartsWith("OSS-CUSTO-I")) Then
                If txbOSS.Text.Substring(0, 13).Substring(10, 3) = OssIvaID Then
                    ' Only the first 13 characters are stored, so anything typed after them is
                    ' dropped. SetDocNumData runs afterwards because it derives columns from OSS.
                    drC("OSS") = txbOSS.Text.Substring(0, 13)
                    ' ---------------------------------------------
                    ' aggiorna colonne: DocNumDisplay (se numlibero)
                    ' ---------------------------------------------
                    SetDocNumData(drC)
                    ComboCodiceIva.SelectedIndex = ComboCodiceIva.FindStringExact(OssIvaID)
                    MessageBox.Show("Für diese Rechnung wurde das One-Stop-Shop Verfahren aktiviert.", _
                                    "Sofortrechnung", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    e.Cancel = True
                    txbOSS.Select(0, txbOSS.Text.Length)
                    MessageBox.Show("Für diesen Kunden verwenden Sie den MwSt.-Kodex: " & OssIvaID, _
                                    "OSS MwSt.-Kodex Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf txbOSS.Text = "" AndAlso Not drC("OSS") Is DBNull.Value Then
                ' Clearing the box removes the stored code and puts the VAT combo back on
                ' DefIvaID.
                drC("OSS") = DBNull.Value
                ' ---------------------------------------------
                ' aggiorna colonne: DocNumDisplay (se numlibero)
                ' ---------------------------------------------
                SetDocNumData(drC)
                ComboCodiceIva.SelectedIndex = ComboCodiceIva.FindStringExact(DefIvaID)
            ElseIf txbOSS.Text = "" Then
                ' An empty box with no OSS value set needs no change.
            Else
                ' Any other text is rejected. The box is emptied and validation is cancelled, so
                ' focus stays here until it becomes valid or empty.
                e.Cancel = True
                txbOSS.Text = ""
            End If
        End If

	End Sub

#End Region

#Region " GESTIONE PANNELLO OPERATIVO "

	Private Sub MenuTabVendite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTabVendite.Click
		Cursor.Current = Cursors.WaitCursor
		TabVend = New TabVendite.TabVenditeForm
		TabVend.ShowDialog()
	End Sub

	Private Sub MenuStatFatture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuStatFatture.Click
		Cursor.Current = Cursors.WaitCursor
		Dim StatDoc As Stat.StatDocForm
		StatDoc = New Stat.StatDocForm
		StatDoc.StatFatture = True
		StatDoc.Show()
	End Sub

	Private Sub MenuContabFatture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuContabFatture.Click
		Cursor.Current = Cursors.WaitCursor

		If IsContabDatev Then
			Dim ContabForm As New ContabFatture.ContabDatev
			ContabForm.Show()
		Else
			Dim ContabForm As New ContabFatture.ContabFattForm
			ContabForm.Show()
		End If

	End Sub

#End Region

#Region " GESTIONE MENU IMPOSTAZIONI "

	Private Sub MenuImpostazioni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuImpostazioni.Click
		Cursor.Current = Cursors.WaitCursor

		Impost = New Impostazioni.ImpostazioniForm
		Impost.TabControlName = "TabFattura"
		Impost.ShowDialog()

	End Sub

#End Region

#Region " GESTIONE TOOLBAR PRINCIPALE"

	Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		' The action depends on the button's position in ToolBar1.Buttons, so reordering buttons
		' changes which action runs. Indices not listed do nothing.
		Dim ix As Int32 = ToolBar1.Buttons.IndexOf(e.Button)
		Select Case ix

			Case 0
				salva()

			Case 1
				Edita(sender, e)

			Case 2
				Cancella(sender, e)

			Case 4
				'ripristino visualizzazione controlli fissi
				bmTblMain.EndCurrentEdit()
				' EndCurrentEdit above commits the main row first. Detail changes trigger a
				' confirmation only while the detail grid is enabled, and the default answer is
				' No.
				If Not DsFatture1.FattureDetail.GetChanges() Is Nothing And DataGridFattureDetail.Enabled Then
					If MessageBox.Show("Eingaben gehen verloren, fortfahren?!", _
									 "Dokumentänderungen", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
									 MessageBoxDefaultButton.Button2) = DialogResult.No Then
						Exit Sub
					End If
				End If
				SetupControlsEndEdit()

			Case 7
				CopiaRighe()

			Case 8
				IncollaRighe()

			Case 9
				ImportaRigheDaAltriDocumenti()

			Case 10
				SpostaRiga(-1)

			Case 11
				SpostaRiga(1)

			Case 12
				' ToolBarButton13.Tag carries a status text. An empty tag makes this button do
				' nothing. The caption is derived by replacing "Rechnung-Status = " in the same
				' text.
				If ToolBarButton13.Tag <> "" Then
					Dim Msg As String() = {ToolBarButton13.Tag.ToString & vbCrLf & "Sie ändern diese Rechnung. Nur die Beträge können Sie nicht ändern, andere Angaben ändern Sie auf Ihre Verantwortung. Fortfahren?", _
											ToolBarButton13.Tag.ToString.Replace("Rechnung-Status = ", "Rechnung ") & " ändern"}
					If MessageBox.Show(Msg(0), Msg(1), _
									 MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
									 MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
						' The button is shown as pushed before Edita runs, and only after the user
						' confirms with Yes.
						ToolBarButton13.Pushed = True
						Edita(sender, e)
					End If
				End If

			Case 13
				CreaFattureAutomatiche()

		End Select

	End Sub

#End Region

	''' <summary>
	''' Passes the check straight to Cfg.IsValidEmail, so this form applies the same rule as the
	''' configuration.
	''' </summary>
	Public Function IsValidEmail(ByVal strIn As String) As Boolean
		Return Cfg.IsValidEmail(strIn)
	End Function

	Private Const FE_TolleranzaPrezzoTotale As Decimal = 0.0099D

	''' <summary>
	''' Groups message texts as public string fields with no logic. Each field is Nothing until
	''' assigned.
	''' </summary>
	Public Structure BelvevikMessages
		Public ErrInFatture As String
		Public ErrInFattureDetail As String
		Public ErrInFattureDetailCaption As String
		Public ErrInIntraMassa As String
		Public ErrInIntraNomenc As String
		Public ErrInIntraNoCodice As String
		Public ConfirmRowDel As String
		Public ConfirmDoCDel As String
		Public Intra2010Istruzioni As String
		Public FatturaEuSenzaIntra As String
		Public ErrMaxIva As String
		Public ErrMaxConti As String
		Public SplitPayMessage As String
	End Structure

End Class
