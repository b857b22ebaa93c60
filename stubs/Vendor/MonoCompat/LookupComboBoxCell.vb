' Mono workaround for the combo-box columns of the parts' grids (not a vendor library): it stands in,
' under Mono only, for the lookup that Mono's DataGridViewComboBoxCell lacks: it shows and parses the
' raw cell value and ignores DisplayMember/ValueMember, so a combo column showed IDs and a picked caption
' (an invoice number, a document type) was stored in place of its ID. This cell shows the DisplayMember
' of the item whose ValueMember equals the value, and stores the ValueMember of the item whose
' DisplayMember was picked.
Imports System.ComponentModel

Namespace MonoCompat

Public Class LookupComboBoxCell
    Inherits DataGridViewComboBoxCell

    ' Gives the column this cell as its template (on Mono only; .NET's own cell looks the items up).
    Public Shared Sub Use(ByVal col As DataGridViewComboBoxColumn)
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        Dim old As DataGridViewComboBoxCell = CType(col.CellTemplate, DataGridViewComboBoxCell)
        Dim cell As New LookupComboBoxCell With {.DataSource = old.DataSource, .DisplayMember = old.DisplayMember,
                                                 .ValueMember = old.ValueMember, .DisplayStyle = old.DisplayStyle}
        col.CellTemplate = cell
        ' Mono paints a cell with the value that the grid's CellFormatting event gives back.
        AddHandler col.DataGridView.CellFormatting,
            Sub(sender As Object, e As DataGridViewCellFormattingEventArgs)
                If e.ColumnIndex <> col.Index Then Return
                Dim shown As Object = cell.Lookup(e.Value, cell.ValueMember, cell.DisplayMember)
                If shown IsNot Nothing Then
                    e.Value = Convert.ToString(shown)
                    e.FormattingApplied = True
                End If
            End Sub
    End Sub

    ' The toMember of the first item whose fromMember reads as key; Nothing when there is none.
    Private Function Lookup(ByVal key As Object, ByVal fromMember As String, ByVal toMember As String) As Object
        If DataSource Is Nothing OrElse key Is Nothing OrElse key Is DBNull.Value Then Return Nothing
        For Each item As Object In CType(DataSource, IList)
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(item)
            If Convert.ToString(props(fromMember).GetValue(item)) = Convert.ToString(key) Then Return props(toMember).GetValue(item)
        Next
        Return Nothing
    End Function

    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
        Dim value As Object = Lookup(formattedValue, DisplayMember, ValueMember)
        If value IsNot Nothing Then Return value
        Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
    End Function
End Class

End Namespace
