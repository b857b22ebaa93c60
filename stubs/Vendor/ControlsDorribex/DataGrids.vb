' Stand-in for the vendor's ControlsDorribex grids: SimoDataGrid (the parts use it as a plain
' DataGrid) and BelvevikDataGrid, the same grid with ScrollToRow.
Imports System.ComponentModel
Imports System.Reflection

Namespace ControlsDorribex

    Public Class SimoDataGrid
        Inherits DataGrid

        Private Shared Function GridField(name As String) As FieldInfo
            Return GetType(DataGrid).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        End Function

        ' Mono's DataGrid adds the new row of its list only when the cursor moves onto the add row. When
        ' the grid gets the focus with its current cell already there (as in an empty grid), the first
        ' typing edits a row that is not in the list and its value is lost on leaving the cell. Typing
        ' there adds the row first, the way Mono does on moving to the add row.
        Private Shared ReadOnly InAddRow As FieldInfo = GridField("cursor_in_add_row")
        Private Shared ReadOnly AddingRow As FieldInfo = GridField("adding_new_row")
        Private Shared ReadOnly CommitRow As FieldInfo = GridField("commit_row_changes")
        Private Shared ReadOnly AddRowChanged As FieldInfo = GridField("add_row_changed")

        Protected Overrides Sub ColumnStartedEditing(bounds As Rectangle)
            Dim cm As CurrencyManager = If(DataSource Is Nothing, Nothing, ListManager)
            If InAddRow IsNot Nothing AndAlso AddingRow IsNot Nothing AndAlso CommitRow IsNot Nothing AndAlso AddRowChanged IsNot Nothing _
                AndAlso cm IsNot Nothing AndAlso Not [ReadOnly] AndAlso CurrentCell.RowNumber = cm.Count _
                AndAlso TypeOf cm.List Is IBindingList AndAlso CType(cm.List, IBindingList).AllowNew AndAlso Not CBool(InAddRow.GetValue(Me)) Then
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
