' Handles the detail-row grid of the offer form and the filters of the offer list. The
' CurrentCellChanged handler steers the cursor past cells that must not be edited. It uses
' LastCellColNbr and NextColNbr to keep the direction of travel. The copy, paste, move and import
' routines write into DsOfferte1.OfferteDetail with the TblDetail column handlers detached during
' their bulk writes and reattached after them. The discount, shipping-address, stock and
' text-panel handlers change the current offer or its rows in place. Every filter control ends in
' FilterChanged, which joins OptionFilter, CliFilter and the date range into the filter of
' OfferteBindingSource.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Globalization
Imports Config
Imports Microsoft.VisualBasic
Imports PDFCreator.ComWrapper
Imports ControlsDorribex
Imports CliForQuery
Imports GetPrezzi
Imports EmailPdfDoc
Imports SelGenericDoc


Partial Public Class OfferteForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to the customer selection dialog when CheckCliente_CheckedChanged creates it.
    ''' </summary>
    Private Const PKGNAME As String = "Elriren"
    ''' <summary>
    ''' Index of the last detail column. The navigation rules treat columns 4 to 11 as lying below
    ''' it, and the stock tooltip reads its value from this column.
    ''' </summary>
    Private Const LASTDETAILCOL As Integer = 12

    '------ DIVERSI ------
    '------ FILTER DATA ------
    '------ PER GESTIONE SPOSTAMENTO CELLA ------
    Private LastCellColNbr As Integer
    '------ COPIA/INCOLLA RIGHE ------
    '------ QUERY ------
    '------ LAYOUT GRID ------

    '------ PREZZO OFFERTA...


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''' DATAGRID OFFERTE DETAIL CHANGED ''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DataGridOfferteDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOfferteDetail.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows; then no rule runs and only
        ' LastCellColNbr is refreshed.
        If DataGridOfferteDetail.CurrentRowIndex > -1 Then

            Dim rOf As Integer = DataGridOfferteDetail.CurrentCell.RowNumber
            Dim cOf As Integer = DataGridOfferteDetail.CurrentCell.ColumnNumber

            ' NextColNbr is the step used whenever a column is skipped. Moving from column 6 to 7
            ' gives 1, so column 7 is passed over to 8. Coming back from 8 to 7 gives -1 and lands
            ' on 6. Staying in the same column flips the previous sign.
            If LastCellColNbr > cOf Then
                NextColNbr = -1
            ElseIf LastCellColNbr = cOf Then
                If NextColNbr > 0 Then
                    NextColNbr = -1
                Else
                    NextColNbr = 1
                End If
            ElseIf LastCellColNbr < cOf Then
                NextColNbr = 1
            End If

            If cOf = 1 Or cOf = 2 Then
                If DataGridOfferteDetail.Item(rOf, cOf) IsNot DBNull.Value Then
                    If DataGridOfferteDetail.Item(rOf, cOf) = "-" Then
                        ' Setting CurrentCell raises CurrentCellChanged again, so the new cell
                        ' goes through the same rules and that nested call records LastCellColNbr.
                        ' This is why the Exit Sub paths can skip the last line.
                        DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, DataGridOfferteDetail.CurrentCell.ColumnNumber + NextColNbr)
                        Exit Sub
                    End If
                End If
            End If

            If cOf > 2 Then
                ' No column past 2 can be entered until columns 0, 1 and 2 of the row all hold
                ' values; otherwise the cursor is sent back to column 0.
                If DataGridOfferteDetail.Item(rOf, 0) Is DBNull.Value _
                Or DataGridOfferteDetail.Item(rOf, 1) Is DBNull.Value _
                Or DataGridOfferteDetail.Item(rOf, 2) Is DBNull.Value Then
                    DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, 0)
                    Exit Sub
                End If
            End If

            '------ Prezzo...
            If cOf = 8 AndAlso VenditeQdefArt <> 0 Then
                ' When VenditeQdefArt is non-zero, a row that is still detached and already
                ' carries a non-zero Prezzo jumps from column 8 to column 0 of the next row.
                Dim mrowView As DataRowView = CType(Me.BindingContext(Me.DataGridOfferteDetail.DataSource, Me.DataGridOfferteDetail.DataMember).Current, DataRowView)
                If mrowView.Row.RowState = DataRowState.Detached AndAlso mrowView.Item("Prezzo") IsNot DBNull.Value AndAlso mrowView.Item("Prezzo") <> 0 Then
                    DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber + 1, 0)
                End If
            End If

            ' In the universal layout columns 4 and 5 are passed over in the direction of travel.
            ' Column 7 is always passed over, and column 10 is passed over unless ScontoActive is
            ' 2 or 4.
            If CurrLayout = "universal" AndAlso (cOf = 4 Or cOf = 5) Then
                DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, DataGridOfferteDetail.CurrentCell.ColumnNumber + NextColNbr)

            ElseIf (cOf = 7) Then
                DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, DataGridOfferteDetail.CurrentCell.ColumnNumber + NextColNbr)

            ElseIf cOf = 10 AndAlso (ScontoActive <> 2 And ScontoActive <> 4) Then
                DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, DataGridOfferteDetail.CurrentCell.ColumnNumber + NextColNbr)
                Exit Sub

            Else
                ' The remaining rules look at the row's CodControl string; a null CodControl
                ' leaves the cell where it is.
                If OfferteDetailBindingSource.Count > 0 Then
                    Dim mrowView As DataRowView = CType(OfferteDetailBindingSource.Current, DataRowView)
                    If mrowView("CodControl") IsNot DBNull.Value Then
                        Dim strCodControl As String = mrowView("CodControl")

                        If (cOf >= 4 And cOf < LASTDETAILCOL) Then    '------ 4=Codice | 5=Desrizione | 6=ImaIdx | 7=Magazzino | 8=Quantita' | 9=Prezzo | 10=Sconto | 11=Importo | 12=Iva''
                            ' A code with CodTesto sends the cursor from any column 4 to 11 to
                            ' column 0 of the next row. Otherwise, a code with CodManualDesc and
                            ' an empty DescMod sends it back to column 3.
                            Dim objCodControl As New CodControl(strCodControl)
                            If objCodControl.CodTesto = True Then
                                If cOf < LASTDETAILCOL Then
                                    DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber + 1, 0)
                                    Exit Sub
                                End If
                            Else
                                If objCodControl.CodManualDesc = True Then
                                    If mrowView("DescMod") IsNot DBNull.Value AndAlso mrowView("DescMod") = "" Then
                                        DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, 3)
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                        ' On column 8, CodNoQtyPrezzo steps past the column and CodNoPrezzo moves
                        ' to the next row. When both are set, both assignments run, in this order.
                        If cOf = 8 Then              '------ 4=Codice | 5=Desrizione | 6=ImaIdx | 7=Magazzino | 8=Quantita' | 9=Prezzo | 10=Sconto | 11=Importo | 12=Iva''
                            Dim objCodControl As New CodControl(strCodControl)
                            If objCodControl.CodNoQtyPrezzo = True Then
                                DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, DataGridOfferteDetail.CurrentCell.ColumnNumber + NextColNbr)
                            End If
                            If objCodControl.CodNoPrezzo = True Then
                                DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber + 1, 0)
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Kept for the next call so the direction of travel can be worked out.
        LastCellColNbr = DataGridOfferteDetail.CurrentCell.ColumnNumber
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''' COPIA DETTAGLIO RIGHE '''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CopiaRighe()
        ' TblCopiaRighe is created once as an empty table with the OfferteDetail schema and
        ' emptied on later copies, so it holds only the last copied set.
        If TblCopiaRighe Is Nothing Then
            TblCopiaRighe = DsOfferte1.OfferteDetail.Clone
        Else
            TblCopiaRighe.Clear()
        End If

        'Se ci sono righe selezionate nella Grid copia solo quelle
        Dim ThereAreRowsSelected As Boolean
        ' If any row is selected in the row header, only the selected rows are copied; with none
        ' selected, every row is copied.
        For c As Integer = 0 To OfferteDetailBindingSource.Count - 1
            If DataGridOfferteDetail.IsSelected(c) Then
                ThereAreRowsSelected = True
                Exit For
            End If
        Next

        For c As Integer = 0 To OfferteDetailBindingSource.Count - 1
            Dim dr As DataRow = CType(OfferteDetailBindingSource.Item(c), DataRowView).Row
            If Not ThereAreRowsSelected OrElse ThereAreRowsSelected And DataGridOfferteDetail.IsSelected(c) Then
                ' Detached rows, such as the grid's unsaved new row, are not copied.
                If dr.RowState <> DataRowState.Detached Then
                    Dim ArrT As Object
                    ' ItemArray returns a new array, so the zeroing below changes only the copy
                    ' and not the grid row.
                    ArrT = dr.ItemArray

                    ' These four columns are set to zero in the copy; the ! suffix makes them
                    ' Single literals.
                    ArrT(15) = 0!
                    ArrT(16) = 0!
                    ArrT(20) = 0!
                    ArrT(21) = 0!

                    Dim rNew As DataRow
                    rNew = TblCopiaRighe.NewRow
                    rNew.ItemArray = ArrT
                    TblCopiaRighe.Rows.Add(rNew)
                End If
            End If
        Next

        ' Paste is enabled here and disabled again by IncollaRighe, so one copy feeds one paste.
        ToolStripButIncolla.Enabled = True
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''' INCOLLA DETTAGLIO RIGHE '''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub IncollaRighe()
        If TblCopiaRighe IsNot Nothing Then
            ' The TblDetail column handlers are detached so they do not run for every value the
            ' ItemArray assignment writes. They are reattached once all rows are added.
            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            Dim ListaRigheInserite As New ArrayList
            Dim rOf As DataRowView = CType(OfferteBindingSource.Current, DataRowView)
            For Each r As DataRow In TblCopiaRighe.Rows
                Dim ArrT As Object
                ArrT = r.ItemArray

                Dim rNew As DataRow = DsOfferte1.OfferteDetail.NewRow

                ' Each pasted row keeps its copied values except two. Column 0 takes the ID that
                ' NewRow gave the new row, and column 1 takes the ID of the current offer, so rows
                ' copied from another offer land in this one.
                ArrT(0) = rNew.Item("ID")
                ArrT(1) = rOf.Item("ID")
                rNew.ItemArray = ArrT

                DsOfferte1.OfferteDetail.Rows.Add(rNew)
                ListaRigheInserite.Add(rNew)
            Next
            AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            '-------------- Imposta Sconto Cliente per Sconto di Default su nuove righe ----------------
            For Each r As DataRow In ListaRigheInserite
                ' This loop runs after the handlers are back, so these assignments do go through
                ' TblDetail_ColumnChanging and TblDetail_ColumnChanged. The text box value
                ' replaces the copied discount.
                r.Item("Sconto") = txbSconto.Text   'SetSconto() inserito in Db in Flush e SaveUpdateDetails
            Next
            ListaRigheInserite = Nothing
        End If
        ' Paste is also disabled when nothing was copied.
        ToolStripButIncolla.Enabled = False
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''' MOVIMENTI GRID '''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub SpostaRiga(ByVal Direction As Integer)

        ' Moves the current row one place up (Direction -1) or down (1) by swapping its contents
        ' with its neighbour. The rows themselves stay in place and each keeps its column 0.
        Dim dr As DataRow
        Dim RowPosition As Integer = OfferteDetailBindingSource.Position


        dr = CType(OfferteDetailBindingSource.Current, DataRowView).Row

        'BEGIN FOR ISSELECTED
        Dim SelectedRowsCount As Integer
        ' The move needs exactly one selected row, but the row that moves is the binding source's
        ' current row, which need not be the selected one.
        For c As Integer = 0 To OfferteDetailBindingSource.Count - 1
            If DataGridOfferteDetail.IsSelected(c) Then
                SelectedRowsCount += 1
            End If
        Next
        'END FOR ISSELECTED

        If SelectedRowsCount = 1 Then '1 ONLY ROW SELECTED

            ' Example, moving up from position 4: ArrSwapB holds row 4's values, Position goes to
            ' 3 and ArrSwapA holds row 3's values. Row 3 then receives row 4's values and row 4
            ' receives row 3's, and the selection moves from 4 to 3 with the data. Position 0
            ' cannot move up, and detached rows never move.
            If Direction = -1 AndAlso RowPosition > 0 AndAlso dr.RowState <> DataRowState.Detached Then

                Dim ArrSwapB As Object = (CType(OfferteDetailBindingSource.Current, DataRowView)).Row.ItemArray

                OfferteDetailBindingSource.Position = OfferteDetailBindingSource.Position - 1
                Dim drB As DataRow = CType(OfferteDetailBindingSource.Current, DataRowView).Row
                Dim ArrSwapA As Object = (CType(OfferteDetailBindingSource.Current, DataRowView)).Row.ItemArray

                SubSpostaRiga(drB, ArrSwapB)
                SubSpostaRiga(dr, ArrSwapA)

                DataGridOfferteDetail.UnSelect(OfferteDetailBindingSource.Position + 1)
                DataGridOfferteDetail.Select(OfferteDetailBindingSource.Position)

            ElseIf Direction = 1 AndAlso RowPosition < OfferteDetailBindingSource.Count - 1 AndAlso dr.RowState <> DataRowState.Detached Then      '-1 per escludere la riga con +

                ' Moving down needs a position below Count - 1, so the last row never swaps with
                ' anything below it.
                Dim ArrSwapA As Object = (CType(OfferteDetailBindingSource.Current, DataRowView)).Row.ItemArray

                OfferteDetailBindingSource.Position = OfferteDetailBindingSource.Position + 1
                Dim drB As DataRow = CType(OfferteDetailBindingSource.Current, DataRowView).Row
                Dim ArrSwapB As Object = (CType(OfferteDetailBindingSource.Current, DataRowView)).Row.ItemArray

                SubSpostaRiga(drB, ArrSwapA)
                SubSpostaRiga(dr, ArrSwapB)

                DataGridOfferteDetail.UnSelect(OfferteDetailBindingSource.Position - 1)
                DataGridOfferteDetail.Select(OfferteDetailBindingSource.Position)

            End If
        Else
            ' Any other number of selected rows only shows this message and moves nothing.
            Dim MsgArr() As String = {"Zum verschieben von Zeilen muss jeweils eine Zeile gewählt werden (klicke im Zeilenkopf).", "Zeilen verschieben"}
            MessageBox.Show(MsgArr(0), MsgArr(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Writes SourceArr into dr from column 1 onward; column 0 is never overwritten. The TblDetail
    ''' column handlers are off during the writes and back on afterwards.
    ''' </summary>
    Private Sub SubSpostaRiga(ByRef dr As DataRow, ByVal SourceArr() As Object)
        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

        'Cambio dr ma non lo adatto all'effettiva Data.Position poichè non sono Eventi che utilizzano DataRowView.
        For f As Integer = 1 To SourceArr.Length - 1
            dr(f) = SourceArr(f)
        Next

        AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''' IMPORTA RIGHE DETAIL OFFERTA DA ALTRI DOCUMENTI '''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ImportaRigheDaAltriDocumenti()
        Cursor.Current = Cursors.WaitCursor
        ' The document selection dialog is preset with the offer's customer ID when there is one.
        ' The picked lines are read from SelectedDocumentiDetail after the dialog closes and
        ' before it is disposed; Nothing means there is nothing to import.
        Dim ImportaDoc As New SelGenericForm
        If txbClienteID.Text <> "" Then
            ImportaDoc.SelectedCliID = CInt(txbClienteID.Text)
        End If
        ImportaDoc.ShowDialog()

        Dim tblDoc As DataTable = ImportaDoc.SelectedDocumentiDetail
        ImportaDoc.Dispose()
        If tblDoc IsNot Nothing Then
            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            Dim rOf As DataRowView = CType(OfferteBindingSource.Current, DataRowView)
            Dim ListaRigheInserite As New ArrayList
            For Each rD As DataRow In tblDoc.Rows
                Dim rNew As DataRow = DsOfferte1.OfferteDetail.NewRow
                With rNew
                    .Item("OffertaID") = rOf.Item("ID")

                    ' Columns 2 to 14 are copied by position, so the source table must match
                    ' OfferteDetail's column order over that range. Column 15 of the source feeds
                    ' CodControl.
                    For f As Integer = 2 To 14
                        .Item(f) = rD.Item(f)
                    Next

                    ' QEvaso, QPreparato, RifDetailID and RifID all start at 0 instead of taking
                    ' any value from the source line.
                    .Item("QEvaso") = 0                                       '------ Bisogna salvare! Non solo assegnare il valore (qui è Evaso.Text) altrimenti lo picca quando viene creata la Bolla...
                    .Item("QPreparato") = 0
                    .Item("CodControl") = rD.Item(15)
                    .Item("RifDetailID") = 0
                    .Item("RifID") = 0
                End With
                DsOfferte1.OfferteDetail.Rows.Add(rNew)
                ListaRigheInserite.Add(rNew)
            Next
            AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            '-------------- Imposta Sconto Cliente per Sconto di Default su nuove righe ----------------
            For Each r As DataRow In ListaRigheInserite
                ' As in IncollaRighe, the discount from txbSconto is written after the handlers
                ' are reattached, so they run for it.
                r.Item("Sconto") = txbSconto.Text   'SetSconto() inserito in Db in Flush e SaveUpdateDetails
            Next
            ListaRigheInserite = Nothing
        End If

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''' ANAGRAFICA SPEDIZIONE '''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub butAnaSpedizione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnaSpedizione.Click
        ' Needs a loaded customer row and a current offer; the values come from the first row of
        ' DsOfferte1.Clienti.
        If DsOfferte1.Clienti.Rows.Count > 0 AndAlso OfferteBindingSource.Count > 0 Then
            Dim StructAnagrafic() As String = {"SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            Dim ofRow As DataRowView = CType(OfferteBindingSource.Current, DataRowView)
            Dim cliRow As DataRow = DsOfferte1.Clienti.Rows(0)
            Dim bIsNothing As Boolean = False
            ' bIsNothing is True when the offer already has a shipping name. The button then
            ' clears all eight shipping fields; otherwise it fills them from the customer.
            ' Repeated clicks therefore toggle between the two.
            If ofRow.Item("SpedNome") IsNot DBNull.Value AndAlso CStr(ofRow.Item("SpedNome")) <> "" Then
                bIsNothing = True
            End If
            ' BeginEdit and EndEdit commit the field changes as one edit of the row.
            ofRow.BeginEdit()
            If bIsNothing = False Then
                For g As Integer = 0 To StructAnagrafic.Length - 1
                    ' A field is copied when either side is null or the values differ; equal
                    ' values are left untouched.
                    If ofRow.Item(StructAnagrafic(g)) Is DBNull.Value Or cliRow.Item(StructAnagrafic(g)) Is DBNull.Value OrElse ofRow.Item(StructAnagrafic(g)) <> cliRow.Item(StructAnagrafic(g)) Then
                        ofRow.Item(StructAnagrafic(g)) = cliRow.Item(StructAnagrafic(g))
                    End If
                Next
            Else
                For g As Integer = 0 To StructAnagrafic.Length - 1
                    If ofRow.Item(StructAnagrafic(g)) IsNot DBNull.Value Then ofRow.Item(StructAnagrafic(g)) = DBNull.Value
                Next
            End If
            ofRow.EndEdit()
            ' Mono does not show the changed row in the bound boxes: each binding reads it back.
            For Each b As Binding In OfferteBindingSource.CurrencyManager.Bindings
                b.ReadValue()
            Next
        End If
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''' SCONTO GLOBALE APPLICATO A TUTTE LE RIGHE ''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub txbSconto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbSconto.Validating

        ' A non-numeric entry cancels validation, which keeps focus in the box, and leaves
        ' SaveSconto unchanged.
        If Not IsNumeric(txbSconto.Text) Then
            e.Cancel = True
            Exit Sub
        ElseIf DataGridOfferteDetail.Enabled Then

            ' ColumnChanging, ColumnChanged and RowChanged are detached for the loop and
            ' reattached in Finally, so an exception inside the loop still restores them.
            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            RemoveHandler DsOfferte1.OfferteDetail.RowChanged, AddressOf TblDetail_RowChanged
            Try
            For Each r As DataRow In DsOfferte1.OfferteDetail.Rows
                If r.RowState <> DataRowState.Deleted Then
                    ' A row takes the new discount only if it has a non-zero price and its Sconto
                    ' still equals SaveSconto, the previous global discount. Rows carrying a
                    ' discount of their own are left alone. Deleted rows are skipped because their
                    ' current values cannot be read.
                    If r.Item("Prezzo") IsNot DBNull.Value AndAlso r.Item("Sconto") IsNot DBNull.Value AndAlso r.Item("Prezzo") <> 0 AndAlso CType(r.Item("Sconto"), Single) = SaveSconto Then
                        ' Example: entering 10 stores Sconto 0.1. With Prezzo 12.50 and Quantita
                        ' 3, Importo = Round(12.5 * 0.9 * 3, 2) = 33.75.
                        r.Item("Sconto") = CType(txbSconto.Text, Single) / 100.0!
                        r.Item("Importo") = CDec(Round((r.Item("Prezzo") * (1.0! - CType(r.Item("Sconto"), Double))) * r.Item("Quantita"), 2))
                    End If
                End If
            Next
            Finally
            AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            AddHandler DsOfferte1.OfferteDetail.RowChanged, AddressOf TblDetail_RowChanged
            End Try
            ' Totals are recomputed once after the loop. Saving is enabled whenever validation
            ' passes with the grid enabled, even if no row matched.
            Totali(True)
            ToolStripButSalva.Enabled = True
        End If
        ' On every numeric entry SaveSconto becomes the new value divided by 100, even with the
        ' grid disabled. The next change compares rows against this value.
        SaveSconto = CType(txbSconto.Text, Single) / 100.0!
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''' TESTO DOCUMENTO ''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub LinkTestoDoc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkTestoDoc.LinkClicked
        ShowTestoDoc(Nothing)
    End Sub

    ''' <summary>
    ''' Given a row, the text panel is shown only when TestoDoc holds non-blank text; given Nothing,
    ''' as from the link, the panel toggles. Focus moves to the text box only when IsInEditMode is
    ''' False.
    ''' </summary>
    Private Sub ShowTestoDoc(ByVal drMain As DataRow)
        If drMain IsNot Nothing Then
            If drMain.Item("TestoDoc") IsNot DBNull.Value AndAlso CStr(drMain.Item("TestoDoc")).Trim > "" Then
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then
                    txbTestoDoc.Focus()
                End If
            Else
                PanelTestoDoc.Visible = False
            End If
        Else
            If PanelTestoDoc.Visible Then
                PanelTestoDoc.Visible = False
            Else
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then
                    txbTestoDoc.Focus()
                End If
            End If
        End If
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''' RESET COLORI SEMAFORO E QTA MAGAZZINO ''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub LinkSemaforoMagaz_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSemaforoMagaz.LinkClicked
        ' For each visible detail row whose CodControl has GestMagazzino, reloads QtaMagaz and
        ' recomputes ImaIdx from Quantita and the new quantity.
        For Each rv1 As DataRowView In OfferteDetailBindingSource
            Dim r1 As DataRow = rv1.Row
            Dim SavedRowState As DataRowState = r1.RowState
            ' GetQtaMagazzino receives ModID, MisID and ColID in this order.
            Dim arrProd() As String = {r1.Item("ModID"), r1.Item("MisID"), r1.Item("ColID")}    '0=ModID | 1=MisID | 2=ColID
            If New CodControl(r1.Item("CodControl")).GestMagazzino Then
                r1.Item("QtaMagaz") = GetQtaMagazzino(arrProd)
                r1.Item("ImaIdx") = GetSemaforoMagaz(r1.Item("Quantita"), r1.Item("QtaMagaz"))
                ' A row that was Unchanged before the refresh has the new values accepted, so
                ' refreshing stock does not leave it marked as modified. Rows with pending edits
                ' keep their state.
                If SavedRowState = DataRowState.Unchanged Then
                    r1.AcceptChanges()
                End If
            End If
        Next
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''' TOOLTIP VOCI MAGAZZINO DA GRID DETAIL ''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DataGridOfferteDetail_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOfferteDetail.MouseMove
        Dim g As DataGrid = DataGridOfferteDetail
        Dim hti As DataGrid.HitTestInfo = g.HitTest(New Point(e.X, e.Y))
        ' The tooltip is maintained only while MagActive is set.
        If MagActive Then
            ' Hovering a column 7 cell on an existing row shows the value from column
            ' LASTDETAILCOL; the hti.Row check leaves out the grid's new row. Anywhere else the
            ' tooltip text is emptied.
            If hti.Type = DataGrid.HitTestType.Cell AndAlso hti.Column = 7 AndAlso hti.Row < OfferteDetailBindingSource.Count Then
                Dim TTMessage As String = ""
                Dim MagLarghezza As Object = g.Item(hti.Row, LASTDETAILCOL)
                If MagLarghezza IsNot DBNull.Value Then
                    TTMessage = "Lagermenge = " & MagLarghezza.ToString
                Else
                    TTMessage = "keine Lagerdaten"
                End If
                SetToolTipChanged(ToolTip1, g, TTMessage)
            Else
                SetToolTipChanged(ToolTip1, g, "")
            End If
        End If
    End Sub

    Private Sub SetToolTipChanged(ByVal MyToolTyp As ToolTip, ByVal g As System.Windows.Forms.Control, ByVal Msg As String)
        ' The tooltip is set only when its text changes, so moving within the same cell does not
        ' reassign it on each mouse event.
        If String.Compare(MyToolTyp.GetToolTip(g), Msg) <> 0 Then
            MyToolTyp.SetToolTip(g, Msg)
        End If
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''' RADIOBUTTON SELECTION '''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub RadioAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        ' CheckedChanged also fires for the button losing its check, so only the newly checked
        ' button sets OptionFilter. The three buttons give no status filter, Evaso False or Evaso
        ' True.
        If RadioAll.Checked = True Then
            OptionFilter = ""
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked = True Then
            OptionFilter = "Evaso = False"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioEvaso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioEvaso.CheckedChanged
        If RadioEvaso.Checked = True Then
            OptionFilter = "Evaso = True"
            FilterChanged()
        End If
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''' DATETIMEPICKER SELECTION '''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DateTimeA_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeA.ValueChanged
        ' Changing either date rebuilds the filter at once.
        FilterChanged()
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeDa.ValueChanged
        FilterChanged()
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''' CHECKBOX SELECTION '''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CheckCliente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged

        Dim DistID As Integer        '' ATTENZIONE PER RESELLER: INDEX DIVERSO DA ID (ON COMBOPDT.PDT_DIST_CLI CAMPO DA QUERY DA METTERE)
        If CheckCliente.Checked = True Then
            Dim cliforQuery1ID As Integer = 0
            If CheckCliente.Checked Then
                ' The dialog offers the pool query when QueryPoolCli or IsDistributor is set, and
                ' is created with ChkLingua and ChkListino set to True.
                Dim mQueryPoolCli As Boolean = QueryPoolCli Or IsDistributor
                Dim mChkLingua As Boolean = True
                Dim mChkListino As Boolean = True
                Dim SelCliFor As New CliForQuery.CliForQ1(PKGNAME) With {.ChkLingua = mChkLingua, .ChkListino = mChkListino, .ShowQueryPoolCli = mQueryPoolCli}
                SelCliFor.ShowDialog()
                cliforQuery1ID = SelCliFor.CliForID
                DistID = SelCliFor.DistributorID
                SelCliFor.Dispose()
                ' Closing the dialog without a choice returns ID 0 and exits before FilterChanged.
                ' The filter stays as it was while the box stays checked.
                If cliforQuery1ID = 0 Then Exit Sub
            End If
            If cliforQuery1ID > 0 Then
                ' A non-zero DistributorID filters on PoolCliID, otherwise on CliID, for example
                ' "CliID =42".
                If DistID <> 0 Then
                    CliFilter = "PoolCliID =" & cliforQuery1ID
                Else
                    CliFilter = "CliID =" & cliforQuery1ID
                End If
                ' The start date is pushed back to 1/1/1980 so the customer's older offers also
                ' show. This assignment raises DateTimeDa_ValueChanged, which runs FilterChanged
                ' once before the call at the end.
                DateTimeDa.Value = "#1/1/1980#"
            End If
        Else
            CliFilter = ""
            ' On unchecking, the start date goes back to today minus DocEditPeriodo days only if
            ' it still holds the 1980 value, so a date the user picked is kept.
            If DateTimeDa.Value = "#1/1/1980#" Then
                DateTimeDa.Value = Date.Now.AddDays(DocEditPeriodo * -1)
            End If
        End If
        FilterChanged()
    End Sub

    Private Sub FilterChanged()
        ' Example: OptionFilter "Evaso = False" and CliFilter "CliID =42" give "Evaso = False AND
        ' CliID =42 AND (Data >= #..# AND Data <= #..#)". With both empty, only the date range
        ' remains.
        Dim strFilter As String = OptionFilter
        If OptionFilter > "" Then
            If CliFilter > "" Then
                strFilter &= " AND " & CliFilter
            End If
        Else
            strFilter = CliFilter
        End If
        If strFilter > "" Then
            strFilter &= " AND "
        End If
        ' The upper bound is DateTimeA plus one day, so offers dated on the last chosen day are
        ' included. Both dates are written in short-date form with ciEnUs, which drops their time
        ' part.
        strFilter &= "(Data >= #" & DateTimeDa.Value.ToString("d", ciEnUs) & "# AND Data <= #" & DateTimeA.Value.AddDays(1).ToString("d", ciEnUs) & "#)"
        ' Under Mono a filter that leaves fewer offers than the current position fails in the bound
        ' text boxes (they read the current offer before the position is moved back), so the filter
        ' is applied from the first offer.
        If OfferteBindingSource.Count > 0 Then OfferteBindingSource.Position = 0
        OfferteBindingSource.Filter = strFilter
        ' After filtering, the last offer in the list becomes current. An empty result clears the
        ' detail table so no rows of a hidden offer stay in the grid.
        If OfferteBindingSource.Count > 0 Then
            OfferteBindingSource.Position = OfferteBindingSource.Count - 1
        Else
            DsOfferte1.OfferteDetail.Clear()
        End If
    End Sub
End Class
