' Maintains the billing plan and the billing orders built from it, then pre-checks and starts a
' direct-billing test run. Plan rows and their detail rows are saved together; for the date in
' ComboNuoveScadenze, each key in arrNuoveScadenzeKeys ("date|CliID|ContrattoID") becomes or
' updates a FattureAuto row whose amount is the sum of the plan's detail amounts, and unbilled
' orders for that date without a key are deleted. Several methods rewrite
' FattureAutoBindingSource.Filter, so the last writer decides what the grid shows. The flags
' isAutoFattToSave, isNuoveFattureAuto and isLoading carry state between these handlers. Orders
' must be saved before CheckFattureDirect lets a test run start.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Globalization

Partial Public Class FattureAutoForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the plan only after CheckPianoOK passes and the user has confirmed every RID row
    ''' without RidInfo, then writes both plan tables, saves pending orders if flagged, and reloads
    ''' and refilters the order list.
    ''' </summary>
    Private Sub butSalvaPiano_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSalvaPiano.Click

        If CheckPianoOK() = False Then
            ' Text and caption are joined with "|" and split, so Msg(0) is the body and Msg(1) the
            ' title; the same pattern is used throughout the file.
            Dim Msg() As String = ("Es wurden Fehler in den Pläne-Zeilen gefunden - siehe roter Punkt." + vbCrLf + "(Korrigiere den Wert und versuche es nochmals)" + "|Fakturierungsplan Datenkontrolle").Split("|")
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If

        ' Commits the row still being edited in the bound grid, so the RID loop and the adapter
        ' updates see its latest values.
        PianoFatturazioneBindingSource.EndEdit()
        Dim DrNo As Integer = 0
        ' DrNo is incremented only at the end of each pass, so it equals the binding-source index
        ' of the current row and can be used as Position to show the offending row.
        For Each Dr As DataRowView In PianoFatturazioneBindingSource

            ' A RID row with no RidInfo does not block saving; the user may go on (Yes) or stop
            ' and be taken to that row (No, the default button).
            If CBool(Dr("isRID")) Then
                If Dr("RidInfo") Is DBNull.Value Then
                    Dim Msg() As String = ("Bei aktiviertem RID, muss die RID Sequenz angegeben werden. (Beim Abbruch wird die fehlerhate Zeile angezeigt)" + vbCrLf + "Wenn Sie jetzt fortfahren, wird womöglich eine fehlerhafte RID-Excel-Datei generiert." + vbCrLf + vbCrLf + "Wirklich Fortfahren?" + "|Datenkontrolle im Fakturierungsplan").Split("|")
                    If MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        PianoFatturazioneBindingSource.Position = DrNo
                        Exit Sub
                    End If
                End If
            End If

            DrNo += 1
        Next

        Try

            ' Plan rows are written before their detail rows; if either update throws, the Catch
            ' shows the message and the saved-state label stays visible.
            PianoFatturazioneTableAdapter.Update(DsFatture1.PianoFatturazione)
            PianoFattDetailTableAdapter.Update(DsFatture1.PianoFattDetail)

            ' isAutoFattToSave is cleared only after SalvaFattureAuto returns without an
            ' exception, so a failed order save leaves it set for the next attempt.
            If isAutoFattToSave = True Then
                SalvaFattureAuto()
                isAutoFattToSave = False
            End If

            ' Rilegge i dati per vedere eventuali cambiamenti nelle FattureAuto
            ReloadDataFattAuto()

            ' Rileggere le FattureAuto e verifica il filtro	
            If RadioFattAutoAperte.Checked = True Then
                ' Setting Checked to True on an already checked radio raises no CheckedChanged, so
                ' the filter is applied directly in that case.
                FattureAutoFilter()
            Else
                ' Checking this radio raises RadioFattAuto_CheckedChanged, which runs
                ' FattureAutoFilter.
                RadioFattAutoAperte.Checked = True
            End If

            ' Hidden only after every save step above has succeeded.
            labPianoFatturazioneDaSalvare.Visible = False

            Dim MsgOk() As String = ("Fakturierungsplan erfolgreich gespeichert!" + "|Fakturierungsplan speichern").Split("|")
            MessageBox.Show(MsgOk(0), MsgOk(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exc As Exception
            ' Shows the exception message with a fixed caption; no rows are reloaded on this path.
            Dim Msg() As String = {exc.Message, "Speichere Fakturierungsplan"}
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' RejectChanges returns every FattureAuto row to its last accepted state, undoing rows added,
    ''' changed or deleted by CreaNuoveFattureAuto as well as manual edits; isNuoveFattureAuto is
    ''' left as it is.
    ''' </summary>
    Private Sub butUndoCreaNuoveFatt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUndoCreaNuoveFatt.Click
        DsFatture1.FattureAuto.RejectChanges()
        labFattAutoDaSalvare.Visible = False
    End Sub

    Private Sub butCreaNuoveFattureAuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCreaNuoveFattureAuto.Click
        CreaNuoveFattureAuto()
    End Sub

    ''' <summary>
    ''' Builds billing orders for the date in ComboNuoveScadenze: finds unbilled orders of that date
    ''' that no longer have a key, asks before removing them, creates or updates one order per
    ''' matching key, deletes the stale ones and reports the counts. Every path returns an empty
    ''' string.
    ''' </summary>
    Private Function CreaNuoveFattureAuto() As String

        Dim functionReturnValue As String = ""

        Dim Msg() As String = Nothing


        ' The combo text is converted to Date with the current culture; text that is not a date
        ' throws here, before any row is touched.
        Dim dtEsecuzione As Date = ComboNuoveScadenze.Text

        ' Lista delle fatture auto da cancellare
        Dim arrKeysToDelete = New ArrayList
        ' Carica le scadenze già presenti in FattureAuto per assegare solo quelle che non ci sono
        Dim SelFatAuto As String = FattureAutoBindingSource.Filter
        ' Temporary filter for unbilled orders (FatturaID null or 0) on the chosen date; the date
        ' literal is written with ciEnUs because DataView expressions read #...# dates in
        ' invariant, month-first form.
        FattureAutoBindingSource.Filter = "Isnull(FatturaID,0) = 0 AND DataEsecuzione = #" + dtEsecuzione.ToString("d", ciEnUs) + "#"
        If FattureAutoBindingSource.Count > 0 Then
            For Each drRC As DataRowView In FattureAutoBindingSource
                ' Same shape as the keys in arrNuoveScadenzeKeys, e.g. CliID 12 and contract "A1"
                ' give "<short date>|12|A1"; an unbilled order whose key is absent from that list
                ' is queued for deletion.
                Dim keyA As String = CDate(drRC("DataEsecuzione")).ToShortDateString + "|" + CStr(drRC("CliID")) + "|" + CStr(drRC("ContrattoID"))
                If Not arrNuoveScadenzeKeys.Contains(keyA) Then
                    ' Crea la Chiave che identifica la scadenza
                    arrKeysToDelete.Add(CDate(drRC("DataEsecuzione")).ToShortDateString + "|" + CStr(drRC("CliID")) + "|" + CStr(drRC("ContrattoID")))
                End If
            Next
            ' Deletion needs confirmation; answering No restores the caller's filter and returns
            ' before any order is changed.
            If arrKeysToDelete.Count > 0 Then
                Msg = ("Es wurden " + arrKeysToDelete.Count.ToString + " überholte Fakturierungsaufträge mit diesem Datum gefunden: möglicherweise ist der Fakturierungsplan geändert worden." + vbCrLf + _
                       "Wenn Sie jetzt fortfahren, werden diese Aufträge gelöscht." + vbCrLf + _
                       "Fortfahren?" + _
                       "|Erstelle neue Fakturierungsaufträge").Split("|")
                Dim RC As DialogResult = MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If RC = Windows.Forms.DialogResult.No Then
                    FattureAutoBindingSource.Filter = SelFatAuto
                    Return functionReturnValue
                End If
            End If
        End If
        ' The original filter is restored on every path that continues.
        FattureAutoBindingSource.Filter = SelFatAuto
        Msg = Nothing

        ' Prepara le nuove chiavi da inserire: le elenca prima in ordine di Data
        ' scadenza così da generare prima le scadenze più vecchie
        arrNuoveScadenzeKeys.Sort()

        ' Elenco nuove scaniza inserite
        Dim rowAdded As Integer = 0
        ' The three counters drive the summary message and decide whether isNuoveFattureAuto is
        ' set.
        Dim rowChanged As Integer = 0
        Dim rowDeleted As Integer = 0
        For Each key As String In arrNuoveScadenzeKeys
            Dim arrKey() As String = key.Split("|")
            ' Only well-formed keys whose date text equals the combo text exactly are handled;
            ' keys for other dates are skipped.
            If arrKey.Length = 3 AndAlso arrKey(0) = ComboNuoveScadenze.Text Then
                ' Leggi al tabella dei pieni di fatturazione per recuperare le info di questa nuova scadenza
                Dim drPiano As DataRow = DsFatture1.PianoFatturazione.FindByCliIDContrattoID(CInt(arrKey(1)), arrKey(2))
                ' A plan is used only if it exists and its DataInizio is on or before the
                ' execution date; a plan starting later yields no order.
                If Not drPiano Is Nothing AndAlso CDate(drPiano("DataInizio")) <= dtEsecuzione Then
                    ' nuova scadenza da creare
                    ' Leggi le righe di dettaglio della nuova scadenza: dovrebbero esserci sicuramente perchè
                    ' arrNuoveScadenze è riempito con chiavi che ci sono in PianoFattDetail
                    Dim rateo As Decimal = 0
                    ' Selects the plan's detail rows; CliID is compared as a number and
                    ' ContrattoID as a quoted string.
                    Dim dView As New DataView(DsFatture1.PianoFattDetail)
                    dView.RowFilter = "CliID = " + CStr(drPiano("CliID")) + " And ContrattoID = '" + CStr(drPiano("ContrattoID")) + "'"
                    Try
                        ' rateo is the sum of the detail Importo values, e.g. 100 and 50.50 give
                        ' 150.50; with no detail rows it stays 0.
                        If dView.Count > 0 Then
                            For Each drPianoDet As DataRowView In dView
                                rateo = rateo + CDec(drPianoDet("Importo"))
                            Next
                        End If
                        ' Crea la riga in FattureAuto se non esiste già
                        Dim drFatAuto As DataRow = DsFatture1.FattureAuto.FindByDataEsecuzioneCliIDContrattoID(CDate(arrKey(0)), CInt(arrKey(1)), arrKey(2))
                        ' A new order gets the execution date, the plan's client and contract, the
                        ' summed amount, and is preselected for billing.
                        If drFatAuto Is Nothing Then
                            drFatAuto = DsFatture1.FattureAuto.NewRow
                            drFatAuto("DataEsecuzione") = dtEsecuzione
                            drFatAuto("CliID") = drPiano("CliID")
                            drFatAuto("ContrattoID") = drPiano("ContrattoID")
                            drFatAuto("Importo") = rateo
                            drFatAuto("Selezionato") = True
                            DsFatture1.FattureAuto.Rows.Add(drFatAuto)

                            ' A zero amount is not refused here; it is marked as a column error,
                            ' which makes FattureAuto.HasErrors true and blocks
                            ' butSalvaFattureAuto_Click until corrected.
                            If drFatAuto("Importo") = 0 Then drFatAuto.SetColumnError(8, "Null Beträge können nicht fakturiert werden!")

                            rowAdded += 1
                        Else
                            ' Se la scadenza già esiste aggiorna solo se non già fatturata
                            If drFatAuto("FatturaID") Is DBNull.Value Then
                                ' Cambia l'importo cde é differente
                                Dim Changed As Boolean = False
                                ' Only an unbilled existing order is refreshed: amount and
                                ' selection are reset from the plan, and rowChanged counts the row
                                ' once even when both values change.
                                If CDec(drFatAuto("Importo")) <> rateo Then
                                    drFatAuto("Importo") = rateo
                                    Changed = True
                                End If
                                If CBool(drFatAuto("Selezionato")) = False Then
                                    drFatAuto("Selezionato") = True
                                    Changed = True
                                End If
                                If Changed = True Then rowChanged += 1
                            End If
                        End If
                    Catch exc As Exception
                        ' A failure for one plan is reported with its client number and the loop
                        ' goes on with the next key.
                        Msg = {"Kunde Nr. " + CStr(drPiano("CliID")) + ": beim Erstellen des neuen Auftrages ist ein Fehler aufgetreten: kontrolliere die Rechnungszeilen im Fakturierungsplan." + vbCrLf + exc.Message, "Aufträge neu erstellen"}
                        MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Next

        ' Elimina le fatture non ancora fatturate
        For Each key As String In arrKeysToDelete
            Dim arrKey() As String = key.Split("|")
            If arrKey.Length = 3 Then
                ' Each stale order is found again by its primary key; exceptions from Delete are
                ' swallowed, so rowDeleted counts only deletions that went through.
                Dim drFatAuto As DataRow = DsFatture1.FattureAuto.FindByDataEsecuzioneCliIDContrattoID(CDate(arrKey(0)), CInt(arrKey(1)), arrKey(2))
                If Not drFatAuto Is Nothing Then
                    Try
                        drFatAuto.Delete()
                        rowDeleted += 1
                    Catch exc As Exception
                        ' Do Nothing
                    End Try
                End If
            End If
        Next

        ' Aggirona il Caption
        LabListFattAutoCaption.Text = "Liste der Fakturierungsaufträge: " + FattureAutoBindingSource.Count.ToString

        ' With no additions, changes or deletions only a notice is shown; otherwise
        ' isNuoveFattureAuto makes the next SalvaFattureAuto rebuild the due-date combo.
        If rowAdded = 0 And rowChanged = 0 And rowDeleted = 0 Then
            Msg = "Die Funktion hat keine Änderungen in den Fakturierungsaufträgen erbracht.|Erstelle neue Fakturierungsaufträge".Split("|")
        Else
            ' E.g. 2 created, 1 changed and 0 deleted give "Es wurden 2 neue …, 1 vorhandene
            ' überschrieben, und 0 überholte …".
            Msg = ("Es wurden " + rowAdded.ToString + " neue Fakturierungsaufträge erstellt, " + rowChanged.ToString + " vorhandene überschrieben, und " + rowDeleted.ToString + " überholte Fakturierungsaufträge gelöscht." + vbCrLf + _
                         "Klicken Sie auf 'Fakturierungsaufträge speichern' um die neuen Einträge zu übernehmen." + _
                         "|Erstelle neue Fakturierungsaufträge").Split("|")

            isNuoveFattureAuto = True
        End If
        If Not Msg Is Nothing Then MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)


        ' The pending-save label follows all unsaved FattureAuto changes, including ones made
        ' before this call.
        If GetFattureAutoChanges() = True Then
            labFattAutoDaSalvare.Visible = True
        Else
            labFattAutoDaSalvare.Visible = False
        End If

        ' Visualizza tutte le scadenze tra le quali sono state create le nuove
        ComboScadenze.SelectedIndex = 0

        ' The result is the empty string set at the start.
        Return functionReturnValue
    End Function

    ''' <summary>
    ''' True when either plan table has added, changed or deleted rows; the detail table is checked
    ''' only when the plan table has none.
    ''' </summary>
    Private Function GetPianoFatturazioneChanges() As Boolean
        If DsFatture1.PianoFatturazione.GetChanges Is Nothing Then
            If DsFatture1.PianoFattDetail.GetChanges Is Nothing Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' GetChanges returns Nothing when the table has no added, modified or deleted rows.
    ''' </summary>
    Private Function GetFattureAutoChanges() As Boolean
        If DsFatture1.FattureAuto.GetChanges Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Writes FattureAuto to the database; an exception from Update reaches the caller before any
    ''' flag or label is reset. After new orders, the due-date combo is detached,
    ''' LoadComboScadenze(True) runs and the combo is bound to arrScadenze again, with isLoading set
    ''' so the combo's change handler does not refilter meanwhile.
    ''' </summary>
    Private Sub SalvaFattureAuto()
        FattureAutoTableAdapter.Update(DsFatture1.FattureAuto)
        If isNuoveFattureAuto Then
            ' Carica le scadenze in caso nuove scadenze sono state aggiunte
            isLoading = True
            ' Clearing DataSource first makes the combo re-read arrScadenze; assigning the same
            ' list again would not refresh its items.
            Me.ComboScadenze.DataSource = Nothing
            LoadComboScadenze(True)
            Me.ComboScadenze.DataSource = arrScadenze
            isLoading = False
        End If
        ' Reset after every successful save, whether or not new orders were created.
        isNuoveFattureAuto = False
        labFattAutoDaSalvare.Visible = False

        ' Rimette in attivo i tasti di esecuzione
        SetButFattureDirectEnabledState()

        ' Rileggere le FattureAuto e verifica il filtro	
        If RadioFattAutoAperte.Checked = True Then
            ' Called directly because checking an already checked radio raises no event.
            FattureAutoFilter()
        Else
            ' Raises RadioFattAuto_CheckedChanged, which applies FattureAutoFilter.
            RadioFattAutoAperte.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves orders only when there are changes and no row carries an error, such as the
    ''' zero-amount mark set in CreaNuoveFattureAuto.
    ''' </summary>
    Private Sub butSalvaFattureAuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSalvaFattureAuto.Click

        If GetFattureAutoChanges() = False Then
            Dim Msg() As String = ("Keine Änderungen in den Fakturierungsaufträgen!" + "|Fakturierungsaufträge speichern").Split("|")
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Se ci sono degli errori di validazione non salva
        If DsFatture1.FattureAuto.HasErrors Then
            ' Shown when any FattureAuto row has an error set; nothing is written.
            Dim Msg() As String = ("Es wurden Fehler in den Fakturierungsaufträgen gefunden - siehe roter Punkt" + vbCrLf + _
                                    "(Womöglich sind keine Rechnungszeilen eingegeben worden oder deren Summe ist gleich Null)" + _
                                     "|Speichere Fakturierungsaufträge").Split("|")
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            ' Any exception from the adapter or from the combo reload is shown with its message.
            SalvaFattureAuto()
            Dim MsgOk() As String = ("Fakturierungsaufträge erfolgreich gespeichert!" + "|Fakturierungsaufträge speichern").Split("|")
            MessageBox.Show(MsgOk(0), MsgOk(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exc As Exception
            Dim MsgErr() As String = {exc.Message, "Speichere Fakturierungsaufträge"}
            MessageBox.Show(MsgErr(0), MsgErr(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Copies the result list to the clipboard, one line per item, each ending in CR LF; an empty
    ''' list is skipped because Clipboard.SetText throws on an empty string.
    ''' </summary>
    Private Sub butCopiaClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCopiaClipboard.Click

        Dim Sb As New StringBuilder
        For Each Row As Object In ListBoxResult.Items
            Sb.Append(Row.ToString + vbCrLf)
        Next
        If Sb.Length > 0 Then
            Clipboard.SetText(Sb.ToString)
            Dim MsgInfo() As String = ("Meldungen wurden in der Zwischenablage kopiert!" + "|Kopiere in Clipboard").Split("|")
            MessageBox.Show(MsgInfo(0), MsgInfo(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' isLoading is set while SalvaFattureAuto rebinds the combo, so the filter and buttons are not
    ''' recomputed mid-reload.
    ''' </summary>
    Private Sub ComboScadenze_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboScadenze.SelectedIndexChanged
        If isLoading Then Exit Sub

        ' Imposta lo stato dei due pulsanti di test
        SetButFattureDirectEnabledState()

    End Sub

    ''' <summary>
    ''' Same guard as the due-date combo.
    ''' </summary>
    Private Sub ComboClienti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboClienti.SelectedIndexChanged
        If isLoading Then Exit Sub

        ' Imposta lo stato dei due pulsanti di test
        SetButFattureDirectEnabledState()

    End Sub

    ''' <summary>
    ''' Index 0 in either combo means no restriction. E.g. a date with client index 0 gives
    ''' "DataEsecuzione = #m/d/yyyy#" and enables both buttons; adding client 7 gives "… AND CliID =
    ''' 7" and disables them. The whole filter is replaced, so the open/closed condition from
    ''' FattureAutoFilter is not kept.
    ''' </summary>
    Private Sub SetButFattureDirectEnabledState()
        ' Imposta lo stato dei due pulsanti di test

        Dim FiltroFatturaAuto As String = ""
        If ComboScadenze.SelectedIndex <> 0 Then
            FiltroFatturaAuto = "DataEsecuzione = #" + CDate(ComboScadenze.Text).ToString("d", ciEnUs) + "#"
        End If
        If ComboClienti.SelectedIndex <> 0 Then
            If FiltroFatturaAuto <> "" Then FiltroFatturaAuto = FiltroFatturaAuto + " AND "
            FiltroFatturaAuto = FiltroFatturaAuto + "CliID = " + CStr(ComboClienti.SelectedValue)
        End If
        FattureAutoBindingSource.Filter = FiltroFatturaAuto

        ' The direct-billing buttons work on one due date across all clients.
        If ComboScadenze.SelectedIndex <> 0 And ComboClienti.SelectedIndex = 0 Then
            butFattureDirectTest.Enabled = True
            butFattureDirectExecute.Enabled = True
        Else
            butFattureDirectTest.Enabled = False
            butFattureDirectExecute.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Both the radio losing and the radio gaining the check raise CheckedChanged, so
    ''' FattureAutoFilter runs twice per switch; it reads only the current state, so both runs give
    ''' the same result.
    ''' </summary>
    Private Sub RadioFattAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioFattAutoChiuse.CheckedChanged, RadioFattAutoAperte.CheckedChanged, RadioFattAutoAll.CheckedChanged
        FattureAutoFilter()
    End Sub

    ''' <summary>
    ''' "Open" orders have FatturaID null or 0 and "closed" ones a FatturaID above 0; "All" has no
    ''' condition. The radio also decides which combo can be used.
    ''' </summary>
    Private Sub FattureAutoFilter()
        Dim FiltroFattAuto As String = ""

        If Me.RadioFattAutoAll.Checked = True Then
            Me.ComboScadenze.Enabled = False
            Me.ComboClienti.Enabled = True
        ElseIf Me.RadioFattAutoAperte.Checked = True Then
            FiltroFattAuto = FiltroFattAuto + "Isnull(FatturaID,0) = 0"
            Me.ComboScadenze.Enabled = True
            Me.ComboClienti.Enabled = False
            ' Resetting the combos raises their SelectedIndexChanged handlers unless isLoading is
            ' set, and those rewrite the filter through SetButFattureDirectEnabledState.
            Me.ComboClienti.SelectedIndex = 0
            Me.ComboScadenze.SelectedIndex = 0
        ElseIf Me.RadioFattAutoChiuse.Checked = True Then
            FiltroFattAuto = FiltroFattAuto + "FatturaID > 0"
            Me.ComboScadenze.Enabled = False
            Me.ComboClienti.Enabled = True
            Me.ComboClienti.SelectedIndex = 0
            Me.ComboScadenze.SelectedIndex = 0
        End If

        ' Must come after the combo resets above, otherwise their handlers' filter would stay in
        ' place.
        FattureAutoBindingSource.Filter = FiltroFattAuto

        ' Aggirona il Caption
        LabListFattAutoCaption.Text = "Liste der Fakturierungsaufträge: " + FattureAutoBindingSource.Count.ToString

    End Sub

    ''' <summary>
    ''' Returns True only when a run may start: at least one selected order is visible, FattureAuto
    ''' has no unsaved changes, the due date fits the last issued invoice and today's date, and a
    ''' large batch has been confirmed.
    ''' </summary>
    Private Function CheckFattureDirect(ByVal isTest As Boolean) As Boolean
        Dim Msg() As String
        Dim MsgBackup() As String = {"", ""}


        ' Commits a pending grid edit, e.g. a ticked Selezionato box, so it shows up in both the
        ' count and GetChanges.
        FattureAutoBindingSource.EndEdit()

        Dim oldFilter As String = FattureAutoBindingSource.Filter
        ' Verifica che ci siano scadenze da fatturare
        If String.IsNullOrEmpty(oldFilter) Then
            ' Adds "Selezionato = True" to the current filter just long enough to count the
            ' selected visible orders; the old filter is restored on both branches.
            FattureAutoBindingSource.Filter = "Selezionato = True"
        Else
            FattureAutoBindingSource.Filter = oldFilter + " AND Selezionato = True"
        End If
        Dim rowCount As Integer = FattureAutoBindingSource.Count
        If rowCount = 0 Then

            Msg = ("Es wurden keine ausgewählten Einträge gefunden: demzufolge können keine Rechnungen generiert werden." + "|Automatische Fakturierung Auswahl").Split("|")
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)

            FattureAutoBindingSource.Filter = oldFilter
            Return False
        Else
            FattureAutoBindingSource.Filter = oldFilter
        End If

        ' Verifica che non ci siano cambiamenti non salvati
        If DsFatture1.FattureAuto.GetChanges IsNot Nothing Then
            Msg = ("Die Liste der Fakturierungsaufträge wurde geändert (Auswahl 'Auszustellen', Fakt.Datum usw)." + vbCrLf + _
                     "Um fortzufahren, müssen Sie die Änderungen zuerst speichern (Fakturierungsaufträge speichern) oder die Daten neu laden." + _
                     "|Automatische Fakturierung ausführen").Split("|")
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Controlla il datam della scadenza: acvvisa se è nel futuro
        If ComboScadenze.SelectedValue IsNot Nothing AndAlso IsDate(ComboScadenze.SelectedValue) Then
            Dim dtScadenza As Date = ComboScadenze.SelectedValue
            ' Controlla la data dell'ultima fattura già emessa
            Dim dtLastFatt As Date = Date.Now.Date
            Try
                Dim CmdRead As New SqlClient.SqlCommand
                CmdRead.Connection = SqlConn
                CmdRead.CommandText = "SELECT TOP 1 ID, Numero, Data FROM Fatture ORDER BY ID DESC"
                SqlConn.Open()
                Dim Rdr As SqlDataReader = CmdRead.ExecuteReader(CommandBehavior.SingleRow)
                Rdr.Read()
                If Rdr.HasRows Then
                    dtLastFatt = Rdr("Data")
                End If
                Rdr.Close()
            Catch exc As Exception
                ' Do nothing
            Finally
                SqlConn.Close()
            End Try

            ' A past date is accepted only if not earlier than the last invoice; if Data holds a
            ' time of day, that same day at midnight counts as earlier and is refused.
            If dtScadenza < Date.Now.Date Then
                ' Scadenza nel passato
                ' Controlla se sia dopo o prima l'ultima fattura emessa
                If dtScadenza >= dtLastFatt Then
                    ' OK La scadenza è successiva all'ultima fattura
                Else
                    Msg = ("Die Rechnungen können nicht mit Datum " + dtScadenza.ToShortDateString + " ausgestellt werden." + vbCrLf + "(Datum letzte Rechnung: " + dtLastFatt.ToShortDateString + ")|Automatische Fakturierung ausführen").Split("|")
                    MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            ElseIf dtScadenza = Date.Now.Date Then
                ' Oggi!
                Dim dtLastFattPlus2Min As Date = dtLastFatt.AddSeconds(rowCount * 2)
                If dtLastFattPlus2Min.Date > dtScadenza Then
                    ' Orario ultima ffatura > orario di oggi in corso
                    Msg = ("Datum/Uhrzeit der letzten Rechnung  " + dtLastFatt.ToString + " verhindert die Auto-Fakturierung mit Datum " + dtScadenza.ToShortDateString + ". Ändern Sie das Fakturierungsdatum und versuchen Sie es nochmals.|Automatische Fakturierung ausführen").Split("|")
                    MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            ElseIf dtScadenza > Date.Now.Date Then
                ' Scadenza nel futuro: accetta solo entro un certo limite in avanti 
                If isTest = False Then

                    ' Fatture Dirette: avvisa di esecuzione rinviata
                    Dim dtLimiteFuturo As Date = Date.Now.AddDays(NumericAutoFattMaxGiorniAnti.Value)
                    If dtScadenza <= dtLimiteFuturo Then
                        Msg = ("Das gewählte Fakturierungsdatum liegt in der Zukunft. Sie können aber trotzdem die Rechnungen ausstellen." + vbCrLf + _
                               "Rechnungen mit Datum " + dtScadenza.ToShortDateString + " fakturieren?" + _
                               "|Automatische Fakturierung ausführen").Split("|")

                        If MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    Else
                        Msg = ("Die Rechnungen können nicht vor dem " + dtLimiteFuturo.ToShortDateString + " ausgestellt werden." + vbCrLf + _
                               "(Dieses Datum kann in den Einstellungen -> Rechnungen ... mit zukünftigem Rechnungsdatum ... geändert werden)|Automatische Fakturierung ausführen").Split("|")
                        MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
            End If

            ' Real runs with more selected orders than AutoFattureCountWarning need a
            ' confirmation; MsgBackup(1) leaves the caption empty.
            If isTest = False AndAlso rowCount > AutoFattureCountWarning Then

                MsgBackup(0) = "wenn Sie jetzt fortfahen, werden " + rowCount.ToString + " neue Rechnungen samt Intrastat und PDF Ausdruck erstellt." + vbCrLf + _
                       "Wir raten Ihnen vor dem Ausführen der Auto-Fakturierung eine Daten-Sicherung (Backup) vorzunehmen." + vbCrLf + _
                       "Wurde die Sicherung ausgeführt?"

                ' Controllo allarme se supera in numero min una certa soglia
                If MessageBox.Show(MsgBackup(0), MsgBackup(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' After CheckFattureDirect(True), opens FattureForm modally in direct-billing test mode for
    ''' the selected due date and order limit, then lists its warnings and blocking messages. A
    ''' blocking message disables the execute button.
    ''' </summary>
    Private Sub butFattureDirectTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFattureDirectTest.Click

        If CheckFattureDirect(True) = False Then Exit Sub

        ' Mostra il nuovo modulo Fatture per la Fatturazione Diretta
        ' Passando la Data della scadenza da fatturare
        Cursor.Current = Cursors.WaitCursor
        ' Refresh paints the progress panel before the modal dialog blocks this form.
        PanelWorkInProgress.Visible = True
        Refresh()
        ' The test button is enabled only with a specific due date selected, so SelectedValue
        ' holds a date here.
        Dim DataScadenza As Date = ComboScadenze.SelectedValue
        Dim FattForm As New FattureForm
        FattForm.isFattDiretta = True
        FattForm.isFattDirettaTestOk = False
        FattForm.FattDirettaDataEsecuzione = DataScadenza
        FattForm.MaxAutoFatture = NumericMaxAutoFatture.Value
        FattForm.ShowDialog()
        PanelWorkInProgress.Visible = False
        Refresh()
        Cursor.Current = Cursors.Default

        ' Mostra i risultati del test
        ListBoxResult.Items.Clear()
        ShowTestResult(FattForm)
        ' Scrolls to the last line so the outcome is visible.
        If ListBoxResult.Items.Count > 0 Then ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
        If FattForm.msgBloccoFattDiretta.Count > 0 Then butFattureDirectExecute.Enabled = False

        Return

    End Sub

    ''' <summary>
    ''' Lists warnings first, then the summary, then the blocking messages, counting as errors only
    ''' those beginning with "! "; e.g. three blocking messages, two starting with "! ", give "…
    ''' insgesamt 2 Fehler!".
    ''' </summary>
    Private Sub ShowTestResult(ByVal FattDir As FattureForm)

        ' Messaggi senza errori
        If FattDir.msgAvvisoFattDiretta.Count > 0 Then
            For Each msg As String In FattDir.msgAvvisoFattDiretta
                ListBoxResult.Items.Add(msg)
            Next
        End If

        ' Mostra il risultato
        Dim ErrNumber As Integer = 0
        ListBoxResult.Items.Add(" ------------------ ZUSAMMENFASSUNG ------------------")
        If FattDir.msgBloccoFattDiretta.Count > 0 Then
            For Each msg As String In FattDir.msgBloccoFattDiretta
                ListBoxResult.Items.Add(msg)
                If msg.StartsWith("! ") Then ErrNumber += 1
            Next
            ListBoxResult.Items.Add(" ------------------ ERGEBNIS ------------------")
            ListBoxResult.Items.Add("! Gescheitert: der Testdurchlauf ergab insgesamt " + ErrNumber.ToString + " Fehler!")
        Else
            ListBoxResult.Items.Add(" ------------------ ERGEBNIS ------------------")
            ListBoxResult.Items.Add("- Erfolg: der Testdurchlauf ergab keine Fehler.")
        End If
    End Sub

End Class
