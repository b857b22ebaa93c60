' Handles the order form's menus and toolbar. The main handler opens a modal dialog and, if it
' returns a customer and a detail table, clears the form's tables, loads that customer, and builds
' a new order header from the customer row. It then copies the dialog's detail rows into the
' order's details and refreshes captions, button state and totals. Two other menu items open the
' supplier-orders form and the settings dialog. The toolbar dispatches to save, edit, delete,
' cancel and row-editing routines by button position.
Imports ControlsDorribex.BelvevikGridFilter, System.Data.SqlClient, ControlsDorribex, System.Drawing

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

    Structure BelvevikMessages
        Dim ErrInOrdini As String
        Dim ErrInOrdiniDetail As String
        Dim ErrInOrdiniDetailCaption As String
        Dim ConfirmRowDel As String
        Dim ConfirmDoCDel As String
        Dim ErrMaxIva As String
        Dim ErrMaxConti As String
    End Structure


    Private Sub MenuOrdineDaView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdineDaView.Click
        Dim NOrdForm As New Ordini.OrdiniStampa
        Dim NewCliID, NewPoolCliID As Integer
        Dim UserID As String
        Dim CliRow, OrdRow, DestRow As DataRow
        Dim DestColNames() As String
        Dim DestColName As String
        Dim i As Int16

        ' Setting -1 first means a dialog closed without choosing a customer leaves a non-positive
        ' id, so the block below is skipped.
        NOrdForm.CustomOrdiniCliID = -1
        NOrdForm.ShowDialog()

        ' Both conditions are needed: a positive customer id and a non-null detail table from the
        ' dialog.
        If NOrdForm.CustomOrdiniCliID > 0 And NOrdForm.CustomOrdiniDetail IsNot Nothing Then
            NewCliID = NOrdForm.CustomOrdiniCliID
            ' A pool customer id of 0 is used both for the GetCliRow lookup and for the stored
            ' PoolCliID.
            NewPoolCliID = 0

            'Cancella tabelle
            ClearOrdiniTables(True)

            CliRow = GetCliRow(NewCliID, NewPoolCliID)

            'inizializza variabili x cliente
            InitCliValues(CliRow)
            SetupControlsEnableState(True)

            'Prende i dati di ordine
            UserID = Environment.UserName
            ' Keeps at most the first 10 characters; for example, a 14-character login becomes its
            ' first 10, and shorter names are unchanged.
            UserID = UserID.Substring(0, System.Math.Min(10, UserID.Length))

            ' Rows.Find relies on the table's primary key. If there is no "VENDITA" row, the combo
            ' keeps its current selection, and CausaleTraspID below takes whatever SelectedValue
            ' is then.
            Dim rowTrasportoVendita As DataRow = DsOrdini1.TabCauTrasp.Rows.Find("VENDITA")
            If rowTrasportoVendita IsNot Nothing Then
                ComboCausaleTrasp.SelectedIndex = _
                    ComboCausaleTrasp.FindString(CStr(rowTrasportoVendita("Desc" & CliForLingua)))
            End If

            OrdRow = DsOrdini1.Ordini.NewRow

            OrdRow("Data") = Date.Now
            OrdRow("CliID") = NewCliID
            OrdRow("Numero") = DBNull.Value
            OrdRow("MagID") = "MAIN"
            OrdRow("BollaID") = DBNull.Value
            OrdRow("ConsegnaData") = DBNull.Value
            OrdRow("ConsegnaNote") = ""

            OrdRow("OperatoreID") = UserID

            OrdRow("CausaleTraspID") = ComboCausaleTrasp.SelectedValue

            OrdRow("Preparato") = False
            OrdRow("Evaso") = False

            DestColNames = New String() {"PagamentoID", "AgenteID", "VettoreID", "Porto", _
                                         "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", _
                                         "SpedTel", "SpedEmail"}

            For i = 0 To DestColNames.Length - 1
                DestColName = DestColNames(i)

                ' Null values and values starting with "pool#" are not copied. For the four
                ' commercial keys a "-" is written instead, while address fields keep the new
                ' row's default. For example, AgenteID "pool#3" becomes "-" and a null SpedTel
                ' stays unset.
                If CliRow(DestColName) IsNot DBNull.Value AndAlso _
                    Not CStr(CliRow(DestColName)).StartsWith("pool#") Then
                    OrdRow(DestColName) = CliRow(DestColName)
                ElseIf DestColName = "PagamentoID" Or DestColName = "AgenteID" Or _
                    DestColName = "VettoreID" Or DestColName = "Porto" Then
                    OrdRow(DestColName) = "-"
                End If
            Next

            OrdRow("PoolCliID") = NewPoolCliID
            OrdRow("RagioneSoc") = CliRow("RagioneSoc")
            ' When insegna layouts are enabled, the stored value joins both parts with ";", as in
            ' insegna;layout.
            If InsegnaLayoutEnabled Then
                OrdRow("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
            Else
                OrdRow("LayoutInsegna") = CurrLayout
            End If

            ' The header is added to the table before the detail rows read OrdRow("ID") as their
            ' OrdineID.
            DsOrdini1.Ordini.Rows.Add(OrdRow)
            OrdRow("TestoDoc") = SetDefaultTestoDocumento(OrdRow("TestoDoc"), "TestoDocDefaultOrdine")
            ShowTestoDoc(OrdRow)

            ' The detail change handlers are detached so the bulk copy does not fire per-cell
            ' events; they are reattached after the loop, and Totali recomputes once at the end.
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged

            For Each row As DataRow In NOrdForm.CustomOrdiniDetail.Rows
                Dim NewDetailRow As DataRow
                NewDetailRow = DsOrdini1.OrdiniDetail.NewRow

                ' Copies by column position starting at 1, skipping column 0. The dialog's table
                ' must have the same column order and at least as many columns.
                For c As Integer = 1 To DsOrdini1.OrdiniDetail.Columns.Count - 1
                    NewDetailRow(c) = row(c)
                Next

                NewDetailRow("OrdineID") = OrdRow("ID")
                ' Copied lines start with no evaded or prepared quantity and are cleared of offer,
                ' supplier-order and stock links.
                NewDetailRow("QEvaso") = 0
                NewDetailRow("QPreparato") = 0

                NewDetailRow("OffDetailID") = 0
                NewDetailRow("OffID") = 0
                NewDetailRow("OrdiniForID") = 0
                NewDetailRow("QtaMagaz") = 0

                DsOrdini1.OrdiniDetail.Rows.Add(NewDetailRow)
            Next

            AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged

            SetupDataGridOrdiniDetailCaption(": " & _
                                             CliRow("RagioneSoc").ToString, _
                                             " - " & CliRow("Localita").ToString, _
                                             " - " & CliRow("Telefono").ToString)
            SetupMainButState(False)
            Totali(True)

            DataGridOrdiniDetail.Focus()
        End If
        ' The dialog is disposed whether or not an order was created.
        NOrdForm.Dispose()
    End Sub

    Private Sub MenuOrdFornitori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdFornitori.Click
        Dim form As OrdFornitoriForm

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        form = New OrdFornitoriForm
        ' The supplier-orders form is opened modeless and is not disposed here.
        form.Show()
    End Sub

    Private Sub MenuImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImpostazioni.Click
        Dim form As Impostazioni.ImpostazioniForm
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        form = New Impostazioni.ImpostazioniForm
        ' Opens the settings dialog directly on its orders tab.
        form.TabControlName = "TabOrdini"
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Dispatch depends on button position, so reordering toolbar buttons changes which action
        ' runs; index 3 and indexes above 10 do nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 : Call Salva()
            Case 1 : Call Edita(sender, e)
            Case 2 : Call Cancella(sender, e)
            Case 4 'ESC
                ' Committing the pending edit first lets GetChanges see it. The confirmation
                ' defaults to No, and answering No leaves the document in edit.
                bmTblMain.EndCurrentEdit()
                If DsOrdini1.OrdiniDetail.GetChanges IsNot Nothing AndAlso _
                    MessageBox.Show("Eingaben gehen verloren, fortfahren?!", "Dokumentänderungen", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = _
                                    Windows.Forms.DialogResult.No Then Exit Sub

                Call SetupControlsEndEdit()

            Case 5 'copia
                Call CopiaRighe()
            Case 6 'incolla
                Call IncollaRighe()
            Case 7
                Call ImportaRigheDaAltriDocumenti()
            Case 8 : Call ComprimiDocumento()
            Case 9
                ' Moves the current detail row by an offset of -1 or +1.
                SpostaRiga(-1)
            Case 10
                SpostaRiga(1)
        End Select
    End Sub
End Class
