' Mono workaround for the DataGrids of the parts' forms (not a vendor library).
' Under Mono a CurrencyManager does not pass a Reset of its list (an adapter's Fill or a DataSet's
' Merge into the table, a new RowFilter or Sort of the DataView) on to the DataGrid bound to it, as
' .NET's does: the grid keeps its old rows (a filled list shows empty), and the first move into it
' fails in DataGrid.Edit → GetCellBounds - also inside the CurrencyManager's own handling of the
' Reset, which then stops half way (it stays at position -1, so Current fails although Count > 0).
' It does not show a changed current row in the bound controls either (a new order keeps ID -1 after
' it is saved). And a Mono DataGrid without a window handle throws when its list moves ("CurrentCell
' cannot be set at this time"); the DataView swallows such exceptions and stops telling its other
' listeners. This does what .NET does for the grids of a form and their lists: the grid gets its
' handle at once, rebuilds its rows first when its list changes (before the CurrencyManager handles
' the change), before it is entered and when the program is idle again; afterwards the current row
' is set and shown. Under .NET the grid has no such members and nothing is done.
Imports System.ComponentModel
Imports System.Reflection

Namespace MonoCompat

    Public Module DataGridListReset

        Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Private ReadOnly ItemChanged As MethodInfo = GetType(DataGrid).GetMethod("OnListManagerItemChanged", Flags)
        Private ReadOnly RowsField As FieldInfo = GetType(DataGrid).GetField("rows", Flags)
        Private ReadOnly CurrentCellField As FieldInfo = GetType(DataGrid).GetField("current_cell", Flags)
        Private ReadOnly RowsCount As PropertyInfo = GetType(DataGrid).GetProperty("RowsCount", Flags)
        Private ReadOnly ShowEditRow As PropertyInfo = GetType(DataGrid).GetProperty("ShowEditRow", Flags)
        Private ReadOnly ViewListeners As FieldInfo = GetType(DataView).GetField("_onListChanged", Flags)
        Private ReadOnly InAddRow As FieldInfo = GetType(DataGrid).GetField("cursor_in_add_row", Flags)

        ''' <summary>Rebuilds the rows of the grid when they no longer match its list.</summary>
        Private Sub Resync(ByVal grid As DataGrid, ByVal cm As CurrencyManager)
            ' A new line the grid itself has added stays out of its rows until it is committed.
            If cm Is Nothing OrElse grid.IsDisposed OrElse Busy.Contains(grid) OrElse CBool(InAddRow.GetValue(grid)) Then Return
            Dim rows As Array = CType(RowsField.GetValue(grid), Array)
            Dim shown As Integer = If(rows Is Nothing, -1, rows.Length - If(CBool(ShowEditRow.GetValue(grid, Nothing)), 1, 0))
            If shown = CInt(RowsCount.GetValue(grid, Nothing)) Then Return
            Dim args As Object = Activator.CreateInstance(GetType(ItemChangedEventArgs), Flags Or BindingFlags.Public, Nothing, New Object() {-1}, Nothing)
            ' The grid's own handling may change the list again (a pending edit is cancelled).
            Busy.Add(grid)
            Try
                ItemChanged.Invoke(grid, New Object() {cm, args})
            Finally
                Busy.Remove(grid)
            End Try
        End Sub

        Private ReadOnly Busy As New HashSet(Of DataGrid)

        ''' <summary>Puts a listener of the DataView before the ones it has (the CurrencyManager's).</summary>
        Private Sub AddFirst(ByVal view As DataView, ByVal handler As ListChangedEventHandler)
            ViewListeners.SetValue(view, [Delegate].Combine(handler, CType(ViewListeners.GetValue(view), [Delegate])))
        End Sub

        ''' <summary>Watches every DataGrid of the form (also when its DataSource changes later).</summary>
        Public Sub Attach(ByVal parent As Control)
            If ItemChanged Is Nothing OrElse RowsField Is Nothing OrElse CurrentCellField Is Nothing OrElse RowsCount Is Nothing OrElse ShowEditRow Is Nothing OrElse ViewListeners Is Nothing OrElse InAddRow Is Nothing Then Return
            For Each c As Control In parent.Controls
                If TypeOf c Is DataGrid Then
                    Dim grid As DataGrid = CType(c, DataGrid)
                    If Not grid.IsHandleCreated Then grid.Handle.ToString()
                    ' Mono also hands the Tab key's character to the cell editor the Tab has just closed: it takes
                    ' it as a new edit of its old text, which the grid then commits into the row that is current
                    ' when the cursor next comes to that column. .NET sends no character for it.
                    For Each col As DataGridTextBoxColumn In grid.TableStyles.Cast(Of DataGridTableStyle)().SelectMany(Function(t) t.GridColumnStyles.OfType(Of DataGridTextBoxColumn)())
                        Dim box As DataGridTextBox = CType(col.TextBox, DataGridTextBox)
                        AddHandler box.KeyPress, Sub(sender As Object, e As KeyPressEventArgs) If e.KeyChar = ControlChars.Tab Then box.IsInEditOrNavigateMode = True : e.Handled = True
                    Next
                    Dim watched As CurrencyManager = Nothing
                    Dim watchedView As DataView = Nothing
                    Dim before As ListChangedEventHandler = Sub(sender As Object, e As ListChangedEventArgs) Resync(grid, watched)
                    Dim after As ListChangedEventHandler =
                        Sub(sender As Object, e As ListChangedEventArgs)
                            Resync(grid, watched)
                            If e.ListChangedType = ListChangedType.Reset AndAlso watched.Position = -1 AndAlso watched.Count > 0 Then watched.Position = 0
                            ' The list's last row deleted, Mono's grid keeps its current row past its rows (and fails on it when next
                            ' entered); .NET's follows the list to its new last row.
                            If e.ListChangedType = ListChangedType.ItemDeleted AndAlso grid.CurrentRowIndex >= CType(RowsField.GetValue(grid), Array).Length Then CurrentCellField.SetValue(grid, New DataGridCell(Math.Max(watched.Position, 0), grid.CurrentCell.ColumnNumber))
                            ' Each binding alone: the manager's PushData would also raise PositionChanged.
                            If e.ListChangedType = ListChangedType.ItemChanged AndAlso e.NewIndex = watched.Position Then
                                For Each b As Binding In watched.Bindings
                                    b.ReadValue()
                                Next
                            End If
                        End Sub
                    Dim watch As EventHandler =
                        Sub(sender As Object, e As EventArgs)
                            Dim cm As CurrencyManager = Nothing
                            If grid.DataSource IsNot Nothing AndAlso grid.BindingContext IsNot Nothing Then
                                cm = TryCast(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager)
                            End If
                            If cm Is watched Then Return
                            If watched IsNot Nothing Then RemoveHandler watched.ListChanged, after
                            If watchedView IsNot Nothing Then RemoveHandler watchedView.ListChanged, before
                            watched = cm
                            watchedView = If(cm Is Nothing, Nothing, TryCast(cm.List, DataView))
                            If watched IsNot Nothing Then AddHandler watched.ListChanged, after
                            If watchedView IsNot Nothing Then AddFirst(watchedView, before)
                        End Sub
                    AddHandler grid.DataSourceChanged, watch
                    AddHandler grid.BindingContextChanged, watch
                    AddHandler grid.Enter, Sub(sender As Object, e As EventArgs) Resync(grid, watched)
                    Dim onIdle As EventHandler = Sub(sender As Object, e As EventArgs) If grid.IsHandleCreated Then Resync(grid, watched)
                    AddHandler Application.Idle, onIdle
                    AddHandler grid.Disposed, Sub(sender As Object, e As EventArgs) RemoveHandler Application.Idle, onIdle
                    watch(grid, EventArgs.Empty)
                Else
                    Attach(c)
                End If
            Next
        End Sub

    End Module

End Namespace
