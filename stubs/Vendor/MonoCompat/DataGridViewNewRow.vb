' Mono workaround for the new-row line of the parts' bound DataGridViews (not a vendor library). Entered,
' the line is removed by Mono's grid, which starts a new item of its list (AddNew) as its last row with no
' new line under it: a current cell still in the removed line (the last item was current, or none) moves
' back and starts a second item, an edit ended in the started row (the last one) starts another, and the
' item once ended shows twice. Attach moves the current cell out of the line first, then ends the started
' item at once and rebuilds the rows from the list with a new line under them, the new row current; the
' item is dropped again when its row is left untouched. An item that its list does not take empty (a
' column that allows no null, as a parcel's customer) is left started in the rebuilt rows, and ended and
' the rows rebuilt once an edit in it has ended, the current cell kept; left untouched, it is not ended by
' the move out of its row (the list's position is cleared first) but dropped. Under .NET the grid has no
' such members and nothing is done.
Imports System.Reflection

Namespace MonoCompat

    Public Module DataGridViewNewRow

        Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Private ReadOnly NewRowEditing As FieldInfo = GetType(DataGridView).GetField("new_row_editing", Flags)
        Private ReadOnly ResetRows As MethodInfo = GetType(DataGridView).GetMethod("ResetRows", Flags)
        Private ReadOnly ListPosition As FieldInfo = GetType(CurrencyManager).GetField("listposition", Flags)

        Public Sub Attach(ByVal grid As DataGridView)
            If NewRowEditing Is Nothing OrElse ResetRows Is Nothing Then Return
            Dim col As Integer
            Dim started As DataRowView = Nothing
            Dim values As Object() = Nothing
            Dim pending As Boolean
            ' A started item left untouched is dropped again, as .NET cancels its new row.
            AddHandler grid.RowLeave,
                Sub(sender As Object, e As DataGridViewCellEventArgs)
                    Dim item As DataRowView = started
                    If item Is Nothing OrElse e.RowIndex >= grid.Rows.Count OrElse grid.Rows(e.RowIndex).DataBoundItem IsNot item Then Return
                    ' One not ended yet (its list does not take it empty) is not ended by the move: no position to leave.
                    If pending AndAlso item.Row.ItemArray.SequenceEqual(values) Then ListPosition.SetValue(grid.BindingContext(grid.DataSource, grid.DataMember), -1)
                    ' Mono also leaves the row for another cell of it: what is current once the move is done counts.
                    grid.BeginInvoke(New MethodInvoker(
                        Sub()
                            If started IsNot item OrElse (grid.CurrentRow IsNot Nothing AndAlso grid.CurrentRow.DataBoundItem Is item) Then Return
                            started = Nothing
                            pending = False
                            If (item.IsNew OrElse item.Row.RowState = DataRowState.Added) AndAlso item.Row.ItemArray.SequenceEqual(values) Then item.Delete()
                        End Sub))
                End Sub
            AddHandler grid.RowEnter,
                Sub(sender As Object, e As DataGridViewCellEventArgs)
                    Dim cm As BindingManagerBase = grid.BindingContext(grid.DataSource, grid.DataMember)
                    If e.RowIndex <> cm.Count Then Return
                    col = e.ColumnIndex
                    If cm.Position = cm.Count - 1 Then grid.CurrentCell = If(cm.Count > 0, grid(col, cm.Count - 1), Nothing)
                End Sub
            Dim endItem As Action =
                Sub()
                    Dim cm As BindingManagerBase = grid.BindingContext(grid.DataSource, grid.DataMember)
                    Dim x As Integer = If(pending, grid.CurrentCellAddress.X, col)
                    Dim ended As Boolean = True
                    Try
                        cm.EndCurrentEdit()
                    Catch ex As DataException
                        If pending Then Return
                        ended = False
                    End Try
                    If Not pending Then
                        started = TryCast(cm.Current, DataRowView)
                        If started IsNot Nothing Then values = started.Row.ItemArray
                    End If
                    NewRowEditing.SetValue(grid, False)
                    grid.AllowUserToAddRows = False
                    ResetRows.Invoke(grid, Nothing)
                    grid.AllowUserToAddRows = True
                    ' Set once the rows are rebuilt, so that the rebuild does not clear the list's position.
                    pending = Not ended
                    grid.CurrentCell = grid(x, cm.Position)
                End Sub
            AddHandler grid.UserAddedRow, Sub(sender As Object, e As DataGridViewRowEventArgs) endItem()
            AddHandler grid.CellEndEdit, Sub(sender As Object, e As DataGridViewCellEventArgs) If pending Then grid.BeginInvoke(New MethodInvoker(Sub() If pending Then endItem()))
        End Sub

    End Module

End Namespace
