' Handles the invoice form's per-invoice commands: re-pricing detail rows when the header discount
' changes, numbering and dating the current invoice, setting number prefixes, building the context
' menus, editing, deleting and saving, and linking delivery notes to an invoice. Most handlers act
' on the row at bmTblMain.Current and on the DsFatture1 tables. Numbering goes through
' SetDocNumData, which takes the next number from a counter read with Ctl.CtlRead and checks it
' with DocDataNumLibero. Saving runs TblsError, then ChkSalvaFatturaFE_PrezziIvati, then
' UpdateFatture, and only then may open the print dialog. Database helpers open and close the
' shared SqlConn on each call, so it must be closed when they are entered.
Imports Config
Imports CliForQuery

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' A non-numeric discount cancels validation and keeps focus in the box. A valid one is applied
    ''' only to rows whose Sconto still equals the previous header discount (SaveSconto), so
    ''' discounts edited per row are left alone.
    ''' </summary>
    Private Sub txbSconto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbSconto.Validating
        If Not IsNumeric(txbSconto.Text) Then
            e.Cancel = True
        Else
            If DataGridFattureDetail.Enabled Then
                Dim drr As DataRow
                ' The detail-table handlers are detached so that the assignments below do not fire
                ' per-column recalculation. They are re-attached in reverse order, and Totali then
                ' recalculates once.
                RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
                For Each drr In DsFatture1.FattureDetail.Rows
                    ' Deleted rows and zero-price rows are skipped. The match compares against
                    ' SaveSconto as a Single, so the stored discount must equal the old fraction
                    ' exactly.
                    If (Not drr.RowState = DataRowState.Deleted) AndAlso (drr("Prezzo") <> 0) AndAlso (CType(drr("Sconto"), Single) = SaveSconto) Then
                        drr("Sconto") = CSng(txbSconto.Text) / 100
                        ' The amount is price × (1 − discount) × quantity, rounded to 4 decimals
                        ' away from zero. For example, Prezzo 10, a 5% discount (0.05) and
                        ' Quantita 3 give 10 × 0.95 × 3 = 28.5.
                        drr("Importo") = CDec(Math.Round(drr("Prezzo") * (1 - CDbl(drr("Sconto"))) * drr("Quantita"), 4, MidpointRounding.AwayFromZero))
                        If IsPrezziIvati Then
                            ' With VAT-inclusive prices, ScorporaRigaImpIva returns a pair. When
                            ' its two elements do not add up to Importo, their sum replaces
                            ' Importo.
                            Dim decImpIva() As Decimal = ScorporaRigaImpIva(drr, Nothing, 8)
                            If decimal.Compare(CDec(drr("Importo")), decimal.Add(decImpIva(0), decImpIva(1))) <> 0 Then
                                drr("Importo") = decimal.Add(decImpIva(0), decImpIva(1))
                            End If
                        End If
                        ' The commission is recalculated only when the commission box is not
                        ' empty. decimal.Parse throws if that text is not a number.
                        If (txbProvvigione.Text > "") Then
                            CalcolaProvvigione(drr, decimal.Parse(txbProvvigione.Text))
                        End If
                    End If
                Next
                AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
                AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                Totali(True)
            End If
            ' SaveSconto is updated even when the grid is disabled, so the next change compares
            ' rows against this value.
            SaveSconto = CSng(txbSconto.Text) / 100
        End If
    End Sub

    ''' <summary>
    ''' Toggling the previous-year option renumbers the current invoice. SetDocNumData may set this
    ''' checkbox back to False, which fires this handler again and renumbers the invoice for the
    ''' current date.
    ''' </summary>
    Private Sub CheckAnnoPrec_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAnnoPrec.CheckedChanged
        If bmTblMain.Count > 0 Then
            Dim drFatt As DataRow = CType(bmTblMain.Current, DataRowView).Row
            SetDocNumData(drFatt)
        End If
    End Sub

    Private Sub SetDocNumData(ByRef drf As DataRow)
        SetDocNumData(drf, Nothing)
    End Sub

    ''' <summary>
    ''' drFA is the source row for direct invoicing and is read only when isFattDiretta is set.
    ''' Prefix "P" selects causal FATPRO and "O" selects FATOSS. Any other prefix keeps
    ''' TipoFatturaID as the causal but still switches to the "Univoco" counter.
    ''' </summary>
    Private Sub SetDocNumData(ByRef drf As DataRow, ByVal drFA As DataRow)
        Dim CauParti As String = TipoFatturaID
        Dim sPrefix As String = ""
        If drf("NumeroPrefix") IsNot DBNull.Value Then
            sPrefix = drf("NumeroPrefix")
            Select Case sPrefix
                Case "P"
                    CauParti = "FATPRO"
                Case "O"
                    CauParti = "FATOSS"
            End Select
        End If
        Dim objData As New DocDataNumLibero.DocDataNumLibero(SqlConn.ConnectionString, "Fatture")
        objData.VarCulture = VarCulture
        objData.DescDocumento = labDocTipo.Text
        If CheckAnnoPrec.Checked Then
            drf.EndEdit()
            Dim intAnnoPrec As Integer = CType(drf("Data"), Date).Year - 1
            ' The counter key is "Int32Prog" plus the causal plus the previous year. It becomes
            ' "Int32Prog" plus the causal plus "Univoco" for a single running counter or for
            ' prefixed invoices, e.g. "Int32ProgFATOSSUnivoco".
            Dim PrgID As String = "Int32Prog" & CauParti & intAnnoPrec.ToString
            If FattProgUnivoco Or (sPrefix <> "") Then PrgID = "Int32Prog" & CauParti & "Univoco"
            ' The proposed number is the stored counter plus one. The counter itself is not
            ' written here.
            Dim intNumero As Integer = CType(Ctl.CtlRead(PrgID), Integer) + 1
            Dim chkDataAllowEqualChangePrefix As Boolean = False
            ' The first attempt dates the invoice at midnight on 1 January of the previous year.
            ' If that check fails, the second attempt uses one second after
            ' objData.DocIdentita.DocData, as left by the first check.
            Dim chkRes As Integer = objData.ChkNumDataLibero(drf.RowState, intNumero, New Date(intAnnoPrec, 1, 1, 0, 0, 0), CauParti, chkDataAllowEqualChangePrefix, FattProgUnivoco, drf("NumeroPrefix"))
            If chkRes <> 0 Then
                chkRes = objData.ChkNumDataLibero(drf.RowState, intNumero, objData.DocIdentita.DocData.AddSeconds(1), CauParti, chkDataAllowEqualChangePrefix, FattProgUnivoco, drf("NumeroPrefix"))
                If chkRes <> 0 Then
                    ' When both checks fail, the option is cleared and the reason and status code
                    ' are shown. Clearing the option re-runs this method through the
                    ' CheckedChanged handler.
                    CheckAnnoPrec.Checked = False
                    Dim msgErrAllert As String = objData.ErrMessage
                    MsgBox("Check Nummer & Datum: Fakturierung im Vorjahr nicht möglich" & vbCrLf & msgErrAllert & vbCrLf & "Status = " & chkRes.ToString)
                    Exit Sub
                Else
                    drf("Numero") = intNumero
                    drf("Data") = objData.DocIdentita.DocData
                    ErrorProvider1.SetError(txbDocNum, objData.WarnMessage)
                    ErrorProvider1.SetError(txbDocData, "")
                End If
            Else
                drf("Numero") = intNumero
                drf("Data") = New Date(intAnnoPrec, 1, 1, 0, 0, 0)
                ErrorProvider1.SetError(txbDocNum, objData.WarnMessage)
                ErrorProvider1.SetError(txbDocData, "")
            End If
        Else
            ' Normal numbering gives the invoice the current date and time. For direct invoicing,
            ' that date may then be moved.
            drf.BeginEdit()
            drf("Data") = Now

            If isFattDiretta AndAlso drFA IsNot Nothing Then
                ' A future execution date only adds a warning to msgAvvisoFattDiretta. The invoice
                ' date then becomes one second after the latest qualifying invoice dated on or
                ' after the execution date, so it sorts after those invoices.
                If FattDirettaDataEsecuzione > DateTime.Now Then
                    Dim msg As String = "-> Kunde " & drFA("CliID") & ", Datum " & drFA("DataEsecuzione") & ". Rechnung wurde vordatiert!"
                    msgAvvisoFattDiretta.Add(msg)
                ElseIf FattDirettaDataEsecuzione < DateTime.Now Then
                End If
                Dim ultDataConData As DateTime = DataUltimaFattConData(FattDirettaDataEsecuzione)
                drf("Data") = ultDataConData.AddSeconds(1)
            End If

            ' The counter key uses the year of the final Data, so it has to be built after the
            ' date adjustment above.
            Dim PrgID As String = "Int32Prog" & CauParti & CType(drf("Data"), Date).Year.ToString
            If FattProgUnivoco Or (sPrefix <> "") Then PrgID = "Int32Prog" & CauParti & "Univoco"
            drf("Numero") = CType(Ctl.CtlRead(PrgID), Integer) + 1
            drf.EndEdit()
            ' The number/date conflict check runs only when ChkDocDataNumLibero is set. The flag
            ' passed to it is True for ordinary invoices and False for direct invoicing.
            If ChkDocDataNumLibero Then
                Dim chkDataAllowEqualNumConflict As Boolean = True
                If isFattDiretta Then chkDataAllowEqualNumConflict = False
                Call objData.ChkNumDataLibero(drf.RowState, drf("Numero"), drf("Data"), TipoFatturaID, chkDataAllowEqualNumConflict, FattProgUnivoco, drf("NumeroPrefix"))
                Dim msgErrAllert As String = objData.ErrMessage
                ' The error provider shows the error message or, when there is none, the warning.
                ' For direct invoicing, an error is also queued in both the warning and the
                ' blocking lists.
                If msgErrAllert = "" Then
                    msgErrAllert = objData.WarnMessage
                ElseIf isFattDiretta Then
                    msgAvvisoFattDiretta.Add("! " & msgErrAllert)
                    msgBloccoFattDiretta.Add("! " & msgErrAllert)
                End If
                ErrorProvider1.SetError(txbDocNum, msgErrAllert)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The OSS scheme is applied from a reference row whose ConsegnaNote starts with "OSS-" and has
    ''' at least 13 characters. Characters 10–12 must equal OssIvaID. For example, in
    ''' "OSS-xxxxxxABC", Substring(10, 3) is "ABC". On a match, the first 13 characters go into OSS
    ''' and the prefix becomes "O".
    ''' </summary>
    Private Sub SetNumeroPrefix(drRif As DataRow, drF As DataRow)
        Dim SiglaOSS As String = Nothing
        If (drRif IsNot Nothing) AndAlso (drRif("ConsegnaNote") IsNot DBNull.Value) AndAlso (CType(drRif("ConsegnaNote"), String).StartsWith("OSS-")) AndAlso (CType(drRif("ConsegnaNote"), String).Length >= 13) Then
            SiglaOSS = CType(drRif("ConsegnaNote"), String)
            If OssIvaID IsNot Nothing Then
                If OssIvaID = SiglaOSS.Substring(10, 3) Then
                    drF("OSS") = SiglaOSS.Substring(0, 13)
                    drF("NumeroPrefix") = "O"
                Else
                    MessageBox.Show("Käufer Umsatzsteuer des Online-Shops '" & SiglaOSS.Substring(10, 3) & "' verschieden von Kunden Umsatzsteuer der Elriren '" & OssIvaID & "'. One-Stop-Shop Verfahren wird nicht angewendet.",
                                    "One-Stop-Shop Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            Else
                MessageBox.Show("Es wurde der OSS-Schlüssel '" & SiglaOSS.Substring(0, 13) & "' angegeben, doch für diesen Kunden kann kein OSS-Verfahren angewendet werden." & vbCrLf &
                                "Fahre fort ohne OSS-Verfahren anzuwenden.", "One-Stop-Shop Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        ' A proforma always ends up with prefix "P". A prefix that is already set, including an
        ' "O" assigned just above, is overwritten after a warning.
        If drF("CauPartiID") = "FATPRO" Then
            If drF("NumeroPrefix") IsNot DBNull.Value Then
                MessageBox.Show("Diese Rechnung wurde bereits mit dem Nummer-Präfix " & CType(drF("NumeroPrefix"), String) & " erstellt." & vbCrLf _
                                & "Wenn Sie jetzt fortfahren, geht dieser Nummer-Präfix verloren.",
                                "Nummerpräfix Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            drF("NumeroPrefix") = "P"
        End If
    End Sub

    ''' <summary>
    ''' Returns the latest Data among unprefixed invoices, excluding FATPRO and FATRIC, that are
    ''' dated on or after ChkDate. The rows come back in ascending date order, so the last one read
    ''' is the latest. When there are no rows or the query fails, ChkDate itself is returned.
    ''' </summary>
    Private Function DataUltimaFattConData(ChkDate As Object) As DateTime
        Dim DateUltFatt As DateTime = CType(ChkDate, DateTime)
        Dim CmdSql As New SqlClient.SqlCommand
        CmdSql.Connection = SqlConn
        Try
            CmdSql.Parameters.AddWithValue("@Data", ChkDate)
            CmdSql.CommandText = "SELECT Data, Numero" & _
                        " FROM Fatture" & _
                        " WHERE (NumeroPrefix is NULL) AND Data >= @Data AND (CauPartiID <> 'FATPRO') AND (CauPartiID <> 'FATRIC')" & _
                        " ORDER BY Data"
            ' SqlConn must be closed on entry, or Open throws into the Catch. The extra Close in
            ' Finally is harmless on a closed connection.
            SqlConn.Open()
            Dim drFatt As SqlClient.SqlDataReader = CmdSql.ExecuteReader
            While drFatt.Read
                DateUltFatt = CDate(drFatt("Data"))
            End While
            drFatt.Close()
            SqlConn.Close()
        Catch excp As Exception
            ' During direct invoicing, errors are queued as warnings instead of interrupting the
            ' run with a message box.
            If isFattDiretta Then
                msgAvvisoFattDiretta.Add("-> " & excp.Message)
            Else
                MsgBox(excp.Message)
            End If
        Finally
            SqlConn.Close()
        End Try
        Return DateUltFatt
    End Function

    Private Sub CheckSkipIntraStat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSkipIntraStat.CheckedChanged
        Totali(False)
    End Sub

    Private Sub LinkLabCliente_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabCliente.LinkClicked
        ApriBloccoNote()
    End Sub

    ''' <summary>
    ''' An empty customer ID leaves CliForID at 0, and the overload below then opens nothing. CInt
    ''' throws if the box holds non-numeric text.
    ''' </summary>
    Private Sub ApriBloccoNote()
        Dim CliForID As Integer = 0
        Dim CliForLabel As String = ""
        If txbClienteID.Text <> "" Then
            CliForID = CInt(txbClienteID.Text)
            CliForLabel = LinkLabCliente.Text
        End If
        ApriBloccoNote(CliForID, CliForLabel)
    End Sub

    Private Sub ApriBloccoNote(ByVal BloccoNoteCliForID As Integer, ByVal BloccoNoteLabCliente As String)
        If BloccoNoteCliForID <> 0 Then
            Dim BloccoNoteCliNote As New CliForQuery.CliForNote(PKGNAME)
            BloccoNoteCliNote.CliForTyp = "Clienti"
            BloccoNoteCliNote.CliForCaption = ""
            BloccoNoteCliNote.CliForID = BloccoNoteCliForID
            BloccoNoteCliNote.CliForName = BloccoNoteLabCliente
            BloccoNoteCliNote.Show()
        End If
    End Sub


    ''' <summary>
    ''' The menu is rebuilt on every popup so that it reflects the current row. Delete is offered
    ''' only while ToolBarButton3 is enabled, and conversion only for a FATPRO row.
    ''' </summary>
    Private Sub ContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuFatture.Popup
        Me.ContextMenuFatture.MenuItems.Clear()
        If bmTblMain.Count > 0 Then
            ContextMenuFatture.MenuItems.Add("Rechnung anzeigen", New EventHandler(AddressOf Edita))
            ContextMenuFatture.MenuItems.Add("Etikettendruck", New EventHandler(AddressOf Me.StampaEtichette))
            If ToolBarButton3.Enabled Then
                ContextMenuFatture.MenuItems.Add("Rechnung löschen", New EventHandler(AddressOf Cancella))
            End If
            If CStr(CType(bmTblMain.Current, System.Data.DataRowView).Item("CauPartiID")) = "FATPRO" Then
                ContextMenuFatture.MenuItems.Add("Proformarechnung fakturieren", New EventHandler(AddressOf ProformaToFatt))
            End If
        End If
    End Sub

    Private Sub butEnableEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Edita(sender, e)
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cancella(sender, e)
    End Sub

    Private Sub butSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        salva()
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' When the proforma-only view is active, unchecking it changes the rows of DataViewFatture.
    ''' The loop finds the same ID again and moves there. If the row is not found, the current row
    ''' differs and the conversion is abandoned.
    ''' </summary>
    Private Sub ProformaToFatt(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim drFatt As DataRow = CType(bmTblMain.Current, DataRowView).Row
        If CheckProformaVis.Checked Then
            Dim PrfID As Integer = CInt(drFatt("ID"))
            CheckProformaVis.Checked = False
            For Rp As Integer = 0 To DataViewFatture.Count - 1
                If DataViewFatture.Item(Rp).Item("ID") = PrfID Then
                    bmTblMain.Position = Rp
                    Exit For
                End If
            Next
            Dim drFatt2 As DataRow = CType(bmTblMain.Current, DataRowView).Row
            If drFatt("ID") <> drFatt2("ID") Then
                MessageBox.Show("Fehler in der Umwandlung der Proforma Rechnung. Wiederholen Sie den Vorgang ohne Auswahl Option ""Proforma Re.""", "Proforma Rechnung fakturieren", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' The row becomes a normal "FAT" invoice with no prefix, and the conflict check is forced
        ' on. TblMain_PositionChanged is detached so that it does not run while SetDocNumData
        ' assigns the new number and date.
        IsInEditInputMode = True
        RetriveFatture()
        TipoFatturaID = "FAT"
        drFatt.Item("CauPartiID") = TipoFatturaID
        drFatt.Item("NumeroPrefix") = System.DBNull.Value
        ChkDocDataNumLibero = True
        RemoveHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged
        Call SetDocNumData(drFatt)
        AddHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged
        Dim dr_PartiCli As DataRow = Nothing
        If DsFatture1.PartiCli.Rows.Count > 0 Then dr_PartiCli = DsFatture1.PartiCli.Rows(0)
        ' Date, causal and number are copied only to the first PartiCli row. When that table is
        ' empty, the method stops after the invoice row has already been changed.
        If dr_PartiCli Is Nothing Then
            MsgBox("Info(ProformaToFatt): PartiRows.Count=" & DsFatture1.PartiCli.Rows.Count.ToString)
            Exit Sub
        Else
            dr_PartiCli.Item("Data") = drFatt("Data")
            dr_PartiCli.Item("CauID") = drFatt("CauPartiID")
            dr_PartiCli.Item("DocNumero") = drFatt("Numero")
        End If
        ProformaToFattura = True
        Dim dr_CauParti As DataRow = DsFatture1.TabCauParti.FindByID(TipoFatturaID)
        labDocTipo.Text = dr_CauParti("Cau" & CliForLingua)
        Dim txtCaption As String = ""
        If dr_CauParti IsNot Nothing Then
            txtCaption += dr_CauParti("Cau" & CliForLingua) + " "
        End If
        DataGridFattureDetail.CaptionText = txtCaption + drFatt("Numero").ToString + " - " + CDate(drFatt("data")).ToShortDateString + " - " + drFatt("RagioneSoc")
        Call Totali(False)
    End Sub

    ''' <summary>
    ''' Listing all articles of a model is offered only for a detached detail row, one not yet added
    ''' to the table, that has a ModID.
    ''' </summary>
    Private Sub ContextMenuDetail_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuDetail.Popup
        Me.ContextMenuDetail.MenuItems.Clear()
        Dim drDetail As DataRow = CType(Me.BindingContext(DataViewDetail).Current, DataRowView).Row
        If (drDetail.RowState = DataRowState.Detached) AndAlso (drDetail("ModID") IsNot DBNull.Value) Then
            ContextMenuDetail.MenuItems.Add("Alle Artikel '" & drDetail("ModID") & "' anzeigen", New EventHandler(AddressOf CercaSubSelArt))
        End If
    End Sub

    Private Sub CercaSubSelArt(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bmDetail As BindingManagerBase = Me.BindingContext(DataViewDetail)
        Dim drDetail As DataRow = CType(bmDetail.Current, DataRowView).Row
        ' When CercaSubArt returns True, the pending new detail row is discarded.
        If CercaSubArt(CStr(drDetail("ModID")), "") Then
            bmDetail.CancelCurrentEdit()
        End If
    End Sub

    ''' <summary>
    ''' Opens the label-printing dialog modally for the current invoice's ID.
    ''' </summary>
    Private Sub StampaEtichette(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            Dim DocID As Integer = CType(CType(bmTblMain.Current, System.Data.DataRowView).Row("ID"), Integer)
            Dim StampaEtiForm As New Global.StampaEtichette.StampaEtiForm
            StampaEtiForm.DocumentoTipo = "Fatture"
            StampaEtiForm.DocumentoID = DocID
            StampaEtiForm.ShowDialog()
        End If
    End Sub

#Region "Methods"

    ''' <summary>
    ''' Returns True when the form may close. The pending main-row edit is committed first, and any
    ''' exception from it is ignored. The user is asked only when the detail table has changes, and
    ''' No is the default button.
    ''' </summary>
    Private Function Esci() As Boolean
        Dim msgClose As String, capMsgClose As String
        Esci = True
        Try
            bmTblMain.EndCurrentEdit()
        Catch ex As Exception
        End Try
        If DsFatture1.FattureDetail.GetChanges Is Nothing Then
            Exit Function
        End If
        Select Case VarCulture
            Case "Ita" : msgClose = "Le modifiche andranno perse! Continuare?" : capMsgClose = "chiudi " & Me.Text
            Case "Deu" : msgClose = "Änderungen gehen verloren, fortfahren?" : capMsgClose = Me.Text & " schliessen"
            Case Else : msgClose = "Changes will be lost! Continue?" : capMsgClose = "Close " & Me.Text
        End Select
        If MessageBox.Show(msgClose, capMsgClose, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Esci = False
        End If
    End Function

    ''' <summary>
    ''' When RetriveFatture succeeds, the controls are enabled but ToolBarButton1 gets back the
    ''' enabled state it had before SetupControlsEnableState. Otherwise the form enters edit mode
    ''' and immediately ends it.
    ''' </summary>
    Private Sub Edita(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            If RetriveFatture() Then
                Dim SavetblFatt As Boolean = ToolBarButton1.Enabled
                IsInEditInputMode = True
                SetupControlsEnableState(True)
                ToolBarButton1.Enabled = SavetblFatt
                If DataGridFattureDetail.Enabled Then
                    DataGridFattureDetail.Focus()
                End If
            Else
                IsInEditInputMode = True
                SetupControlsEnableState(True)
                SetupControlsEndEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: reload the invoice, enter edit mode, delete, then reset the
    ''' controls.
    ''' </summary>
    Private Sub Cancella(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            RetriveFatture()
            IsInEditInputMode = True
            DeleteFatture()
            SetupControlsEndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is saved when TblsError reports a problem or when ChkSalvaFatturaFE_PrezziIvati
    ''' returns False.
    ''' </summary>
    Private Sub salva()
        Dim IsFatturaDeleted As Boolean = False
        If TblsError(IsFatturaDeleted) Then
            Exit Sub
        End If
        Dim drFatturaCur As DataRowView = CType(bmTblMain.Current, System.Data.DataRowView)
        If ChkSalvaFatturaFE_PrezziIvati(drFatturaCur) Then
            If UpdateFatture() Then
                ' The print dialog opens unless FattNoPrtAfterSave is set, and FattCreatePDFonSave
                ' forces it open anyway. Invoices of type FATRIC are never printed as electronic
                ' invoices.
                If (Not CBool(Cfg.ReadCfg("FattNoPrtAfterSave"))) Or CBool(Cfg.ReadCfg("FattCreatePDFonSave")) Then
                    Dim FatturaStamp As New FattureStampa
                    FatturaStamp.FattAccompagna = ToolBarButton7.Pushed
                    FatturaStamp.FatturaID = SelectedFatturaID
                    If isFatturaElettronica AndAlso TipoFatturaID <> "FATRIC" Then
                        FatturaStamp.isFatturaElettronica = isFatturaElettronica
                    Else
                        FatturaStamp.isFatturaElettronica = False
                    End If
                    FatturaStamp.ShowDialog()
                End If
                SetupControlsEndEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes only the changed detail rows to the overload. The copy made by GetChanges is then
    ''' disposed.
    ''' </summary>
    Private Function UpdateFatture() As Boolean
        Dim tblDetailChanges As DataTable = DsFatture1.FattureDetail.GetChanges
        UpdateFatture = UpdateFatture(Nothing, tblDetailChanges)
        If tblDetailChanges IsNot Nothing Then
            tblDetailChanges.Dispose()
        End If
    End Function

    ''' <summary>
    ''' For each delivery note, its PartiCli entry is looked up by causal and document ID. IsHidden
    ''' is updated only when exactly one entry matches: "1" when the invoice is deleted, "0"
    ''' otherwise.
    ''' </summary>
    Private Function UpdateBollePartiCli(ByVal drMain As DataRow, drMainRowState As DataRowState) As String
        Dim CmdSql As New SqlClient.SqlCommand
        Dim CmdSqlUpdate As New SqlClient.SqlCommand
        Dim PartiID As Integer
        Dim PartiIsHidden As String
        Dim PartiRowCount As Integer
        Dim drParti As SqlClient.SqlDataReader
        Dim ErrorMessage As String = ""
        If drMainRowState = DataRowState.Deleted Then
            PartiIsHidden = "1"
        Else
            PartiIsHidden = "0"
        End If
        CmdSql.Connection = SqlConn
        CmdSqlUpdate.Connection = SqlConn
        ' Open sits outside the Try, so a failure there reaches the caller. Errors inside the loop
        ' are returned as a message, which is empty on success.
        SqlConn.Open()
        Try
            For Each dr As DataRow In DsFatture1.Bolle.Rows
                'Test if parti is Rows.count = 1 
                CmdSql.CommandText = "SELECT ID FROM PartiCli WHERE (CauID = @CauID AND DocID = @DocID)"
                ' The reused commands get their parameters cleared on each pass, or AddWithValue
                ' would add a duplicate parameter name.
                CmdSql.Parameters.Clear()
                CmdSql.Parameters.AddWithValue("@CauID", CStr(dr("CauPartiID")))
                CmdSql.Parameters.AddWithValue("@DocID", dr("ID"))
                drParti = CmdSql.ExecuteReader
                PartiRowCount = 0
                While drParti.Read
                    PartiID = drParti("ID")
                    PartiRowCount += 1
                End While
                drParti.Close()
                If PartiRowCount = 1 Then
                    CmdSqlUpdate.CommandText = "UPDATE PartiCli SET IsHidden = " & PartiIsHidden & " WHERE (ID = @ID)"
                    CmdSqlUpdate.Parameters.Clear()
                    CmdSqlUpdate.Parameters.AddWithValue("@ID", PartiID)
                    CmdSqlUpdate.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            SqlConn.Close()
        End Try
        UpdateBollePartiCli = ErrorMessage
    End Function

    ''' <summary>
    ''' Only added or deleted invoices change the delivery notes. An added invoice writes its ID and
    ''' "Numero-year", e.g. number 15 becomes "15-" followed by the year. A deleted invoice resets
    ''' the link to 0 and "".
    ''' </summary>
    Private Function UpdateRifBolle(ByVal drMain As DataRow, drMainRowState As DataRowState) As String
        Dim chkUpdate As Boolean = False
        Dim ErrorMessage As String = ""
        If Not drMain Is Nothing Then
            If DsFatture1.Bolle.Rows.Count > 0 Then
                If drMainRowState = DataRowState.Added Or drMainRowState = DataRowState.Deleted Then
                    For Each dr As DataRow In DsFatture1.Bolle.Rows
                        If drMainRowState = DataRowState.Added Then
                            dr("FatturaID") = drMain("ID")
                            dr("Fattura") = drMain("Numero") & "-" & CDate(drMain("Data")).Year
                        End If
                        If drMainRowState = DataRowState.Deleted Then
                            dr("FatturaID") = 0
                            dr("Fattura") = ""
                        End If
                        chkUpdate = True
                    Next
                End If
            End If
        End If
        ' daBolle.Update runs only when at least one delivery note was touched. Its error is
        ' returned as text rather than thrown.
        If chkUpdate Then
            Try
                daBolle.Update(DsFatture1.Bolle)
            Catch ex As Exception
                ErrorMessage = ex.Message
            End Try
        End If
        UpdateRifBolle = ErrorMessage
    End Function

#End Region

End Class
