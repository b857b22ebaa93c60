' Backs the billing-plan tab and the generated-orders tab of the form. The plan grid and the
' detail grid work as master and detail: a plan row is keyed by CliID plus ContrattoID, and
' clicking its image cell filters the detail grid to that pair and enables it. Moving to another
' cell in the plan grid disables the detail grid again. Deleting a plan first counts its matching
' FattureAuto orders on the server, then removes orders, detail lines and the plan row only from
' the dataset; a separate save persists them. The isLoading and isDeleting flags make
' CurrentCellChanged return early while the grids are being rebuilt or rows deleted.
Imports System.Data.SqlClient
Partial Public Class FattureAutoForm
  Inherits System.Windows.Forms.Form

  'dirty!
  Private Sub DataGridVPianoDetail_CellValidating(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
      Handles DataGridVPianoDetail.CellValidating

    ' Only the article-code column is checked. The typed code is upper-cased before it is compared
    ' with the stored ModID, so retyping the stored code in lower case is not treated as a change
    ' and does not trigger a new lookup.
    If e.ColumnIndex = ARTCODCOLIDX Then
      Dim currGRow As DataGridViewRow = DataGridVPianoDetail.Rows(e.RowIndex)
      Dim currPianoDetailRowView As DataRowView = CType(bmTblDetail.Current, DataRowView)
      Dim NewModID As Object = e.FormattedValue
      If NewModID IsNot DBNull.Value Then NewModID = CStr(NewModID).ToUpper()
      If (currPianoDetailRowView("ModID") Is DBNull.Value) OrElse _
          (NewModID <> currPianoDetailRowView("ModID")) Then
        ' GetModData returns an empty string when the code is accepted and an error text
        ' otherwise; it also receives the grid row being edited.
        Dim mErrMsg As String = GetModData(NewModID, currGRow)
        ' An empty code skips the dialog, so a cell can be cleared without an error.
        If (mErrMsg <> "") And (NewModID <> "") Then
          Dim w As String() = {mErrMsg, "Fakturierungsplan"}
          Dim scelta As DialogResult = MessageBox.Show _
            (w(0), w(1), MessageBoxButtons.OKCancel, _
             MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
          ' Cancel reverts the cell to its previous value; OK sets e.Cancel, which keeps focus in
          ' the cell so the user can correct the code.
          If scelta = DialogResult.Cancel Then
            DataGridVPianoDetail.CancelEdit()
          Else
            e.Cancel = True
          End If
          Exit Sub
        End If
      End If
    End If
  End Sub

  'dirty!
  Private Sub DataGridVPianoDetail_CellValidated(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
      Handles DataGridVPianoDetail.CellValidated
    Dim colindex As Integer = e.ColumnIndex
    Select Case colindex
      Case ARTCODCOLIDX
        Dim currGRow As DataGridViewRow = DataGridVPianoDetail.Rows(e.RowIndex)
        ' The value is only upper-cased for display after validation has passed; DBNull is left as
        ' is because CStr would fail on it.
        If currGRow.Cells(colindex).Value IsNot DBNull.Value Then
          currGRow.Cells(colindex).Value = (CStr(currGRow.Cells(colindex).Value).ToUpper())
        End If
    End Select
  End Sub

  ''' <summary>
  ''' An attached DataError handler, even an empty one, stops the grid from showing its default
  ''' error dialog for the detail grid.
  ''' </summary>
  Private Sub DataGridVPianoDetail_DataError(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
      Handles DataGridVPianoDetail.DataError
  End Sub

  Private Sub DataGridVPianoDetail_EnabledChanged(ByVal sender As Object, _
      ByVal e As EventArgs) Handles DataGridVPianoDetail.EnabledChanged
    ' The grid is disabled whenever the current plan row is not ready for detail entry; the gray
    ' text and hidden caption show that state.
    If DataGridVPianoDetail.Enabled Then
      DataGridVPianoDetail.DefaultCellStyle.ForeColor = Color.Black
      labDataGridPianoDetail.Visible = True
    Else
      DataGridVPianoDetail.DefaultCellStyle.ForeColor = Color.Gray
      labDataGridPianoDetail.Visible = False
    End If
  End Sub

  Private Sub DataGridVPianoFatt_DataError(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
      Handles DataGridVPianoFatt.DataError
    Dim mrow As DataRow = Nothing
    Dim w As String() = {"Unerlaubter Wert", "Fakturierungsplan"}
    If e.ColumnIndex = 0 Then
      mrow = CType((PianoFatturazioneBindingSource.Current), DataRowView).Row
      If mrow("CliID") IsNot DBNull.Value Then _
          w(0) = "Kundennummer: """ & mrow("CliID") & """ nicht mehr vorhanden (gelöscht)."
      w(0) = ""
    Else
      ' For every column except the first, the grid's own exception message is shown as a warning.
      w(0) = e.Exception.Message
    End If
    If w(0) <> "" Then
      Dim scelta As DialogResult = MessageBox.Show _
        (w(0), w(1), MessageBoxButtons.OK, _
         MessageBoxIcon.Warning)
    End If
  End Sub

  Private Sub DataGridVPianoFatt_CurrentCellChanged(ByVal sender As Object, _
      ByVal e As EventArgs) Handles DataGridVPianoFatt.CurrentCellChanged
    ' Row-key handling is skipped while the grid is being reloaded, while rows are being deleted,
    ' and when there is no current cell.
    If isLoading = False And DataGridVPianoFatt.CurrentCell Is Nothing Then Exit Sub
    If isLoading = True Then Exit Sub
    If isDeleting = True Then Exit Sub
    Dim mrow As DataRow = CType((PianoFatturazioneBindingSource.Current), DataRowView).Row
    CliIDDataGridVComboBoxColumn.ReadOnly = False
    ContrattoIDDataGridViewTextBoxColumn.ReadOnly = False
    Select Case DataGridVPianoFatt.CurrentCell.ColumnIndex
      Case 0 To 1
        'devo controllare che non sia già presente
        'la sola coppia CliID - ContrattoID e renderla ReadOnly
        If (mrow("CliID") IsNot DBNull.Value AndAlso _
            mrow("ContrattoID") IsNot DBNull.Value) Then
          ' A plan's CliID and ContrattoID become read-only once detail lines exist for that pair,
          ' so the plan cannot be re-keyed away from its lines. For example, with CliID 42 and
          ' ContrattoID "42-7" the filter is "CliID = 42 AND ContrattoID = '42-7'", and any match
          ' locks both columns.
          Dim CliContrattoView As New DataView(DsFatture1.PianoFattDetail)
          CliContrattoView.RowFilter = "CliID = " & mrow("CliID") & " " & _
            "AND ContrattoID = '" & mrow("ContrattoID") & "'"
          If CliContrattoView.Count > 0 Then
            CliIDDataGridVComboBoxColumn.ReadOnly = True
            ContrattoIDDataGridViewTextBoxColumn.ReadOnly = True
          End If
        End If
    End Select
    ' A Detached row is a new row that has not been added to the table yet, so the start date is
    ' checked only while a plan is being created.
    If DataGridVPianoFatt.CurrentCell.ColumnIndex = 2 And _
        mrow.RowState = DataRowState.Detached Then
      ChkDataInizio(mrow("DataInizio"))
    End If
    ' With the customer-plus-contract setting, the part of the contract number before the first
    ' "-" is replaced by the customer number. For example, CliID "42" and ContrattoID "17-3" give
    ' "42-3"; an ID without a dash is left unchanged.
    If RadioKundePlusVertrag.Checked Then
      If DataGridVPianoFatt.CurrentCell.ColumnIndex = 1 Then
        If Not ContrattoIDDataGridViewTextBoxColumn.ReadOnly AndAlso _
            mrow("CliID") IsNot DBNull.Value AndAlso _
            mrow("ContrattoID") IsNot DBNull.Value Then
          Dim sCliID As String = mrow("CliID")
          Dim curNewVal As String = mrow("ContrattoID")
          If (curNewVal.IndexOf("-") > -1) AndAlso _
            (curNewVal.Substring(0, curNewVal.IndexOf("-"))) <> sCliID _
              Then
            DataGridVPianoFatt.CurrentCell.Value = (sCliID & curNewVal.Substring(curNewVal.IndexOf("-")))
          End If
        End If
      End If
    ElseIf RadioKundeAlsVertrag.Checked Then
      ' With the customer-as-contract setting, the contract number must equal the customer number.
      ' It is overwritten only while the customer column is still editable, meaning no detail
      ' lines exist yet.
      If DataGridVPianoFatt.CurrentCell.ColumnIndex = 1 Then
        If Not ContrattoIDDataGridViewTextBoxColumn.ReadOnly AndAlso _
            mrow("CliID") IsNot DBNull.Value AndAlso _
            mrow("ContrattoID") IsNot DBNull.Value Then
          Dim sCliID As String = mrow("CliID")
          Dim curNewVal As String = mrow("ContrattoID")
          If Not CliIDDataGridVComboBoxColumn.ReadOnly Then
            If curNewVal <> sCliID Then DataGridVPianoFatt.CurrentCell.Value = sCliID
          End If
        End If
      End If
    End If
    ' Any cell move in the plan grid disables the detail grid until the image cell of a complete
    ' row is clicked again.
    DataGridVPianoDetail.Enabled = False
  End Sub

  Private Sub DataGridVPianoFatt_CellClick(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
      Handles DataGridVPianoFatt.CellClick
    ' The image column opens detail entry only when all four fields the detail rows depend on are
    ' filled in.
    If e.ColumnIndex = IMACOLIDX Then
      Dim currPianoRow As DataRowView = CType((PianoFatturazioneBindingSource.Current), DataRowView)
      If currPianoRow("CliID") IsNot DBNull.Value AndAlso _
          currPianoRow("ContrattoID") IsNot DBNull.Value AndAlso _
          currPianoRow("DataInizio") IsNot DBNull.Value AndAlso _
          currPianoRow("Periodicita") IsNot DBNull.Value Then
        DataGridVPianoDetail.Enabled = True
        CurrCliRow = DsFatture1.Clienti.FindByID(currPianoRow("CliID"))
        ' The default values make each new detail row inherit the plan's key pair and start with
        ' quantity 1, so rows added in the filtered grid stay visible under the filter below.
        DsFatture1.PianoFattDetail.Columns("CliID").DefaultValue = currPianoRow("CliID")
        DsFatture1.PianoFattDetail.Columns("ContrattoID").DefaultValue = currPianoRow("ContrattoID")
        DsFatture1.PianoFattDetail.Columns("Quantita").DefaultValue = 1
        PianoFattDetailBindingSource.Filter = "CliID = " & currPianoRow("CliID") & " " & _
          "AND ContrattoID = '" & currPianoRow("ContrattoID") & "'"
        ' FindByID returns Nothing when the customer no longer exists, and the caption is then
        ' cleared.
        If CurrCliRow IsNot Nothing Then
          labDataGridPianoDetail.Text = (CurrCliRow("ID") & " ") + CurrCliRow("RagioneSoc") + " Rechnungszeilen"
        Else
          labDataGridPianoDetail.Text = ""
        End If
      Else
        ' An incomplete row keeps the detail grid disabled and explains which fields are required.
        DataGridVPianoDetail.Enabled = False
        MessageBox.Show("Kunde, Vertragsnummer, Start Datum und Periodizität sind erfordert", "Rechnungszeilen Eingabe", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If
    End If
  End Sub

  Private Sub SetContentImage(ByVal currRow As DataRow)
    ' Image 1 marks a row that has all four required fields and image 0 marks one that does not.
    If currRow("CliID") IsNot DBNull.Value AndAlso _
        currRow("ContrattoID") IsNot DBNull.Value AndAlso _
        currRow("DataInizio") IsNot DBNull.Value AndAlso _
        currRow("Periodicita") IsNot DBNull.Value Then
      ' The RowChanged handler is detached around the write so that storing the image does not
      ' itself raise TblMain_RowChanged, and it is reattached right after.
      RemoveHandler DsFatture1.PianoFatturazione.RowChanged, AddressOf TblMain_RowChanged
      currRow("ContentImage") = ImageButtons.Images(1)
      AddHandler DsFatture1.PianoFatturazione.RowChanged, AddressOf TblMain_RowChanged
    Else
      RemoveHandler DsFatture1.PianoFatturazione.RowChanged, AddressOf TblMain_RowChanged
      currRow("ContentImage") = ImageButtons.Images(0)
      AddHandler DsFatture1.PianoFatturazione.RowChanged, AddressOf TblMain_RowChanged
      labDataGridPianoDetail.Text = ""
    End If
    ' Refresh repaints the grid so the new image shows at once.
    DataGridVPianoFatt.Refresh()
  End Sub

  Private Sub butSetDefaultImpost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles butSetDefaultImpost.Click
    'dirty
    txbAutoFattScadenze.Text = "1601,1602,1603,1604,1605,1606,1607,1608,1609,1610,1611,1612"
    ' These are the factory defaults; they only fill the controls, and nothing is stored until the
    ' save button is clicked.
    NumericAutoFattGiornoNotifica.Value = 14
    NumericAutoFattGiorniDopoScad.Value = 0
    NumericRidGiorniDataScadenza.Value = 5
    txbAutoFattCaricaPeriodo.Text = "365"
    RadioKundePlusVertrag.Checked = True
    CheckAutoFattEsecuzioneAuto.Checked = True
    CheckAutoFattEsecuzInTest.Checked = False
    CheckAutoFattEsecuzAnticipata.Checked = False
    txbRidRootDirectory.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    NumericAutoFattMaxGiorniAnti.Value = 3
    ' The integer is converted implicitly to the text "90".
    txbRidCaricaPeriodo.Text = 90
  End Sub

  Private Sub butSalvaImpost_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles butSalvaImpost.Click
    Dim mStr As String = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen speichern"
    ' The message and the caption share one string separated by "|"; Split turns it into ss(0) for
    ' the text and ss(1) for the caption.
    Dim ss() As String = mStr.Split(New Char() {CChar("|")})
    Dim boolRes As Boolean
    ' Because the non-short-circuit And is used, every setting is written even after one write
    ' fails; boolRes is True only if each CtlUpdate returned True.
    boolRes = Ctl.CtlUpdate("StrAutoFattScadenze", txbAutoFattScadenze.Text) And _
              Ctl.CtlUpdate("StrAutoFattCaricaPeriodo", txbAutoFattCaricaPeriodo.Text) And _
              Ctl.CtlUpdate("Int32AutoFattGiornoNotifica", NumericAutoFattGiornoNotifica.Value) And _
              Ctl.CtlUpdate("Int32AutoFattGiorniDopoScad", NumericAutoFattGiorniDopoScad.Value) And _
              Ctl.CtlUpdate("Int32RidGiorniDataScadenza", NumericRidGiorniDataScadenza.Value) And _
              Ctl.CtlUpdate("BoolAutoFattEsecuzioneAuto", CheckAutoFattEsecuzioneAuto.Checked) And _
              Ctl.CtlUpdate("BoolAutoFattEsecuzInTest", CheckAutoFattEsecuzInTest.Checked) And _
              Ctl.CtlUpdate("BoolAutoFattSetCliInContratto", RadioKundePlusVertrag.Checked) And _
              Ctl.CtlUpdate("BoolAutoFattEsecuzAnticipata", CheckAutoFattEsecuzAnticipata.Checked) And _
              Ctl.CtlUpdate("Int32AutoFattMaxGiorniAnti", NumericAutoFattMaxGiorniAnti.Value) And _
              Ctl.CtlUpdate("StrRidRootDirectory", txbRidRootDirectory.Text) And _
              Ctl.CtlUpdate("StrRidCaricaPeriodo", txbRidCaricaPeriodo.Text)
    If boolRes Then
      MessageBox.Show(ss(0), ss(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
      ' After a successful save the configuration is read back, so the form runs with the stored
      ' values.
      ReadConfiguration()
      Exit Sub
    End If

    ss(0) = "Es ist ein Fehler beim Speichern der Einstellungen aufgetreten"
    MessageBox.Show(ss(0), ss(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
  End Sub

  Private Sub ContextPiano_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles ContextPiano.Opened
    ' Both items start disabled and are enabled only for rows in the Modified or Unchanged state,
    ' so rows added but not yet saved cannot be deleted or used as a source here.
    VorwTageUebertragenToolStripMenuItem.Enabled = False
    FakturierungsplanLöschenMenuItem.Enabled = False
    If bmTblMain.Count > 0 Then
      Dim drv As DataRowView = CType(bmTblMain.Current, DataRowView)
      If drv.Row.RowState = DataRowState.Modified Or drv.Row.RowState = DataRowState.Unchanged Then FakturierungsplanLöschenMenuItem.Enabled = True
    End If
    ' Copying the warning days to all rows is offered only when there is more than one row,
    ' because with one row there is nothing to copy to.
    If bmTblMain.Count > 1 Then
      Dim drv1 As DataRowView = CType(bmTblMain.Current, DataRowView)
      If drv1.Row.RowState = DataRowState.Modified Or drv1.Row.RowState = DataRowState.Unchanged Then
        If drv1 IsNot Nothing AndAlso drv1("GiorniNotifica") IsNot DBNull.Value Then
          VorwTageUebertragenToolStripMenuItem.Text = "Vorwarnung " & drv1("GiorniNotifica") & " Tage auf alle Zeilen übertragen"
        End If
        VorwTageUebertragenToolStripMenuItem.Enabled = True
      End If
    End If
  End Sub

  Private Sub FakturierungsplanLöschenMenuItem_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles FakturierungsplanLöschenMenuItem.Click
    ' A plan is deleted in two steps: the user confirms, then orders already generated for the
    ' same customer and contract are counted on the server before anything in the dataset is
    ' removed.
    Dim currPianoRow As DataRow = CType(bmTblMain.Current, DataRowView).Row
    Dim w As String() = _
      {"Wenn Sie den Fakturierungsplan des Kunden Nr. " & _
       currPianoRow("CliID") & " löschen, so werden auch alle dazugehörigen " & _
       "Rechnungszeilen und Fakturierungsaufträge gelöscht." & vbCrLf & _
       "Fortfahren?", " Fakturierungsplan Löschen"}
    Dim scelta As DialogResult = MessageBox.Show _
      (w(0), w(1), MessageBoxButtons.YesNo, _
       MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
    If scelta = vbYes Then
      'dirty : iTestRec è un'escamotage perchè l'esistenza di dirozioni nel piano va
      'verificata in Piano e non in Fatture Auto
      Dim iTestRec As Integer = 0
      ' If the count query throws, the error is shown and nothing is deleted.
      Try
        Dim cmd As New SqlCommand()
        cmd.Connection = SqlConn
        ' The count uses parameters for both keys, so the values are not inserted into the SQL
        ' text.
        cmd.CommandText = "SELECT COUNT (*) AS Recnbr FROM FattureAuto " & _
          "WHERE CliID = @CliID " & _
          "AND ContrattoID = @ContrattoID"
        cmd.Parameters.AddWithValue("@CliID", currPianoRow("CliID"))
        cmd.Parameters.AddWithValue("@ContrattoID", currPianoRow("ContrattoID"))
        SqlConn.Open()
        Dim drr As SqlDataReader = cmd.ExecuteReader()
        drr.Read()
        ' HasRows is checked before reading Recnbr; if no row came back, iTestRec stays 0.
        If drr.HasRows Then
          iTestRec = CInt(drr("Recnbr"))
        End If
        drr.Close()
      Catch ex1 As Exception
        MessageBox.Show(ex1.Message, w(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      Finally
        ' The connection is closed in Finally, including when the Catch branch exits the method
        ' early.
        SqlConn.Close()
      End Try
      If iTestRec > 0 Then
        w(0) = "Mit dieser Kunden- und Vertragsnummer wurden " & _
          iTestRec.ToString() & " Fakturierungsaufträge gefunden. " & _
          "Bestätigen Sie auch die Löschung dieser Fakturierungsaufträge?"
        scelta = MessageBox.Show _
        (w(0), w(1), MessageBoxButtons.YesNo, _
         MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        ' Answering No to the second question stops the whole deletion, so the plan and its detail
        ' lines are kept as well.
        If scelta = vbNo Then Exit Sub
        'delete contratto rows in DsFatture.FattureAuto
        Me.FattureAutoTableAdapter.FillByCliIDContrattoID(Me.DsFatture1.FattureAuto, currPianoRow("CliID"), currPianoRow("ContrattoID"))
        For Each currRow As DataRow In DsFatture1.FattureAuto.Rows
          currRow.Delete()
        Next
        isAutoFattToSave = True
      End If

      Dim mView As New DataView(DsFatture1.PianoFattDetail)
      ' The matching rows are first copied into a list, because deleting them while iterating the
      ' filtered DataView would change the view during the loop.
      Dim arrPianoDettDelete As New ArrayList
      mView.RowFilter = "CliID = " & currPianoRow("CliID") & " " & _
        "AND ContrattoID = '" & currPianoRow("ContrattoID") & "'"
      For Each mdrv As DataRowView In mView
        arrPianoDettDelete.Add(mdrv.Row)
      Next

      Try
        ' isDeleting makes CurrentCellChanged return early while the current plan row disappears.
        isDeleting = True
        For Each currRow As DataRow In arrPianoDettDelete
          currRow.Delete()
        Next
        currPianoRow.Delete()
        isDeleting = False
        ' After the plan row is removed, the position-change logic runs again for the row that is
        ' now current, and the detail grid is disabled.
        OnTblMainPostionChanged()
        DataGridVPianoDetail.Enabled = False
      Catch ex As Exception
        ' The flag is reset on failure too; otherwise the plan grid would go on ignoring cell
        ' changes.
        isDeleting = False
        w = New String() {ex.Message, _
                          "Speichere Fakturierungsplan"}
        MessageBox.Show(w(0), w(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

      ' The "unsaved" label appears when the dataset holds pending plan changes.
      If GetPianoFatturazioneChanges() Then
        labPianoFatturazioneDaSalvare.Visible = True
      End If
    End If
  End Sub

  Private Sub VorwTageUebertragenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VorwTageUebertragenToolStripMenuItem.Click
    Dim drv As DataRowView = CType(bmTblMain.Current, DataRowView)
    Dim iGiorniNotificaCurrRow As Integer
    ' A null value in the current row leaves iGiorniNotificaCurrRow at 0, so 0 is then copied to
    ' all rows.
    If drv("GiorniNotifica") IsNot DBNull.Value Then iGiorniNotificaCurrRow = CInt(drv("GiorniNotifica"))
    For Each currRow As DataRow In DsFatture1.PianoFatturazione.Rows
      ' Deleted rows are skipped because reading their fields would throw. Rows that already hold
      ' the value are not written, so they do not change state to Modified.
      If currRow.RowState <> DataRowState.Deleted AndAlso _
          (currRow("GiorniNotifica") Is DBNull.Value OrElse currRow("GiorniNotifica") <> iGiorniNotificaCurrRow) Then
        currRow("GiorniNotifica") = iGiorniNotificaCurrRow
      End If
    Next
  End Sub

  Private Sub ContextPianoDetail_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles ContextPianoDetail.Opened
  End Sub

  Private Sub RechnungszeileLöschenMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RechnungszeileLöschenMenuItem.Click
    Dim currDetailRow As DataRow
    currDetailRow = CType((bmTblDetail.Current), DataRowView).Row
    Dim w As String() = _
        {"Lösche Zeile mit Artikelkodex " & currDetailRow("ModID") & vbCrLf & _
          "Bist du sicher?", _
         "Diese Zeile Löschen"}
    Dim scelta As DialogResult = MessageBox.Show _
        (w(0), w(1), MessageBoxButtons.YesNo, _
         MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
    ' Delete only marks the line, or removes it if it was never saved; the label below then shows
    ' whether any unsaved plan changes remain.
    If scelta = vbYes Then currDetailRow.Delete()
    If GetPianoFatturazioneChanges() Then
      labPianoFatturazioneDaSalvare.Visible = True
    Else
      labPianoFatturazioneDaSalvare.Visible = False
    End If
  End Sub

  Private Sub ContextFattureAuto_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles ContextFattureAuto.Opened
    ' When the first entry of the date combo is selected, the bulk actions (delete all and change
    ' date) are hidden.
    If ComboScadenze.SelectedIndex = 0 Then
      AlleAufträgeLöschenMenuItem.Visible = False
      RechnungsdatumÄndernMenuItem.Visible = False
    Else
      AlleAufträgeLöschenMenuItem.Visible = True
      RechnungsdatumÄndernMenuItem.Visible = True
    End If
  End Sub

  Private Sub AuftragLöschenMenuItem_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles AuftragLöschenMenuItem.Click
    ' An order whose FatturaID is set has already been executed, so deleting it needs an extra
    ' confirmation that defaults to No.
    Dim currFattAutoRow As DataRow = CType((FattureAutoBindingSource.Current), DataRowView).Row
    'dirty
    If currFattAutoRow("FatturaID") IsNot DBNull.Value Then
      Dim mStr As String = _
        "Dieser Fakturierungsauftrag wurde bereits ausgeführt und sollte nicht gelöscht werden." & vbCrLf & _
        "Wollen Sie diesen Auftrag wirklich löschen?|Auftragszeile löschen"
      Dim ss() As String = mStr.Split(New Char() {CChar("|")})
      Dim scelta As DialogResult = MessageBox.Show _
            (ss(0), ss(1), MessageBoxButtons.YesNo, _
             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
      If scelta = vbNo Then Exit Sub
    End If
    Try
      ' The row is only marked deleted in the dataset; the message tells the user that saving the
      ' orders removes it for good.
      currFattAutoRow.Delete()
      Dim mStr As String = _
        "Fakturierung-Auftragszeile entfernt. " & _
        "Klicken Sie auf 'Fakturierungsaufträge speichern' um die Zeile endgültig zu löschen!" & _
        "|Auftragszeile löschen"
      Dim ss() As String = mStr.Split(New Char() {CChar("|")})
      MessageBox.Show(ss(0), ss(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
      'check auto changes
      If GetFattureAutoChanges() Then
        labFattAutoDaSalvare.Visible = True
      Else
        labFattAutoDaSalvare.Visible = False
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub AlleAufträgeLöschenMenuItem_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles AlleAufträgeLöschenMenuItem.Click
    Try
      ' Only the rows visible through the binding source's current filter are deleted, not every
      ' row of the table.
      For Each fExRow As DataRowView In FattureAutoBindingSource
        fExRow.Row.Delete()
      Next
      Dim mStr As String = _
        "Alle sichtbaren Aufträge wurden entfernt.  " & _
        "Klicken Sie auf 'Fakturierungsaufträge speichern' um die entfernten Aufträge endgültig zu löschen!" & _
        "|Alle sichtbaren Fakturierungsaufträge löschen"
      Dim ss() As String = mStr.Split(New Char() {CChar("|")})
      MessageBox.Show(ss(0), ss(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
      'check auto changes
      If GetFattureAutoChanges() Then
        labFattAutoDaSalvare.Visible = True
      Else
        labFattAutoDaSalvare.Visible = False
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub RechnungsdatumÄndernMenuItem_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles RechnungsdatumÄndernMenuItem.Click
    PanelNuovaDataEsecuzione.Visible = True
    ' The picker starts at the date selected in the combo.
    DateTimeNuovaDataEsecuzione.Value = CDate(ComboScadenze.SelectedValue)
  End Sub

  Private Sub butNuovaDataEsecuzioneOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNuovaDataEsecuzioneOk.Click
    ' The new date is rejected if a non-deleted order already has it. On OK the panel stays open
    ' for another choice; on Cancel the method jumps to the final step, which refreshes the label
    ' and closes the panel without changing any date.
    For Each FattAutoRow As dsFatture.FattureAutoRow In DsFatture1.FattureAuto
      If Not FattAutoRow.RowState = DataRowState.Deleted Then
        If FattAutoRow.Item("DataEsecuzione") = DateTimeNuovaDataEsecuzione.Value Then
          Dim mStr As String = _
            "Das gewählte Fakturierungsdatum ist bereits vorhanden. " & _
            "Wähle ein anderes Datum.|Fakturierungsdatum aller Aufträge ändern"
          Dim ss() As String = mStr.Split(New Char() {CChar("|")})
          Dim scelta As DialogResult = MessageBox.Show _
            (ss(0), ss(1), MessageBoxButtons.OKCancel, _
             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
          If scelta = vbCancel Then
            GoTo CheckAutoChanges
          Else
            Exit Sub
          End If
        End If
      End If
    Next
    Try
      For Each fExRow As DataRowView In FattureAutoBindingSource
        Dim FattAutoRow As DataRow = fExRow.Row
        ' Only visible orders without a FatturaID are moved; executed orders keep their date.
        If FattAutoRow.Item("FatturaID") Is DBNull.Value Then
          FattAutoRow.Item("DataEsecuzione") = DateTimeNuovaDataEsecuzione.Value
        End If
      Next
      ' The date list is rebuilt from the changed data while isLoading is set, so handlers that
      ' check the flag ignore the interim selection changes. The new date is then selected by its
      ' short date text.
      isLoading = True
      ComboScadenze.DataSource = Nothing
      Dim sorted As Boolean = True
      LoadComboScadenze(sorted)
      ComboScadenze.DataSource = arrScadenze
      ComboScadenze.SelectedIndex = ComboScadenze.FindString(DateTimeNuovaDataEsecuzione.Value.ToShortDateString)
      isLoading = False
      Dim mStr As String = _
        "Das Fakturierungsdatum aller gewählten Aufträge wurde geändert.  " & _
        "Klicken Sie auf 'Fakturierungsaufträge speichern' um diese Änderung zu übernehmen!" & _
        "|Fakturierungsdatum aller Aufträge ändern"
      Dim ss() As String = mStr.Split(New Char() {CChar("|")})
      MessageBox.Show(ss(0), ss(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try

' Every path except OK on the duplicate-date warning ends here: the unsaved-orders label is
' refreshed and the panel is hidden.
CheckAutoChanges:
    'check auto changes
    If GetFattureAutoChanges() Then
      labFattAutoDaSalvare.Visible = True
    Else
      labFattAutoDaSalvare.Visible = False
    End If
    PanelNuovaDataEsecuzione.Visible = False
  End Sub

  Private Function CheckPianoOK() As Boolean
    ' EndEdit commits the edit in progress first, so errors set while the row is committed are
    ' included in the check.
    PianoFatturazioneBindingSource.EndEdit()
    ' Returns False as soon as any plan row, including a deleted one, carries a row or column
    ' error.
    For Each mpiano As DataRow In DsFatture1.PianoFatturazione.Rows
      If mpiano.HasErrors Then Return False
    Next
    Return True
  End Function

End Class
