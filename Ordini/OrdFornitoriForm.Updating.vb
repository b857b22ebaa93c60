' Builds, loads, saves, deletes and prints supplier orders held in DsOrdiniFor1, where each main
' row in OrdiniFor has its lines in OrdiniForDetail and each line points back to a customer order
' line in OrdiniDetail. A new order starts in ButSelOrdOk_Click, which adds a main row;
' LoadSelectedFornitore then fills it with the supplier's customer lines. Salva saves through
' UpdateOrdini and then prints. Edita and Cancella first call RetriveOrdine to load the lines;
' Cancella then calls DeleteOrdini, which saves through the two-argument UpdateOrdini. Bulk edits
' to the detail table detach its change handlers and attach them again afterwards, and every
' database write shares SqlConn.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports PDFCreator
Imports EmailPdfDoc
Imports ClientiFornitori
Imports Stat
Imports GetPrezzi
Imports SelGenericDoc


Partial Public Class OrdFornitoriForm
    Inherits System.Windows.Forms.Form

#Region " Ricavati da Ordini "

    ''' <summary>
    ''' Returns False only when the detail table holds unsaved changes and the user answers No. No
    ''' is the default button, so pressing Enter keeps the form open. Ending the current edit first
    ''' makes a value still being typed count as a change.
    ''' </summary>
    Private Function Esci() As Boolean
        Esci = True
        If bmTblMain IsNot Nothing Then bmTblMain.EndCurrentEdit()
        If DsOrdiniFor1.OrdiniForDetail.GetChanges IsNot Nothing Then
            Dim msg As String
            Dim cpt As String
            ' Any VarCulture other than "Ita" or "Deu" gets the English text.
            Select Case VarCulture
                Case "Ita"
                    msg = "Le modifiche andranno perse! Continuare?"
                    cpt = "chiudi " & Me.Text
                Case "Deu"
                    msg = "Änderungen gehen verloren, fortfahren?"
                    cpt = Me.Text & " schliessen"
                Case Else
                    msg = "Changes will be lost! Continue?"
                    cpt = "Close " & Me.Text
            End Select
            If MessageBox.Show(msg, cpt, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Esci = False
        End If
    End Function

    ''' <summary>
    ''' Commits or discards the detail row being edited, then saves everything through the overload.
    ''' A row with an empty DescMod is cancelled with a warning, and any exception while reading or
    ''' committing it also cancels the edit.
    ''' </summary>
    Private Function UpdateOrdini() As Boolean

        Try
            If CType(CType(Me.BindingContext(DsOrdiniFor1, "OrdiniForDetail").Current, DataRowView)("DescMod"), String) = "" Then
                Me.BindingContext(DsOrdiniFor1, "OrdiniForDetail").CancelCurrentEdit()
                Dim msgs() As String = New String() {"Die letzte Eingabe wurde nicht bestätigt und ging deshalb verloren!", "Check" & " letzte Eingabe"}
                MessageBox.Show(msgs(0), msgs(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Me.BindingContext(DsOrdiniFor1, "OrdiniForDetail").EndCurrentEdit()
            End If
        Catch ex As Exception
            Me.BindingContext(DsOrdiniFor1, "OrdiniForDetail").CancelCurrentEdit()
        End Try


        '-- ora che ci sono righe distinte, puo essere modificato solamente
        '-- il Main, oppure solamente il dettaglio
        '-- quindi, prima si finisce la modifica nella riga corrente, e poi
        '-- si va a vedere se ci sono modifiche nel dettaglio
        Dim TblOrdiniDetailChanges As DataTable = DsOrdiniFor1.OrdiniForDetail.GetChanges
        ' The changes table is a copy made before saving. The overload reads it to relink customer
        ' lines and update the warehouse, and it is disposed here once that is done.
        UpdateOrdini = UpdateOrdini(Nothing, TblOrdiniDetailChanges)
        If TblOrdiniDetailChanges IsNot Nothing Then TblOrdiniDetailChanges.Dispose()
    End Function

    ''' <summary>
    ''' drDeleted is set only by DeleteOrdini, after the main row is already marked deleted;
    ''' otherwise the current main row is saved. Returns True only after the transaction commits.
    ''' </summary>
    Private Function UpdateOrdini(ByVal drDeleted As DataRow, ByVal TblOrdiniDetailChanges As DataTable) As Boolean

        UpdateOrdini = False
        Me.BindingContext(DsOrdiniFor1, "OrdiniFor").EndCurrentEdit()

        Dim drMain As DataRow
        If drDeleted IsNot Nothing Then
            drMain = drDeleted
        Else
            ' On a delete the passed row is used, because bmTblMain.Current no longer points to
            ' the deleted main row.
            drMain = CType(bmTblMain.Current, DataRowView).Row
            bmTblMain.EndCurrentEdit()
        End If
        If drMain.RowState = DataRowState.Deleted Then
            Dim TblMainChanges As DataTable = DsOrdiniFor1.OrdiniFor.GetChanges(DataRowState.Deleted)
            ' A deleted main row is taken from a GetChanges copy, which must hold exactly one
            ' deleted row. Any other count reports the problem and returns False with nothing
            ' written.
            If TblMainChanges.Rows.Count <> 1 Then
                MsgBox("Assertion failed(UpdateOrdini()): TblMainChanges rows=" & TblMainChanges.Rows.Count.ToString & "  --> exit")
                Exit Function
            Else
                drMain = TblMainChanges.Rows(0)
            End If
        End If

        '--- Preliminariamente, mentre Detail non e completamente definito,
        '--- sono da aggiornare le posizioni di magazzino
        '--- cercando su db il valore di OrdineDetailID
        '--- in base a er.OrdineDetailID originario

        DsOrdiniFor1.OrdiniDetail.Clear()
        ' OrdiniDetail was just cleared, so it now holds only the customer lines this save
        ' touches. An added line loads its customer line and marks it -1, a placeholder for the
        ' new order's ID. A deleted line uses its original OrdineDetailID and resets OrdiniForID
        ' to 0, which unlinks it. Modified lines leave idor at 0 and are skipped.
        If TblOrdiniDetailChanges IsNot Nothing Then
            For Each er As DataRow In TblOrdiniDetailChanges.Rows
                Dim idor As Integer = 0
                If er.RowState = DataRowState.Added Then idor = er("OrdineDetailID")
                'Se e elaborata una riga ordineDetail rimuovendo l'ancoraggio al magazzino
                If er.RowState = DataRowState.Deleted Then
                    If (er.HasVersion(DataRowVersion.Original) AndAlso er("OrdineDetailID", DataRowVersion.Original) IsNot DBNull.Value) Then
                        idor = er("OrdineDetailID", DataRowVersion.Original)
                    End If
                End If
                If idor > 0 Then
                    Me.SqlSelectCommand9.Parameters(0).Value = idor
                    ' Fill appends the selected customer line. FindByID returns Nothing when the
                    ' database has no such row, and the line is then left alone.
                    Me.daOrdiniDetail.Fill(DsOrdiniFor1.OrdiniDetail)
                    Dim ord As DataRow = DsOrdiniFor1.OrdiniDetail.FindByID(idor)
                    If ord IsNot Nothing Then
                        If er.RowState = DataRowState.Added Then ord("OrdiniForID") = -1
                        If er.RowState = DataRowState.Deleted AndAlso er.HasVersion(DataRowVersion.Original) Then ord("OrdiniForID") = 0
                    End If
                End If
            Next
        End If

        '-- Update Ordini Detail changes
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        ' With the line above, these removals stop the detail handlers from firing while adapters
        ' write back IDs and states. They are attached again near the end, whether the save
        ' succeeded or not.
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.RowChanged, AddressOf TblDetail_RowChanged
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.RowDeleted, AddressOf TblDetail_RowDeleted

        SqlConn.Open()
        Dim myTrans As SqlTransaction
        ' One transaction covers every adapter call below, so the order, its lines and the
        ' customer-line links commit or roll back together.
        myTrans = SqlConn.BeginTransaction()
        ' The rows are picked before any update: an inserted row comes back accepted and then
        ' changed by its new ID, and must not be updated again in this save.
        Dim ForAdded() As DataRow = DsOrdiniFor1.OrdiniFor.Select("", "", DataViewRowState.Added)
        Dim DetAdded() As DataRow = DsOrdiniFor1.OrdiniForDetail.Select("", "", DataViewRowState.Added)
        Dim ForModified() As DataRow = DsOrdiniFor1.OrdiniFor.Select("", "", DataViewRowState.ModifiedCurrent)
        Dim DetModified() As DataRow = DsOrdiniFor1.OrdiniForDetail.Select("", "", DataViewRowState.ModifiedCurrent)
        Try

            ' Each command the save runs is enlisted in myTrans, and the connection is opened on
            ' its own transaction.
            Me.SqlInsertCommand1.Transaction = myTrans
            Me.SqlUpdateCommand1.Transaction = myTrans
            Me.SqlDeleteCommand1.Transaction = myTrans

            Me.SqlInsertCommand2.Transaction = myTrans
            Me.SqlUpdateCommand2.Transaction = myTrans
            Me.SqlDeleteCommand2.Transaction = myTrans

            Me.SqlUpdateCommand9.Transaction = myTrans
            ' With automatic acceptance off, rows keep their state during Update, so a rollback
            ' leaves them still pending. They are accepted only after Commit.
            Me.daOrdiniForDetail.AcceptChangesDuringUpdate = False
            Me.daOrdiniFor.AcceptChangesDuringUpdate = False
            '-- Deleted rows
            Me.daOrdiniForDetail.Update(DsOrdiniFor1.OrdiniForDetail.Select("", "", DataViewRowState.Deleted))
            ' Deletes go child before parent: lines first, then the order. Inserts and updates go
            ' parent before child, so the order row exists before its lines are written.
            Me.daOrdiniFor.Update(DsOrdiniFor1.OrdiniFor.Select("", "", DataViewRowState.Deleted))

            '-- Added rows
            Me.daOrdiniFor.Update(ForAdded)
            Me.daOrdiniForDetail.Update(DetAdded)
            '-- ModifiedCurrent rows
            Me.daOrdiniFor.Update(ForModified)
            Me.daOrdiniForDetail.Update(DetModified)


            '--- Righe d'ordine da collegare al nuovo ordine fornitore
            For Each x As DataRow In DsOrdiniFor1.OrdiniDetail.Rows
                ' After the main insert, drMain("ID") holds the saved order's ID. For example, if
                ' the new order gets ID 512, every customer line marked -1 becomes 512, while
                ' unlinked lines keep 0.
                If CInt(x("OrdiniForID")) = -1 Then x("OrdiniForID") = drMain("ID")
            Next
            ' The customer-line links are written inside the same transaction as the order.
            daOrdiniDetail.Update(DsOrdiniFor1.OrdiniDetail)

            myTrans.Commit()
            ' Changes are accepted only once the commit has succeeded, so a failed save can be
            ' retried with the same pending rows.
            DsOrdiniFor1.OrdiniForDetail.AcceptChanges()
            DsOrdiniFor1.OrdiniFor.AcceptChanges()
            UpdateOrdini = True
        Catch exc As Exception
            ' Rolls back every write made by this save, including already-executed deletes and
            ' inserts.
            myTrans.Rollback()
            ' Rows inserted before the failure are marked added again, so a retry saves them.
            For Each rows() As DataRow In New DataRow()() {ForAdded, DetAdded}
                For Each r As DataRow In rows
                    If r.RowState = DataRowState.Modified Then r.AcceptChanges() : r.SetAdded()
                Next
            Next
            ' The function keeps False, so the warehouse and supplier-list steps below are
            ' skipped.
            MsgBox("Save Ordini:" & vbCrLf & exc.Message)
        Finally
            ' The connection is closed on every path, success or failure.
            myTrans.Dispose()
            SqlConn.Close()
        End Try

        '-- Update Magazzino
        If UpdateOrdini AndAlso Cfg.ReadCfg("MagActive") = "1" Then
            ' Runs only after a committed save with the MagActive setting at "1". Each changed
            ' line updates the QOrdFor warehouse field outside the transaction, so a warehouse
            ' error does not undo the saved order. Each error is shown and the loop goes on.
            If TblOrdiniDetailChanges IsNot Nothing Then
                Dim O As New UpdateMagaz.UpdateMagaz
                O.ConnStr = SqlConn.ConnectionString
                O.MagFieldToUpdate = "QOrdFor"
                For Each er As DataRow In TblOrdiniDetailChanges.Rows
                    O.UpdateMag(er)
                    Dim errmsg As String = O.ErrMsg
                    If errmsg <> "" Then
                        MessageBox.Show("es sind Fehler in der Lagernachtragung aufgetreten (siehe folgende Liste)" & vbCrLf & "Wenn nötig, eine manuelle Lagernachtragung vornehmen" & errmsg, "Lagernachtragung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If
        End If

        '-- Rimuove il fornitore dalla lista di sx
        If UpdateOrdini AndAlso Not Me.IsInEditMode Then
            ' After a new order (not edit mode), today's date is stored as OrdForDataUltimoOrd.
            ' The saved supplier is then removed from the list; index 0 is never removed.
            ' IsSelectNextFor is set only when more than two items remain.
            Cfg.WriteCfg("OrdForDataUltimoOrd", Date.Now.ToShortDateString)
            If Me.ListBoxFornitori.SelectedIndex > 0 Then
                Me.ListBoxFornitori.Items.RemoveAt(Me.ListBoxFornitori.SelectedIndex)
                If Me.ListBoxFornitori.Items.Count > 2 Then
                    Me.IsSelectNextFor = True
                End If
            End If
        End If


        ' Restores the four handlers removed before the save.
        AddHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsOrdiniFor1.OrdiniForDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsOrdiniFor1.OrdiniForDetail.RowDeleted, AddressOf TblDetail_RowDeleted

    End Function

    ''' <summary>
    ''' Asks for confirmation with the text and caption split at "|" from BelvevikMsg.ConfirmDoCDel.
    ''' It then marks all lines and the main row deleted and saves through UpdateOrdini. Returns
    ''' False if the list is empty, the user answers No, or TblsError reports an error.
    ''' </summary>
    Private Function DeleteOrdini() As Boolean
        Dim drMain As DataRow
        Dim TblDetail As DataTable

        If DataViewOrdiniFor.Count > 0 Then
            drMain = CType(bmTblMain.Current, DataRowView).Row

            Dim msgs() As String = BelvevikMsg.ConfirmDoCDel.Split("|")
            msgs(0) = (labDocTipo.Text & ": " & drMain("ID").ToString & " - " & CDate(drMain("Data")).ToShortDateString & " - ") + drMain("RagioneSoc") + vbCrLf + vbCrLf + msgs(0)
            msgs(1) = labDocTipo.Text & " " + msgs(1)
            If MessageBox.Show(msgs(0), msgs(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ' RowDeleted is detached so its per-row logic does not run for each line of the
                ' bulk delete.
                RemoveHandler DsOrdiniFor1.OrdiniForDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                ' RetriveOrdine's True branch cleared the table and loaded only this order's
                ' lines, so every row here belongs to drMain.
                For Each rowDet As DataRow In DsOrdiniFor1.OrdiniForDetail.Rows
                    rowDet.Delete()
                Next
                AddHandler DsOrdiniFor1.OrdiniForDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                ' The copy is taken after the lines are deleted but before the main row, so it
                ' holds the deleted lines that UpdateOrdini uses to unlink customer lines.
                TblDetail = DsOrdiniFor1.OrdiniForDetail.GetChanges
                drMain.Delete()
                If TblsError() Then
                    MsgBox("Error while deleting")
                    Exit Function
                End If
                ' drMain is already deleted here; passing it directly lets the overload save it
                ' without reading bmTblMain.Current.
                DeleteOrdini = UpdateOrdini(drMain, TblDetail)
                If TblDetail IsNot Nothing Then TblDetail.Dispose()

            End If
        End If
    End Function

    ''' <summary>
    ''' Both branches load the order's lines by adding a WHERE clause to SqlSelectCommand6 and then
    ''' restoring the original text, so later fills start from the base query. For example, ID 512
    ''' appends " WHERE (OrdineForID = 512)". Only the editable branch returns True.
    ''' </summary>
    Private Function RetriveOrdine() As Boolean
        Dim strCmd As String

        RetriveOrdine = False
        Dim drMain As DataRow = CType(bmTblMain.Current, DataRowView).Row

        Dim drFor As DataRow
        ' ToolBarButton3 (delete) is disabled for a fulfilled (Evaso) order: its lines are only
        ' shown, with Save off, and False keeps Edita and Cancella from editing or deleting it.
        If Not ToolBarButton3.Enabled Then
            '-- Edita/cancella la riga -> riempie la tabella dettaglio
            '-- In pratica duplica la query riempimento detail
            strCmd = Me.SqlSelectCommand6.CommandText
            With Me.SqlSelectCommand6
                .CommandText = .CommandText & " WHERE (OrdineForID = " & CInt(drMain("ID")).ToString & ")"
                Try
                    ' This branch does not clear the table first, and a failed fill is only
                    ' reported.
                    Me.daOrdiniForDetail.Fill(DsOrdiniFor1.OrdiniForDetail)
                Catch exc As Exception
                    MsgBox(exc.Message)
                End Try
            End With
            Me.SqlSelectCommand6.CommandText = strCmd
            ' Save stays off because the order can only be viewed.
            Me.ToolBarButton1.Enabled = False 'Salva
        Else
            '-- Aggiunge: da qui passa solo se usato il tasto Nuova riga
            '-- in principio dell'edit del Main -> riempie la tabella main
            ShowTestoDoc(drMain)
            DsOrdiniFor1.Fornitori.Clear()
            drFor = GetForRow(drMain("ForID"))
            InitForValues(drFor)


            Me.DataGridOrdiniForDetail.Enabled = True

            '-- Qui accede con Nuova e con Fornitori -> Carica tutte le
            '-- righe con lo stesso ID
            strCmd = Me.SqlSelectCommand6.CommandText
            ' Clearing first leaves only this order's lines, which is what DeleteOrdini relies on.
            DsOrdiniFor1.OrdiniForDetail.Clear()

            With Me.SqlSelectCommand6
                .CommandText = .CommandText & " WHERE (OrdineForID = " & CInt(drMain("ID")).ToString & ")"
                Me.daOrdiniForDetail.Fill(DsOrdiniFor1.OrdiniForDetail)
            End With
            Me.SqlSelectCommand6.CommandText = strCmd

            Dim strDoc As String = ""
            ' "Esp" and "Fra" reuse the Italian word. Any other value leaves strDoc empty, so the
            ' caption starts with "(".
            Select Case CliForLingua
                Case "Deu"
                    strDoc = " Lieferantenbestellung "
                Case "Ita"
                    strDoc = " ordine fornitore "
                Case "Eng"
                    strDoc = " supplier order "
                Case "Esp"
                    strDoc = " ordine fornitore "
                Case "Fra"
                    strDoc = " ordine fornitore "
            End Select

            With Me.DataGridOrdiniForDetail
                ' For "Eng" and ID 512 this gives " supplier order (512) ", then the short date
                ' and the company name.
                .CaptionText = (strDoc + "(" + drMain("ID").ToString + ") " & CDate(drMain.Item("data")).ToShortDateString + " ") + drMain.Item("RagioneSoc")
                .Focus()
            End With

            RetriveOrdine = True

        End If

    End Function

    Private Sub ContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuOrdini.Popup
        ' The menu is rebuilt on each popup, so its two items never pile up.
        Me.ContextMenuOrdini.MenuItems.Clear()
        ContextMenuOrdini.MenuItems.Add("Bestellung anzeigen", AddressOf Edita)
        ContextMenuOrdini.MenuItems.Add("Bestellung löschen", AddressOf Cancella)
    End Sub

    ''' <summary>
    ''' Printing happens only after a successful save. The print form gets merged copies of both
    ''' tables and prints the current order by the ID it holds after the save.
    ''' </summary>
    Private Sub Salva()
        If TblsError() Then Exit Sub
        If UpdateOrdini() Then
            Dim drMain As DataRow = CType(bmTblMain.Current, DataRowView).Row
            Dim StmpOrd As New OrdFornitoriStampa
            StmpOrd.DsOrdiniFor1.Merge(DsOrdiniFor1.OrdiniFor)
            StmpOrd.DsOrdiniFor1.Merge(DsOrdiniFor1.OrdiniForDetail)
            StmpOrd.PrintDirect(drMain("ID"))
            SetupControlsEndEdit()
        End If
    End Sub

    Private Sub Edita(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            ' A fulfilled order makes RetriveOrdine return False, so it only shows its lines and
            ' edit mode is not entered.
            If RetriveOrdine() Then
                Me.IsInEditInputMode = True
                SetupControlsEnableState(True)
            End If
        End If
    End Sub

#End Region


#Region " Specific to Purchase Orders "


    Private Sub Cancella(ByVal sender As Object, ByVal e As System.EventArgs)

        If bmTblMain.Count > 0 Then
            ' The lines must be loaded before DeleteOrdini so all of them get deleted. A fulfilled
            ' order returns False and is never deleted.
            If RetriveOrdine() Then
                Me.IsInEditInputMode = True
                DeleteOrdini()
                ' Under Mono the grid can keep a deleted last row as its current row (its next focus then
                ' fails); bound again, it starts from its first row. Under .NET this never holds.
                If DataGridOrdiniFor.CurrentRowIndex >= bmTblMain.Count Then DataGridOrdiniFor.SetDataBinding(DataViewOrdiniFor, "")
                ' Runs whether or not the user confirmed the delete.
                SetupControlsEndEdit()
            End If
        End If

    End Sub

    ''' <summary>
    ''' List items start with the supplier ID followed by a space, and the text before the first
    ''' space is converted to Integer; for example, "37 ..." gives 37. Index 0 or no selection opens
    ''' the selection dialog, and a resulting ID of 0 or less does nothing.
    ''' </summary>
    Private Sub ButSelOrdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSelOrdOk.Click
        '-- Selected forn can be Ueberall!!!
        '-- Select given For, otherwise open the selection Form
        Dim selForID As Integer = 0

        If ListBoxFornitori.SelectedIndex > 0 Then
            selForID = CType(ListBoxFornitori.SelectedItem, String).Substring(0, CType(ListBoxFornitori.SelectedItem, String).IndexOf(" "))
        Else
            Cursor.Current = Cursors.WaitCursor
            Dim CliForForm As New CliForQuery.CliForQ1("Elriren")
            CliForForm.CliForTyp = "Fornitori"
            CliForForm.ShowDialog()
            selForID = CliForForm.CliForID
        End If

        If selForID > 0 Then

            ClearOrdiniTables(True)
            Dim drFor As DataRow = GetForRow(selForID)
            InitForValues(drFor)

            '-- Add a new row in main
            Dim UserLogin As String = System.Environment.UserName
            ' The operator code keeps at most ten characters: "ABCDEFGHIJKL" becomes "ABCDEFGHIJ",
            ' and shorter names stay whole.
            Dim op As String = UserLogin.Substring(0, System.Math.Min(10, UserLogin.Length))
            Dim myNewRow As DataRow = DsOrdiniFor1.OrdiniFor.NewRow
            With myNewRow
                .Item("Data") = Date.Now
                .Item("ForID") = selForID
                .Item("Numero") = System.DBNull.Value
                .Item("MagID") = "MAIN"
                .Item("ConsegnaData") = System.DBNull.Value
                .Item("ConsegnaNote") = System.DBNull.Value
                .Item("OperatoreID") = op
                .Item("Inviato") = False
                .Item("Evaso") = False
                ' Each listed field is copied from the supplier. If PagamentoID is null there, "-"
                ' is used.
                Dim A() As String = New String() {"PagamentoID"}
                For i As Short = 0 To A.Length - 1
                    If drFor(A(i)) IsNot DBNull.Value Then
                        .Item(A(i)) = drFor(A(i))
                    ElseIf A(i) = "PagamentoID" Then
                        .Item(A(i)) = "-"
                    End If
                Next
                .Item("RagioneSoc") = drFor("RagioneSoc")
                .Item("LayoutInsegna") = "woodcarvings"
            End With
            ' LoadSelectedFornitore reads the order from bmTblMain.Current, so it relies on this
            ' new row being current there.
            DsOrdiniFor1.OrdiniFor.Rows.Add(myNewRow)
            SetupDataGridOrdiniForDetailCaption(": " + (drFor("RagioneSoc").ToString), " - " + (drFor("Localita").ToString), " - " + (drFor("Telefono").ToString))

            Me.IsNewInputMode = True
            SetupControlsEnableState(True)
            SetupMainButState(False)

            LoadSelectedFornitore()
            DataGridOrdiniForDetail.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Fills the new order with the supplier's customer lines from the chosen date range, each
    ''' priced from the price list. Checking both boxes appends " AND (OrdiniForID = 0) AND (QEvaso
    ''' &lt; Quantita) ORDER BY OrdineData, ID". OrdiniForID = 0 matches lines not yet linked, the
    ''' same value UpdateOrdini writes when it unlinks a line.
    ''' </summary>
    Private Sub LoadSelectedFornitore()
        Dim SelOrdCliCmd As String
        Dim strTmp As String

        Cursor.Current = Cursors.WaitCursor
        DataGridOrdiniForDetail.Enabled = True

        strTmp = ""
        If CheckOrdForEscludiTrasmessi.Checked Then strTmp = strTmp & " AND (OrdiniForID = 0)"
        If RadioPosizAperte.Checked Then strTmp = strTmp & " AND (QEvaso < Quantita)"
        strTmp = strTmp & " ORDER BY OrdineData, ID"

        DsOrdiniFor1.SelOrdFornitori.Clear()

        Dim drMain As DataRow = CType(bmTblMain.Current, DataRowView).Row
        With Me.SqlSelectCommand8
            .Parameters("@ForID").Value = drMain("ForID")
            ' Dates are rebuilt from year, month and day to drop the time, and the end date gets
            ' 23:59:59. A range from the 5th to the 7th therefore covers the 5th from midnight
            ' through the whole of the 7th.
            .Parameters("@DataDa").Value = CDate(DateTimeOrdCliDa.Value.Year & "/" & DateTimeOrdCliDa.Value.Month & "/" & DateTimeOrdCliDa.Value.Day)
            .Parameters("@DataA").Value = CDate(DateTimeOrdCliA.Value.Year & "/" & DateTimeOrdCliA.Value.Month & "/" & DateTimeOrdCliA.Value.Day & " 23:59:59")
            SelOrdCliCmd = .CommandText
            .CommandText = .CommandText + strTmp
            Me.daSelOrdFornitori.Fill(DsOrdiniFor1.SelOrdFornitori)
            .CommandText = SelOrdCliCmd
        End With


        ' Only the change handlers are detached here, since this loop adds rows and deletes none.
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        RemoveHandler DsOrdiniFor1.OrdiniForDetail.RowChanged, AddressOf TblDetail_RowChanged

        Dim drSelOrdFor As DataRowView
        For Each drSelOrdFor In DsOrdiniFor1.SelOrdFornitori.DefaultView
            ' A price lookup runs for each customer line. PrezzoA1 is used when CheckPrezziA1 is
            ' checked. A lookup message is shown, and the line is still added with whatever price
            ' came back.
            Dim GetP As New GetPrezzi.GetPrezzi
            Dim Pr As Decimal
            GetP.ConnStr = SqlConn.ConnectionString
            GetP.PrezziKeys.CodControl = drSelOrdFor("CodControl").ToString
            GetP.PrezziKeys.TabID = CliForListino
            GetP.PrezziKeys.ModID = drSelOrdFor("ModID").ToString
            GetP.PrezziKeys.MisID = drSelOrdFor("MisID").ToString
            GetP.PrezziKeys.ColID = drSelOrdFor("ColID").ToString
            GetP.ChkZeroInSammel = True
            GetP.ChkPrezzoAnno = "Prezzo"
            If CheckPrezziA1.Checked Then GetP.ChkPrezzoAnno = "PrezzoA1"
            GetP.ChkCompoInAllMisure = CompoInAllMisure
            GetP.Prezzi()
            If GetP.GPMessage <> "" Then MessageBox.Show(drSelOrdFor("Desc" & CliForLingua) + ":" + vbCrLf + GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If CheckPrezziA1.Checked Then
                Pr = GetP.PrezziImporti.PrezzoA1
            Else
                Pr = GetP.PrezziImporti.Prezzo
            End If
            Dim ItemCode As String = drSelOrdFor("CodControl")

            '-- Get the magazzino
            Dim qta As Object = DBNull.Value
            ' Stock is read only when MagActive is on and the item code is warehouse-managed;
            ' otherwise QtaMagaz stays DBNull.
            If MagActive AndAlso (New Config.CodControl(ItemCode)).GestMagazzino Then
                Dim Key() As String = New String() {drSelOrdFor("ModID"), drSelOrdFor("MisID"), drSelOrdFor("ColID")}
                qta = GetQtaMagazzino(Key)
            End If

            Dim newRow As DataRow = DsOrdiniFor1.OrdiniForDetail.NewRow
            With newRow
                .Item("OrdineForID") = drMain("ID")
                .Item("ModID") = drSelOrdFor("ModID")
                .Item("MisID") = drSelOrdFor("MisID")
                .Item("ColID") = drSelOrdFor("ColID")
                .Item("Gruppo") = drSelOrdFor("Gruppo")

                .Item("DescMod") = drSelOrdFor("Desc" & CliForLingua)
                .Item("DescMis") = drSelOrdFor("MisCm")
                .Item("DescCol") = drSelOrdFor("Col" & CliForLingua)

                .Item("Quantita") = drSelOrdFor("Quantita")
                .Item("Prezzo") = Pr
                .Item("Importo") = drSelOrdFor("Importo")
                ' Importo is copied unless the looked-up price differs from the customer line's
                ' price. In that case it is recomputed: price 12.50 times quantity 4 gives 50.00.
                If CType(.Item("Prezzo"), Decimal) <> CType(drSelOrdFor.Item("Prezzo"), Decimal) Then
                    .Item("Importo") = newRow.Item("Prezzo") * newRow.Item("Quantita")
                End If
                .Item("Note") = drSelOrdFor("Note")
                .Item("Sconto") = 0
                .Item("CliID") = drSelOrdFor("CliID")
                .Item("QEvaso") = 0
                .Item("CodControl") = ItemCode
                .Item("ForModID") = drSelOrdFor("ForModID")
                .Item("ForMisID") = drSelOrdFor("ForMisID")
                .Item("OrdineID") = drSelOrdFor("OrdineID")
                .Item("OrdineData") = drSelOrdFor("OrdineData")
                ' This link back to the customer line is what UpdateOrdini reads to mark it -1 on
                ' save.
                .Item("OrdineDetailID") = drSelOrdFor("ID")
                .Item("QtaMagaz") = qta
            End With

            DsOrdiniFor1.OrdiniForDetail.Rows.Add(newRow)
            If MagActive AndAlso (New Config.CodControl(ItemCode)).GestMagazzino Then
                ' ImaIdx is set after Add, from the ordered quantity and the stock read above.
                newRow("ImaIdx") = GetSemaforoMagaz(newRow("Quantita"), newRow("QtaMagaz"))
            End If
        Next
        AddHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsOrdiniFor1.OrdiniForDetail.RowChanged, AddressOf TblDetail_RowChanged

        If Me.BindingContext(DsOrdiniFor1, "OrdiniForDetail").Count > 0 Then
            ' Save is enabled only if at least one line was loaded.
            ToolBarButton1.Enabled = True
        End If

        ' Totals are recomputed, and the selection group is disabled so the same order is not
        ' filled twice.
        Totali(True, Nothing)
        GroupSelOrdiniCli.Enabled = False
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ListBoxFornitori_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxFornitori.SelectedIndexChanged
        ' Any selection change, including back to index 0, enables the OK button.
        ButSelOrdOk.Enabled = True
    End Sub

    Private Sub CheckOrdForDataUltimoOrd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOrdForDataUltimoOrd.CheckedChanged
        ' Either change of the check box resets the start date to OrdForDataUltimoOrd.
        DateTimeOrdCliDa.Value = OrdForDataUltimoOrd
    End Sub

#End Region

End Class
