' Stand-in for the vendor's ControlsDorribex numeric keypads (BelvevikNumPad, SimoNumPad): a display
' and the keys 0-9, the decimal comma and C; Result is the number typed (as text, "1" to start).
Namespace ControlsDorribex

    Public Class BelvevikNumPad
        Inherits UserControl

        Private ReadOnly _display As New TextBox()

        Public Sub New()
            Size = New Size(120, 72)
            Dim layout As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 4, .RowCount = 4, .Margin = New Padding(0), .Padding = New Padding(0)}
            For i As Integer = 0 To 3
                layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25))
                layout.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
            Next
            _display.Dock = DockStyle.Fill
            _display.TextAlign = HorizontalAlignment.Right
            _display.Margin = New Padding(0)
            _display.Text = "1"
            layout.Controls.Add(_display, 0, 0)
            layout.SetColumnSpan(_display, 4)
            Dim keys() As String = {"7", "8", "9", "C", "4", "5", "6", ",", "1", "2", "3", "0"}
            For i As Integer = 0 To keys.Length - 1
                Dim b As New Button() With {.Text = keys(i), .Dock = DockStyle.Fill, .Margin = New Padding(0), .FlatStyle = FlatStyle.Flat, .Name = "Key" & i}
                AddHandler b.Click, AddressOf KeyClick
                layout.Controls.Add(b, i Mod 4, 1 + i \ 4)
            Next
            Controls.Add(layout)
        End Sub

        Private _fresh As Boolean = True

        Private Sub KeyClick(sender As Object, e As EventArgs)
            Dim k As String = CType(sender, Button).Text
            Select Case k
                Case "C"
                    _display.Text = "0"
                    _fresh = True
                Case ","
                    If _fresh Then _display.Text = "0" : _fresh = False
                    If Not _display.Text.Contains(",") Then _display.Text &= ","
                Case Else
                    If _fresh OrElse _display.Text = "0" Then _display.Text = "" : _fresh = False
                    _display.Text &= k
            End Select
        End Sub

        ''' <summary>The number on the display, e.g. "12,5".</summary>
        Public Property Result As String
            Get
                Dim t As String = _display.Text.Trim()
                If t = "" OrElse t = "," Then Return "0"
                If t.EndsWith(",") Then t = t.Substring(0, t.Length - 1)
                Return t
            End Get
            Set(value As String)
                _display.Text = value
                _fresh = True
            End Set
        End Property

    End Class

    Public Class SimoNumPad
        Inherits BelvevikNumPad
    End Class

End Namespace
