' Stand-in for the vendor's ControlsDorribex grids: SimoDataGrid (the parts use it as a plain
' DataGrid) and BelvevikDataGrid, the same grid with ScrollToRow.
'
' Under Mono (its DataGrid has the private members named below; .NET's has not, and nothing is done
' there) the grid also keeps in step with its list in two cases where Mono's own grid does not:
' - A list refilled from empty (an adapter's Fill after a Clear, a new filter): Mono's CurrencyManager
'   reports the position (still -1) before it reports the new items, and the grid's position handler
'   then uses rows it does not have yet; the exception is swallowed by the DataView and the grid stays
'   without its rows, so that the next Edit/GetCellBounds fails. The grid's rows are made anew for
'   the list's items before its own position handler runs.
' - The current item deleted: Mono's CurrencyManager moves the position to the item before without
'   reporting it, so that the grid's current cell stays on a row that is gone and the form's own
'   position handler is not called. The move is reported once the grid has made its rows anew.
' - Typing into the add row when the grid got the focus with its current cell already there (as in
'   an empty grid): Mono adds the new row only when the cursor moves onto the add row, so the first
'   value typed is lost. Typing there adds the row first, as Mono does on moving to it.
Imports System.ComponentModel
Imports System.Reflection

Namespace ControlsDorribex

    Public Class SimoDataGrid
        Inherits DataGrid

        Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Private Shared ReadOnly ListManagerField As FieldInfo = GetType(DataGrid).GetField("list_manager", Hidden)
        Private Shared ReadOnly RowsField As FieldInfo = GetType(DataGrid).GetField("rows", Hidden)
        Private Shared ReadOnly RowsCountProperty As PropertyInfo = GetType(DataGrid).GetProperty("RowsCount", Hidden)
        Private Shared ReadOnly ShowEditRowProperty As PropertyInfo = GetType(DataGrid).GetProperty("ShowEditRow", Hidden)
        Private Shared ReadOnly ConnectEvents As MethodInfo = GetType(DataGrid).GetMethod("ConnectListManagerEvents", Hidden)
        Private Shared ReadOnly DisconnectEvents As MethodInfo = GetType(DataGrid).GetMethod("DisconnectListManagerEvents", Hidden)
        Private Shared ReadOnly ItemChangedHandler As MethodInfo = GetType(DataGrid).GetMethod("OnListManagerItemChanged", Hidden)
        Private Shared ReadOnly PositionChangedHandler As MethodInfo = GetType(DataGrid).GetMethod("OnListManagerPositionChanged", Hidden)
        Private Shared ReadOnly ReportPosition As MethodInfo = GetType(CurrencyManager).GetMethod("OnPositionChanged", Hidden, Nothing, New Type() {GetType(EventArgs)}, Nothing)
        Private Shared ReadOnly InAddRow As FieldInfo = GetType(DataGrid).GetField("cursor_in_add_row", Hidden)
        Private Shared ReadOnly AddingRow As FieldInfo = GetType(DataGrid).GetField("adding_new_row", Hidden)
        Private Shared ReadOnly CommitRow As FieldInfo = GetType(DataGrid).GetField("commit_row_changes", Hidden)
        Private Shared ReadOnly AddRowChanged As FieldInfo = GetType(DataGrid).GetField("add_row_changed", Hidden)
        Private Shared ReadOnly IsMono As Boolean = {ListManagerField, RowsField, RowsCountProperty, ShowEditRowProperty, ConnectEvents, DisconnectEvents, ItemChangedHandler, PositionChangedHandler, ReportPosition,
                                                     InAddRow, AddingRow, CommitRow, AddRowChanged}.All(Function(m) m IsNot Nothing)

        Private _list As CurrencyManager
        Private _position As Integer

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            If IsMono Then FollowList()
            MyBase.OnDataSourceChanged(e)
        End Sub

        ' Puts the grid's own handler of the list's position behind RowsInStep, and CellInRows behind
        ' its own handler of the list's items.
        Private Sub FollowList()
            If _list IsNot Nothing Then
                RemoveHandler _list.PositionChanged, AddressOf RowsInStep
                RemoveHandler _list.ItemChanged, AddressOf CellInRows
            End If
            _list = CType(ListManagerField.GetValue(Me), CurrencyManager)
            If _list Is Nothing Then Return
            DisconnectEvents.Invoke(Me, Nothing)
            AddHandler _list.PositionChanged, AddressOf RowsInStep
            ConnectEvents.Invoke(Me, Nothing)
            AddHandler _list.ItemChanged, AddressOf CellInRows
            _position = _list.Position
        End Sub

        Private Sub CellInRows(sender As Object, e As ItemChangedEventArgs)
            If _list.Position <> _position Then
                ReportPosition.Invoke(_list, New Object() {EventArgs.Empty})
                Return
            End If
            Dim rows As Array = CType(RowsField.GetValue(Me), Array)
            If rows IsNot Nothing AndAlso _list.Count > 0 AndAlso CurrentCell.RowNumber >= rows.Length Then
                PositionChangedHandler.Invoke(Me, New Object() {sender, EventArgs.Empty})
            End If
        End Sub

        Private Sub RowsInStep(sender As Object, e As EventArgs)
            _position = _list.Position
            Dim rows As Array = CType(RowsField.GetValue(Me), Array)
            Dim shown As Integer = If(rows Is Nothing, -1, rows.Length - If(CBool(ShowEditRowProperty.GetValue(Me, Nothing)), 1, 0))
            If shown = CInt(RowsCountProperty.GetValue(Me, Nothing)) Then Return
            Dim reset As Object = Activator.CreateInstance(GetType(ItemChangedEventArgs), Hidden, Nothing, New Object() {-1}, Nothing)
            ItemChangedHandler.Invoke(Me, New Object() {sender, reset})
        End Sub

        Protected Overrides Sub ColumnStartedEditing(bounds As Rectangle)
            Dim cm As CurrencyManager = If(IsMono, CType(ListManagerField.GetValue(Me), CurrencyManager), Nothing)
            If cm IsNot Nothing AndAlso Not [ReadOnly] AndAlso CurrentCell.RowNumber = cm.Count AndAlso TypeOf cm.List Is IBindingList _
                AndAlso CType(cm.List, IBindingList).AllowNew AndAlso Not CBool(InAddRow.GetValue(Me)) Then
                CommitRow.SetValue(Me, False)
                InAddRow.SetValue(Me, True)
                AddRowChanged.SetValue(Me, False)
                AddingRow.SetValue(Me, True)
                Try
                    cm.EndCurrentEdit()
                    cm.AddNew()
                Finally
                    AddingRow.SetValue(Me, False)
                End Try
            End If
            MyBase.ColumnStartedEditing(bounds)
        End Sub

    End Class

    Public Class BelvevikDataGrid
        Inherits SimoDataGrid

        ''' <summary>Scrolls the grid so that row (a position of its list) is shown, and makes it current.</summary>
        Public Sub ScrollToRow(row As Integer)
            If DataSource Is Nothing OrElse BindingContext Is Nothing Then Return
            Dim cm As CurrencyManager = CType(BindingContext(DataSource, DataMember), CurrencyManager)
            If row < 0 OrElse row >= cm.Count Then Return
            GridVScrolled(Me, New ScrollEventArgs(ScrollEventType.ThumbPosition, row))
            CurrentRowIndex = row
        End Sub

    End Class

End Namespace
