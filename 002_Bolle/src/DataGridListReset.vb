' The same workaround as 006_Ordini/src/DataGridListReset.vb, for the grids of the delivery-note forms.
' Under Mono a DataGrid rebuilds its rows only when its CurrencyManager reports an added or deleted
' item. An adapter's Fill reports nothing at all, and a Reset of the list (a new RowFilter or Sort)
' is not passed on to the grid: the grid keeps its old rows (a filled list shows empty), and the
' first move into it then fails (DataGrid.Edit → GetCellBounds). .NET's grid follows its list in these
' cases; this makes the grids of a form under Mono do the same, before the grid is entered, whenever
' its list changes and when the program is idle again after an action. Under .NET the grid has no
' such members and nothing is done.
Imports System.ComponentModel
Imports System.Reflection

Friend Module DataGridListReset

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    Private ReadOnly ItemChanged As MethodInfo = GetType(DataGrid).GetMethod("OnListManagerItemChanged", Flags)
    Private ReadOnly RowsField As FieldInfo = GetType(DataGrid).GetField("rows", Flags)
    Private ReadOnly RowsCount As PropertyInfo = GetType(DataGrid).GetProperty("RowsCount", Flags)
    Private ReadOnly ShowEditRow As PropertyInfo = GetType(DataGrid).GetProperty("ShowEditRow", Flags)

    ''' <summary>Rebuilds the rows of the grid when they no longer match its list.</summary>
    Private Sub Resync(ByVal grid As DataGrid, ByVal cm As CurrencyManager)
        Dim rows As Array = CType(RowsField.GetValue(grid), Array)
        Dim shown As Integer = If(rows Is Nothing, -1, rows.Length - If(CBool(ShowEditRow.GetValue(grid, Nothing)), 1, 0))
        If shown = CInt(RowsCount.GetValue(grid, Nothing)) Then Return
        Dim args As Object = Activator.CreateInstance(GetType(ItemChangedEventArgs), Flags Or BindingFlags.Public, Nothing, New Object() {-1}, Nothing)
        ItemChanged.Invoke(grid, New Object() {cm, args})
    End Sub

    ''' <summary>Watches every DataGrid of the form (also when its DataSource changes later).</summary>
    Friend Sub Attach(ByVal parent As Control)
        If ItemChanged Is Nothing OrElse RowsField Is Nothing OrElse RowsCount Is Nothing OrElse ShowEditRow Is Nothing Then Return
        For Each c As Control In parent.Controls
            If TypeOf c Is DataGrid Then
                Dim grid As DataGrid = CType(c, DataGrid)
                ' Mono also hands the Tab key's character to the cell editor the Tab has just closed: it takes
                ' it as a new edit of its old text, which the grid then commits into the row that is current
                ' when the cursor next comes to that column. .NET sends no character for it.
                For Each col As DataGridTextBoxColumn In grid.TableStyles.Cast(Of DataGridTableStyle)().SelectMany(Function(t) t.GridColumnStyles.OfType(Of DataGridTextBoxColumn)())
                    Dim box As DataGridTextBox = CType(col.TextBox, DataGridTextBox)
                    AddHandler box.KeyPress, Sub(sender As Object, e As KeyPressEventArgs) If e.KeyChar = ControlChars.Tab Then box.IsInEditOrNavigateMode = True : e.Handled = True
                Next
                Dim watched As CurrencyManager = Nothing
                Dim onChange As ListChangedEventHandler = Sub(sender As Object, e As ListChangedEventArgs) Resync(grid, watched)
                Dim watch As EventHandler =
                    Sub(sender As Object, e As EventArgs)
                        Dim cm As CurrencyManager = Nothing
                        If grid.DataSource IsNot Nothing AndAlso grid.BindingContext IsNot Nothing Then
                            cm = TryCast(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager)
                        End If
                        If cm Is watched Then Return
                        If watched IsNot Nothing Then RemoveHandler watched.ListChanged, onChange
                        watched = cm
                        If watched IsNot Nothing Then AddHandler watched.ListChanged, onChange
                    End Sub
                AddHandler grid.DataSourceChanged, watch
                AddHandler grid.BindingContextChanged, watch
                AddHandler grid.Enter, Sub(sender As Object, e As EventArgs) If watched IsNot Nothing Then Resync(grid, watched)
                Dim onIdle As EventHandler = Sub(sender As Object, e As EventArgs) If watched IsNot Nothing AndAlso grid.IsHandleCreated Then Resync(grid, watched)
                AddHandler Application.Idle, onIdle
                AddHandler grid.Disposed, Sub(sender As Object, e As EventArgs) RemoveHandler Application.Idle, onIdle
                watch(grid, EventArgs.Empty)
            Else
                Attach(c)
            End If
        Next
    End Sub

End Module
