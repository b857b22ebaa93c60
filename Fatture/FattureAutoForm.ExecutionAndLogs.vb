' Runs the automatic invoicing for a chosen due date, reloads the automatic invoice data, loads
' and filters a text log, and searches the billing plan grid. An execution makes two passes, each
' in a new modal FattureForm: a test pass, then a real pass only if the test left no blocking
' messages, with both passes' messages collected in ListBoxResult. Afterwards the FattureAuto
' table and the due date combo are rebuilt while isLoading is True. Log lines within the chosen
' date range are kept in FattAutoLog, and FilterLog shows the subset picked by the checked radio
' button.
Partial Public Class FattureAutoForm
    Inherits System.Windows.Forms.Form

    Private Sub butFattureDirectExecute_Click(sender As Object, e As EventArgs) Handles butFattureDirectExecute.Click
        ' Nothing happens unless CheckFattureDirect(False) returns True.
        If CheckFattureDirect(False) Then
            Dim DataFattDiretta As Date = CType(ComboScadenze.SelectedValue, Date)
            ' With the control set to 10, any due date more than 10 days after the current moment
            ' is refused.
            Dim LastAllowedDate As Date = Date.Now.AddDays(CType(NumericAutoFattMaxGiorniAnti.Value, Double))  ' Date corrente + giorni selezionati nel NumericUpDown
            ' A due date that is not in the future skips both the limit check and the
            ' confirmation.
            If DataFattDiretta > Date.Now Then
                ' Le fatture che verranno eseguite appartengono ad un periodo futuro
                If DataFattDiretta > LastAllowedDate Then
                    Dim msg As String() = {"Das Fakturierungsdatum kann nicht mehr als " & NumericAutoFattMaxGiorniAnti.Value.ToString & " Tage über das aktuelle Datum liegen." & vbNewLine _
                                           & "(Siehe Einstellungen in diesem Programm)",
                                           "Automatische Fakturierung ausführen"}
                    MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    ' The default button is No, so pressing Enter cancels the run.
                    Dim msg As String() = {"Achtung: wenn Sie fortfahren, können Sie keine Rechnung vom Datum der letzten Rechnung bis am " & DataFattDiretta.ToShortDateString & " austellen!" & vbNewLine _
                                           & "Fortfahren?",
                                           "Automatische Fakturierung ausführen"}
                    If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End If

            ' Refresh repaints at once, so the wait panel shows before the modal dialog opens on
            ' the same thread.
            Cursor.Current = Cursors.WaitCursor
            PanelWorkInProgress.Visible = True
            Refresh()

            ' With isFattDirettaTestOk False, this first pass is the test run, and ShowTestResult
            ' lists its outcome.
            Dim FatturaForm As New FattureForm

            FatturaForm.isFattDiretta = True
            FatturaForm.isFattDirettaTestOk = False
            FatturaForm.FattDirettaDataEsecuzione = DataFattDiretta
            FatturaForm.MaxAutoFatture = CType(NumericMaxAutoFatture.Value, Int32)
            FatturaForm.ShowDialog()
            ListBoxResult.Items.Clear()
            ShowTestResult(FatturaForm)

            ' The real pass runs only when the test produced no blocking messages, and it uses a
            ' new form with isFattDirettaTestOk True.
            If FatturaForm.msgBloccoFattDiretta.Count = 0 Then
                Dim FatturaForm2 As New FattureForm
                FatturaForm2.isFattDiretta = True
                FatturaForm2.isFattDirettaTestOk = True
                FatturaForm2.FattDirettaDataEsecuzione = DataFattDiretta
                FatturaForm2.MaxAutoFatture = CType(NumericMaxAutoFatture.Value, Int32)
                FatturaForm2.ShowDialog()
                ' If CheckVisualizzaMsgTest is checked, the test messages stay above the real
                ' pass's messages.
                If Not CheckVisualizzaMsgTest.Checked Then ListBoxResult.Items.Clear()
                If FatturaForm2.msgAvvisoFattDiretta.Count > 0 Then
                    For Each Msg As String In FatturaForm2.msgAvvisoFattDiretta
                        ListBoxResult.Items.Add(Msg)
                    Next
                End If
                ' The summary counts only the blocking messages of the real pass.
                If FatturaForm2.msgBloccoFattDiretta.Count > 0 Then
                    ListBoxResult.Items.Add(" ------------------ ZUSAMMENFASSUNG ------------------")
                    ListBoxResult.Items.Add("! Die Ausführung der automatischen Fakturierung ergab insgesamt " & FatturaForm2.msgBloccoFattDiretta.Count.ToString & " Fehler!")
                End If
            End If

            PanelWorkInProgress.Visible = False
            Refresh()
            Cursor.Current = Cursors.Default
            ' Scrolls to the last entry so the summary is visible.
            If ListBoxResult.Items.Count > 0 Then
                ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
            End If

            ' Unlike ReloadDataFattAuto, ComboScadenze keeps its DataSource bound while its list
            ' is rebuilt here.
            isLoading = True
            FattureAutoTableAdapter.FillByMaggDataEsecuz(dsFatture1.FattureAuto, DateTimeDa.Value)
            Dim IsComboScad As Boolean = True ' è combo scadenze
            LoadComboScadenze(IsComboScad)
            isLoading = False

            ' Resets the view to all automatic invoices and the first due date.
            RadioFattAutoAll.Checked = True
            ComboScadenze.SelectedIndex = 0

        End If
    End Sub

    Private Sub butReloadData_Click(sender As Object, e As EventArgs) Handles butReloadData.Click
        ' Solo ricarica fatture Auto i cui dati sono appena stati definitivamente salvati
        ReloadDataFattAuto()

        ' If the radio is already checked, setting Checked again raises no CheckedChanged, so the
        ' filter is called directly.
        If RadioFattAutoAperte.Checked = True Then
            FattureAutoFilter()
        Else
            RadioFattAutoAperte.Checked = True
        End If
        labFattAutoDaSalvare.Visible = False
    End Sub

    ''' <summary>
    ''' Each combo is detached before its array is rebuilt and rebound afterwards, so it shows the
    ''' new contents; isLoading stays True for the whole refill.
    ''' </summary>
    Private Sub ReloadDataFattAuto()

        isLoading = True
        FattureAutoTableAdapter.FillByMaggDataEsecuz(dsFatture1.FattureAuto, Me.DateTimeDa.Value)

        ComboScadenze.DataSource = Nothing
        Dim IsComboScad As Boolean = True ' è combo scadenze
        LoadComboScadenze(IsComboScad)
        ComboScadenze.DataSource = arrScadenze

        ComboNuoveScadenze.DataSource = Nothing
        LoadNuoveScadenze()
        ComboNuoveScadenze.DataSource = arrNuoveScadenze
        isLoading = False
    End Sub

    Private Sub butLoadLogs_Click(sender As Object, e As EventArgs) Handles butLoadLogs.Click
        Cursor.Current = Cursors.WaitCursor
        ' The list is replaced on every load, so a missing file leaves it empty, and FilterLog
        ' then clears the list box.
        FattAutoLog = New Generic.List(Of String)
        If IO.File.Exists(ElrirenLogPath) Then
            Using objReader As New System.IO.StreamReader(ElrirenLogPath)
            Dim LogRecord As String
            ' ReadLine returns Nothing at the end of the file, which ends the loop; empty lines
            ' are skipped.
            Do
                LogRecord = objReader.ReadLine()
                If Not String.IsNullOrEmpty(LogRecord) Then
                    ' The first 19 characters of each line are parsed as the line's timestamp.
                    Dim LogDate As Date = Date.Parse(LogRecord.Substring(0, 19))
                    ' Both bounds are inclusive and are compared with the full picker values, time
                    ' included.
                    If LogDate >= DateTimeProtDa.Value And LogDate <= DateTimeProtA.Value Then FattAutoLog.Add(LogRecord)
                End If
            Loop Until LogRecord Is Nothing
            End Using
        Else
            Dim msg As String() = {"Die Protokolldatei '" & ElrirenLogPath & "' wurde noch nicht angelegt.",
                                   "Protokoll laden"}
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' FilterLog is also called explicitly, because no change event fires if RadioProtAll was
        ' already checked.
        RadioProtAll.Checked = True
        FilterLog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each line is tested against every radio, and each checked radio adds the lines matching its
    ''' ending text or its marker.
    ''' </summary>
    Private Sub FilterLog()
        ListBoxLogs.SuspendLayout()
        ListBoxLogs.Items.Clear()
        For Each LogLine In FattAutoLog
            If RadioProtAll.Checked Then ListBoxLogs.Items.Add(LogLine)
            If RadioProtEmesse.Checked Then
                If LogLine.EndsWith("erzeugt.") Then ListBoxLogs.Items.Add(LogLine)
            End If
            If RadioProtTestate.Checked Then
                If LogLine.EndsWith("ohne Fehler.") Then ListBoxLogs.Items.Add(LogLine)
            End If
            If RadioProtScadEmesse.Checked Then
                If LogLine.EndsWith("AUSFÜHRUNG.") Then ListBoxLogs.Items.Add(LogLine)
            End If
            If RadioProtScadTestate.Checked Then
                If LogLine.EndsWith(" TEST.") Then ListBoxLogs.Items.Add(LogLine)
            End If
            If RadioProtNoPdf.Checked Then
                If LogLine.EndsWith("gescheitert.") Then ListBoxLogs.Items.Add(LogLine)
            End If
            If RadioProtWarnings.Checked Then
                ' Characters 21 and 22 follow the timestamp: "->" marks warnings and "! " marks
                ' errors, the same prefix used for the error summary in ListBoxResult.
                If LogLine.Substring(21, 2) = "->" Then ListBoxLogs.Items.Add(LogLine)
            End If
            If RadioProtErrors.Checked Then
                If LogLine.Substring(21, 2) = "! " Then ListBoxLogs.Items.Add(LogLine)
            End If
        Next
        ListBoxLogs.ResumeLayout()
    End Sub

    Private Sub RadioProtAll_CheckedChanged(sender As Object, e As EventArgs) Handles RadioProtAll.CheckedChanged
        FilterLog()
    End Sub

    ''' <summary>
    ''' This handler serves seven radios, and CheckedChanged fires for the radio that loses its
    ''' check too, so one switch can run FilterLog twice.
    ''' </summary>
    Private Sub RadioProtEmesse_CheckedChanged(sender As Object, e As EventArgs) Handles RadioProtErrors.CheckedChanged, RadioProtScadTestate.CheckedChanged,
                                                                                        RadioProtScadEmesse.CheckedChanged, RadioProtEmesse.CheckedChanged, RadioProtWarnings.CheckedChanged,
                                                                                        RadioProtTestate.CheckedChanged, RadioProtNoPdf.CheckedChanged
        FilterLog()
    End Sub

    Private Sub butAutoFatthelp_Click(sender As Object, e As EventArgs) Handles butAutoFatthelp.Click
        If PanelHelp.Visible Then
            PanelHelp.Visible = False
        Else
            PanelHelp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The browser opens at the current text, and the path changes only when the user confirms with
    ''' OK.
    ''' </summary>
    Private Sub butRidRootDirOk_Click(sender As Object, e As EventArgs) Handles butRidRootDirOk.Click
        FolderBrowserDialog1.SelectedPath = Me.txbRidRootDirectory.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Me.txbRidRootDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub ComboNuoveScadenze_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboNuoveScadenze.SelectedIndexChanged
        ' The creation button is enabled only while a new due date is shown.
        If Not (ComboNuoveScadenze.Text = "") Then butCreaNuoveFattureAuto.Enabled = True Else butCreaNuoveFattureAuto.Enabled = False
    End Sub

    Private Sub txbRicercaCliNum_TextChanged(sender As Object, e As EventArgs) Handles txbRicercaCliNum.TextChanged
        If txbRicercaCliNum.Text.Length >= 1 Then
            Dim CliNum As Decimal
            ' Non-numeric input leaves the previous filter in place; the invariant culture keeps
            ' the filter literal culture-neutral, so "12" becomes "CliID = 12".
            If Decimal.TryParse(txbRicercaCliNum.Text, CliNum) Then
                Me.PianoFatturazioneBindingSource.Filter = "CliID = " & CliNum.ToString(System.Globalization.CultureInfo.InvariantCulture)
                labDataGridPiano.Text = DGPianoCaptionText & ": " & Me.PianoFatturazioneBindingSource.Count.ToString & " von insgesamt " & DGPianoTotalCount.ToString & " Einträge"
            End If
        End If
    End Sub

    Private Sub txbRicercaCliNome_TextChanged(sender As Object, e As EventArgs) Handles txbRicercaCliNome.TextChanged
        ' Fewer than three characters leave the current filter unchanged.
        If txbRicercaCliNome.Text.Length >= 3 Then
            ' Single quotes are doubled so the filter literal stays valid: a'b becomes '%a''b%'.
            Me.PianoFatturazioneBindingSource.Filter = "RagioneSoc like '%" & txbRicercaCliNome.Text.Replace("'", "''") & "%'"
            labDataGridPiano.Text = DGPianoCaptionText & ": " & Me.PianoFatturazioneBindingSource.Count.ToString & " von insgesamt " & DGPianoTotalCount.ToString & " Einträge"
        End If
    End Sub

    Private Sub butAnnRicerca_Click(sender As Object, e As EventArgs) Handles butAnnRicerca.Click
        txbRicercaCliNum.Text = ""
        txbRicercaCliNome.Text = ""
        Me.PianoFatturazioneBindingSource.Filter = ""
        ' With no filter, the caption shows only the total count.
        labDataGridPiano.Text = DGPianoCaptionText & ": " & DGPianoTotalCount.ToString & " Einträge"
    End Sub

    Private Sub txbRicercaCliNum_Enter(sender As Object, e As EventArgs) Handles txbRicercaCliNum.Enter
        ' Clearing the other box raises its TextChanged with empty text, which leaves the filter
        ' unchanged until new input is typed.
        Me.txbRicercaCliNome.Text = ""
    End Sub

    Private Sub txbRicercaCliNome_Enter(sender As Object, e As EventArgs) Handles txbRicercaCliNome.Enter
        Me.txbRicercaCliNum.Text = ""
    End Sub

End Class
