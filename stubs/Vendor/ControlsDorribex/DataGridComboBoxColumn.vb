' Stand-in for the vendor's ControlsDorribex.DataGridComboBoxColumn: a DataGrid column style that
' shows the DisplayMember of its cell value and edits the cell through ColumnComboBox, a ComboBox
' bound by DataSource / DisplayMember / ValueMember.
Imports System.ComponentModel

Namespace ControlsDorribex

    ''' <summary>
    ''' Draws each cell as the DisplayMember text of the list item whose ValueMember value matches
    ''' the cell value as text, falling back to the value's own text, or NullText for null or
    ''' DBNull. Edit hides the base text box and lays the combo over the cell, unless the grid, the
    ''' column or the call is read-only, in which case the base column edits as usual. The combo is
    ''' loaded with the cell value while its change handlers are detached, so loading never counts
    ''' as an edit. The first change after that sets _editing and reports ColumnStartedEditing to
    ''' the grid. Commit, which also runs when the combo loses focus, writes SelectedValue, else the
    ''' combo's text, else DBNull into the row held in _source and _row.
    ''' </summary>
    Public Class DataGridComboBoxColumn
        Inherits DataGridTextBoxColumn

        Private ReadOnly _combo As New ComboBox()
        Private _source As CurrencyManager
        Private _row As Integer = -1
        Private _editing As Boolean

        Public Sub New()
            MyBase.New()
            _combo.Visible = False
            ' Its own binding context fills the list as soon as DataSource is set, before the combo
            ' sits in a grid, and keeps its position apart from other controls on the same list.
            _combo.BindingContext = New BindingContext()
            _combo.DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler _combo.SelectionChangeCommitted, AddressOf ComboChanged
            AddHandler _combo.TextChanged, AddressOf ComboChanged
            AddHandler _combo.SelectedIndexChanged, AddressOf ComboChanged
            AddHandler _combo.Leave, AddressOf ComboLeave
        End Sub

        ''' <summary>The ComboBox that edits the cells of this column.</summary>
        Public ReadOnly Property ColumnComboBox As ComboBox
            Get
                Return _combo
            End Get
        End Property

        ''' <summary>The DisplayMember text of the combo's list item whose value is v, or v itself.</summary>
        Private Function DisplayText(v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return NullText
            Dim list As IList = Nothing
            If TypeOf _combo.DataSource Is IList Then
                list = CType(_combo.DataSource, IList)
            ElseIf TypeOf _combo.DataSource Is IListSource Then
                list = CType(_combo.DataSource, IListSource).GetList()
            End If
            If list IsNot Nothing AndAlso _combo.ValueMember <> "" AndAlso _combo.DisplayMember <> "" Then
                Dim props As PropertyDescriptorCollection = Nothing
                For Each item As Object In list
                    If props Is Nothing Then props = TypeDescriptor.GetProperties(item)
                    Dim pv As PropertyDescriptor = props.Find(_combo.ValueMember, True)
                    Dim pd As PropertyDescriptor = props.Find(_combo.DisplayMember, True)
                    If pv Is Nothing OrElse pd Is Nothing Then Exit For
                    Dim iv As Object = pv.GetValue(item)
                    If iv IsNot Nothing AndAlso iv IsNot DBNull.Value AndAlso iv.ToString() = v.ToString() Then
                        Dim d As Object = pd.GetValue(item)
                        If d Is Nothing OrElse d Is DBNull.Value Then Return ""
                        Return d.ToString()
                    End If
                Next
            End If
            Return v.ToString()
        End Function

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, backBrush As Brush, foreBrush As Brush, alignToRight As Boolean)
            Dim text As String = DisplayText(GetColumnValueAtRow(source, rowNum))
            g.FillRectangle(backBrush, bounds)
            Dim fmt As New StringFormat() With {.FormatFlags = StringFormatFlags.NoWrap, .Trimming = StringTrimming.EllipsisCharacter, .LineAlignment = StringAlignment.Center}
            If alignToRight Then fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.DirectionRightToLeft
            Dim f As Font = If(DataGridTableStyle IsNot Nothing AndAlso DataGridTableStyle.DataGrid IsNot Nothing, DataGridTableStyle.DataGrid.Font, Control.DefaultFont)
            g.DrawString(text, f, foreBrush, RectangleF.op_Implicit(bounds), fmt)
        End Sub

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, alignToRight As Boolean)
            Paint(g, bounds, source, rowNum, Brushes.White, Brushes.Black, alignToRight)
        End Sub

        Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer)
            Paint(g, bounds, source, rowNum, False)
        End Sub

        Protected Overrides Sub Edit(source As CurrencyManager, rowNum As Integer, bounds As Rectangle, [readOnly] As Boolean, displayText As String, cellIsVisible As Boolean)
            Dim grid As DataGrid = If(DataGridTableStyle IsNot Nothing, DataGridTableStyle.DataGrid, Nothing)
            If grid Is Nothing OrElse [readOnly] OrElse Me.ReadOnly OrElse grid.ReadOnly Then
                MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
                Return
            End If
            ' The text box of the base column stays hidden; the combo takes its place.
            TextBox.Visible = False
            If _combo.Parent IsNot grid Then grid.Controls.Add(_combo)
            _source = source
            _row = rowNum
            _editing = False
            If Not cellIsVisible Then
                _combo.Visible = False
                Return
            End If
            _combo.Bounds = New Rectangle(bounds.X, bounds.Y, Math.Max(bounds.Width, 20), bounds.Height)
            _combo.Visible = True
            _combo.BringToFront()
            Dim v As Object = GetColumnValueAtRow(source, rowNum)
            RemoveHandler _combo.SelectionChangeCommitted, AddressOf ComboChanged
            RemoveHandler _combo.TextChanged, AddressOf ComboChanged
            RemoveHandler _combo.SelectedIndexChanged, AddressOf ComboChanged
            Try
                If v Is Nothing OrElse v Is DBNull.Value Then
                    _combo.SelectedIndex = -1
                ElseIf _combo.ValueMember <> "" AndAlso _combo.DataSource IsNot Nothing Then
                    _combo.SelectedValue = v
                    If _combo.SelectedValue Is Nothing AndAlso _combo.DropDownStyle <> ComboBoxStyle.DropDownList Then _combo.Text = v.ToString()
                Else
                    _combo.Text = v.ToString()
                End If
            Finally
                AddHandler _combo.SelectionChangeCommitted, AddressOf ComboChanged
                AddHandler _combo.TextChanged, AddressOf ComboChanged
                AddHandler _combo.SelectedIndexChanged, AddressOf ComboChanged
            End Try
            _combo.Focus()
        End Sub

        Private Sub ComboChanged(sender As Object, e As EventArgs)
            If _combo.Visible AndAlso Not _editing Then
                _editing = True
                ColumnStartedEditing(_combo)
            End If
        End Sub

        Private Sub ComboLeave(sender As Object, e As EventArgs)
            If _editing AndAlso _source IsNot Nothing AndAlso _row >= 0 Then Commit(_source, _row)
            _combo.Visible = False
        End Sub

        Protected Overrides Function Commit(dataSource As CurrencyManager, rowNum As Integer) As Boolean
            If _combo.Visible OrElse _editing Then
                If _editing Then
                    Dim v As Object
                    If _combo.SelectedValue IsNot Nothing AndAlso _combo.ValueMember <> "" Then
                        v = _combo.SelectedValue
                    ElseIf _combo.Text <> "" Then
                        v = _combo.Text
                    Else
                        v = DBNull.Value
                    End If
                    Try
                        SetColumnValueAtRow(dataSource, rowNum, v)
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                _editing = False
                _combo.Visible = False
                Invalidate()
                Return True
            End If
            Return MyBase.Commit(dataSource, rowNum)
        End Function

        Protected Overrides Sub ConcedeFocus()
            _combo.Visible = False
            MyBase.ConcedeFocus()
        End Sub

    End Class

End Namespace
