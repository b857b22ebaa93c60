' Stand-in for the vendor's DataGridImageCell (named ControlsSimosoft.DataGridImageCell by one form
' and ControlsDorribex.DataGridImageCell by the others): a DataGrid column that draws, for each
' row, the picture of theImages whose index is the cell value (e.g. the stock light in ImaIdx).
Namespace ControlsSimosoft

    Public Class DataGridImageCell
        Inherits DataGridTextBoxColumn

        Public Enum GridImageCellDrawOption
            draw
        End Enum

        Public Property CellDrawOption As GridImageCellDrawOption = GridImageCellDrawOption.draw
        Public Property theImages As ImageList

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, backBrush As Brush, foreBrush As Brush, alignToRight As Boolean)
            g.FillRectangle(backBrush, bounds)
            Dim v As Object = GetColumnValueAtRow(source, rowNum)
            If theImages Is Nothing OrElse v Is Nothing OrElse v Is DBNull.Value OrElse Not IsNumeric(v) Then Return
            Dim idx As Integer = CInt(v)
            If idx < 0 OrElse idx >= theImages.Images.Count Then Return
            Dim img As Image = theImages.Images(idx)
            Dim side As Integer = Math.Min(Math.Min(img.Width, bounds.Width), bounds.Height)
            g.DrawImage(img, New Rectangle(bounds.X + (bounds.Width - side) \ 2, bounds.Y + (bounds.Height - side) \ 2, side, side))
        End Sub

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, alignToRight As Boolean)
            Paint(g, bounds, source, rowNum, Brushes.White, Brushes.Black, alignToRight)
        End Sub

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer)
            Paint(g, bounds, source, rowNum, False)
        End Sub

        ''' <summary>The picture is not edited by typing.</summary>
        Protected Overrides Sub Edit(source As CurrencyManager, rowNum As Integer, bounds As Rectangle, [readOnly] As Boolean, displayText As String, cellIsVisible As Boolean)
        End Sub

    End Class

    ''' <summary>The same column under the other namespace (see ControlsDorribex.DataGridComboBoxColumn).</summary>
    Public Class DataGridComboBoxColumn
        Inherits ControlsDorribex.DataGridComboBoxColumn
    End Class

End Namespace
