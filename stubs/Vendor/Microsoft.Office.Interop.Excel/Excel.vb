' Stand-in for Microsoft Excel driven through its COM interop (Microsoft.Office.Interop.Excel), which
' this machine does not have. It keeps the members that Stat (StatArcForm) and Prezzi
' (PrezziForm.ExcelExportAndMenus) call: a workbook holds sheets of cells in memory, and Workbook.SaveCopyAs writes
' the cells of its used sheets to the named file as tab-separated text (one line per row), so the
' result of an export can be read back. Formatting (bold, colours, column widths) is accepted and
' dropped, since a text file cannot show it.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly _Workbooks As Workbooks

        Public Sub New()
            _Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _Workbooks
            End Get
        End Property

        ''' <summary>The workbook added last, as in Excel after Workbooks.Add.</summary>
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return _Workbooks.Active
            End Get
        End Property

        Public Property UserControl As Boolean
        Public Property Visible As Boolean

        ''' <summary>The version string of Excel 2003, whose files end in ".xls".</summary>
        Public ReadOnly Property Version As String
            Get
                Return "11.0"
            End Get
        End Property

        Public Sub Quit()
            _Workbooks.CloseAll()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly _Application As Application
        Private ReadOnly _List As New List(Of Workbook)

        Friend Sub New(app As Application)
            _Application = app
        End Sub

        Friend ReadOnly Property Active As Workbook
            Get
                If _List.Count = 0 Then Return Nothing
                Return _List(_List.Count - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _List.Count
            End Get
        End Property

        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wb As New Workbook()
            _List.Add(wb)
            Return wb
        End Function

        Friend Sub CloseAll()
            _List.Clear()
        End Sub
    End Class

    Public Class Workbook
        Private ReadOnly _Worksheets As Sheets

        Friend Sub New()
            _Worksheets = New Sheets()
            _Worksheets.Add()
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _Worksheets
            End Get
        End Property

        Public Property Saved As Boolean

        ''' <summary>
        ''' Writes every sheet that holds cells, in sheet order, as tab-separated lines. With more than
        ''' one such sheet each block starts with a line "[SheetName]". A failure to write is reported
        ''' as a COMException, as Excel does.
        ''' </summary>
        Public Sub SaveCopyAs(Filename As Object)
            Dim used As New List(Of Worksheet)
            For i As Integer = 1 To _Worksheets.Count
                Dim ws As Worksheet = CType(_Worksheets(i), Worksheet)
                If ws.HasCells Then used.Add(ws)
            Next
            Dim sb As New StringBuilder()
            For Each ws As Worksheet In used
                If used.Count > 1 Then sb.Append("[" & ws.Name & "]").Append(Environment.NewLine)
                ws.AppendText(sb)
            Next
            Try
                File.WriteAllText(CStr(Filename), sb.ToString(), New UTF8Encoding(False))
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
                Throw New COMException("Microsoft Excel cannot access the file '" & CStr(Filename) & "'. " & ex.Message, ex)
            End Try
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _List As New List(Of Worksheet)
        Private _Active As Worksheet
        Private _Created As Integer

        ''' <summary>1-based, as in Excel; an index past the last sheet throws.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    For Each ws In _List
                        If String.Equals(ws.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return ws
                    Next
                    Throw New COMException("Invalid index.")
                End If
                Dim n As Integer = CInt(Index)
                If n < 1 OrElse n > _List.Count Then Throw New COMException("Invalid index.")
                Return _List(n - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _List.Count
            End Get
        End Property

        ''' <summary>
        ''' Adds a sheet before Before or after After; with neither, before the active sheet, as Excel
        ''' does. The new sheet becomes the active one.
        ''' </summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing,
                            Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            Dim times As Integer = 1
            If TypeOf Count Is Integer OrElse TypeOf Count Is Short OrElse TypeOf Count Is Long Then times = CInt(Count)
            Dim ws As Worksheet = Nothing
            For t As Integer = 1 To times
                _Created += 1
                ws = New Worksheet("Sheet" & _Created.ToString(CultureInfo.InvariantCulture))
                Dim pos As Integer = _List.Count
                If TypeOf Before Is Worksheet AndAlso _List.Contains(DirectCast(Before, Worksheet)) Then
                    pos = _List.IndexOf(DirectCast(Before, Worksheet))
                ElseIf TypeOf After Is Worksheet AndAlso _List.Contains(DirectCast(After, Worksheet)) Then
                    pos = _List.IndexOf(DirectCast(After, Worksheet)) + 1
                ElseIf _Active IsNot Nothing Then
                    pos = _List.IndexOf(_Active)
                End If
                _List.Insert(pos, ws)
                _Active = ws
            Next
            Return ws
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly _Cells As New Dictionary(Of Long, Object)
        Private _MaxRow As Integer
        Private _MaxCol As Integer

        Friend Sub New(sheetName As String)
            Name = sheetName
        End Sub

        Public Property Name As String

        ''' <summary>All cells of the sheet; Cells(row, column) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Integer.MaxValue, Integer.MaxValue)
            End Get
        End Property

        ''' <summary>The block between two cells given as "A1" texts (or Range objects).</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a As Range = ToRange(Cell1)
                Dim b As Range = If(Cell2 Is Nothing OrElse TypeOf Cell2 Is System.Reflection.Missing, a, ToRange(Cell2))
                Return New Range(Me, Math.Min(a.Row1, b.Row1), Math.Min(a.Col1, b.Col1), Math.Max(a.Row2, b.Row2), Math.Max(a.Col2, b.Col2))
            End Get
        End Property

        Private Function ToRange(cell As Object) As Range
            If TypeOf cell Is Range Then Return DirectCast(cell, Range)
            Dim text As String = CStr(cell).Replace("$", "").Trim().ToUpperInvariant()
            Dim i As Integer = 0
            Dim col As Integer = 0
            While i < text.Length AndAlso Char.IsLetter(text(i))
                col = col * 26 + (AscW(text(i)) - AscW("A"c) + 1)
                i += 1
            End While
            Dim row As Integer = 0
            If i < text.Length Then row = Integer.Parse(text.Substring(i), CultureInfo.InvariantCulture)
            If col = 0 OrElse row = 0 Then Throw New COMException("Exception from HRESULT: 0x800A03EC (invalid range '" & CStr(cell) & "')")
            Return New Range(Me, row, col, row, col)
        End Function

        Private Shared Function Key(row As Integer, col As Integer) As Long
            Return CLng(row) * 100000L + col
        End Function

        Friend Function GetCell(row As Integer, col As Integer) As Object
            Dim v As Object = Nothing
            _Cells.TryGetValue(Key(row, col), v)
            Return v
        End Function

        Friend Sub SetCell(row As Integer, col As Integer, value As Object)
            _Cells(Key(row, col)) = value
            If row > _MaxRow Then _MaxRow = row
            If col > _MaxCol Then _MaxCol = col
        End Sub

        Friend ReadOnly Property HasCells As Boolean
            Get
                Return _Cells.Count > 0
            End Get
        End Property

        Friend Sub AppendText(sb As StringBuilder)
            For r As Integer = 1 To _MaxRow
                For c As Integer = 1 To _MaxCol
                    If c > 1 Then sb.Append(ControlChars.Tab)
                    sb.Append(CellText(GetCell(r, c)))
                Next
                sb.Append(Environment.NewLine)
            Next
        End Sub

        ''' <summary>
        ''' The text Excel shows for a value, in the invariant culture: a leading apostrophe only marks
        ''' text and is not shown; tabs and line breaks become spaces so the lines stay intact.
        ''' </summary>
        Private Shared Function CellText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim s As String
            If TypeOf value Is Date Then
                Dim d As Date = DirectCast(value, Date)
                s = If(d.TimeOfDay = TimeSpan.Zero, d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            ElseIf TypeOf value Is Boolean Then
                s = If(DirectCast(value, Boolean), "TRUE", "FALSE")
            ElseIf TypeOf value Is IFormattable Then
                s = DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Else
                s = value.ToString()
                If s.StartsWith("'") Then s = s.Substring(1)
            End If
            Return s.Replace(ControlChars.Tab, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.Lf, " "c)
        End Function
    End Class

    Public Class Range
        Private ReadOnly _Sheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        Private _Font As Font
        Private _Interior As Interior

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            _Sheet = sheet
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
        End Sub

        ''' <summary>
        ''' The cell at RowIndex, ColumnIndex counted from the top left of this range. Reading gives
        ''' that cell as a Range; assigning sets its value.
        ''' </summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return CellAt(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                CellAt(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function CellAt(RowIndex As Object, ColumnIndex As Object) As Range
            Dim r As Integer = Row1 + CInt(RowIndex) - 1
            Dim c As Integer = Col1 + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1
            Return New Range(_Sheet, r, c, r, c)
        End Function

        ''' <summary>The value of the top left cell; assigning sets every cell of the range.</summary>
        Public Property Value As Object
            Get
                Return _Sheet.GetCell(Row1, Col1)
            End Get
            Set(value As Object)
                If Row2 - Row1 > 100000 OrElse Col2 - Col1 > 1000 Then Throw New COMException("Exception from HRESULT: 0x800A03EC (range too large)")
                For r As Integer = Row1 To Row2
                    For c As Integer = Col1 To Col2
                        _Sheet.SetCell(r, c, value)
                    Next
                Next
            End Set
        End Property

        ''' <summary>Whole columns of this range.</summary>
        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(_Sheet, 1, Col1, Integer.MaxValue, Col2)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                If _Font Is Nothing Then _Font = New Font()
                Return _Font
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                If _Interior Is Nothing Then _Interior = New Interior()
                Return _Interior
            End Get
        End Property

        ''' <summary>Column widths do not exist in the text file, so there is nothing to fit.</summary>
        Public Function AutoFit() As Object
            Return True
        End Function
    End Class

    Public Class Font
        Public Property Bold As Object = False
    End Class

    Public Class Interior
        Public Property ColorIndex As Object
    End Class

End Namespace
