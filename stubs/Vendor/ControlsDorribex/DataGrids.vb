' Stand-in for the vendor's ControlsDorribex grids: SimoDataGrid (the parts use it as a plain
' DataGrid) and BelvevikDataGrid, the same grid with ScrollToRow.
Namespace ControlsDorribex

    Public Class SimoDataGrid
        Inherits DataGrid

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
