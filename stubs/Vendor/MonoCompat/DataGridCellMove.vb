' Mono workaround for the cursor rules of the parts' line grids (not a vendor library): their
' CurrentCellChanged handlers move the cursor on (past a "-" cell, a column not to be typed in, back to
' the code) by setting CurrentCell, and under .NET that set is made at once, raising the event again for
' the new cell. Mono's DataGrid raises CurrentCellChanged from inside its CurrentCell setter, which
' returns at once while a set is in progress (its field setting_current_cell), so every such move is
' lost. Attach lets each set made from a handler of the event run as .NET's does: a first handler of the
' event lifts the setter's guard before the form's handlers run, a last one puts it back for the rest of
' the set (the cell's editor shown). The editor of the new cell is not open yet when the event is
' raised, and Mono's setter commits the current column's editor even then (.NET's commits only an open
' one): its text, left from the cell it last edited, would go into the new cell, so the first handler
' marks it as unchanged. Under .NET the grid has no such field and nothing is done.
Imports System.ComponentModel
Imports System.Reflection

Namespace MonoCompat

    Public Module DataGridCellMove

        Private ReadOnly Setting As FieldInfo = GetType(DataGrid).GetField("setting_current_cell", BindingFlags.Instance Or BindingFlags.NonPublic)
        Private ReadOnly EventKey As FieldInfo = GetType(DataGrid).GetField("CurrentCellChangedEvent", BindingFlags.Static Or BindingFlags.NonPublic)
        Private ReadOnly EventsList As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)
        Private ReadOnly TableStyle As PropertyInfo = GetType(DataGrid).GetProperty("CurrentTableStyle", BindingFlags.Instance Or BindingFlags.NonPublic)

        ''' <summary>Lets the CurrentCellChanged handlers of every DataGrid of the form move the cursor.</summary>
        Public Sub Attach(ByVal parent As Control)
            If Setting Is Nothing OrElse EventKey Is Nothing OrElse EventsList Is Nothing OrElse TableStyle Is Nothing Then Return
            For Each c As Control In parent.Controls
                If TypeOf c Is DataGrid Then
                    Dim grid As DataGrid = CType(c, DataGrid)
                    Dim handlers As EventHandlerList = CType(EventsList.GetValue(grid, Nothing), EventHandlerList)
                    Dim key As Object = EventKey.GetValue(Nothing)
                    Dim allowMove As EventHandler =
                        Sub(sender As Object, e As EventArgs)
                            Setting.SetValue(grid, False)
                            Dim cols As GridColumnStylesCollection = CType(TableStyle.GetValue(grid, Nothing), DataGridTableStyle).GridColumnStyles
                            If grid.CurrentCell.ColumnNumber >= cols.Count Then Return
                            Dim col As DataGridTextBoxColumn = TryCast(cols(grid.CurrentCell.ColumnNumber), DataGridTextBoxColumn)
                            If col IsNot Nothing Then CType(col.TextBox, DataGridTextBox).IsInEditOrNavigateMode = True
                        End Sub
                    Dim guard As EventHandler = Sub(sender As Object, e As EventArgs) Setting.SetValue(grid, True)
                    handlers(key) = [Delegate].Combine(allowMove, handlers(key), guard)
                Else
                    Attach(c)
                End If
            Next
        End Sub

    End Module

End Namespace
