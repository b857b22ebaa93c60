' Stand-in for Microsoft Word driven through its COM interop (Microsoft.Office.Interop.Word), which
' this machine does not have. It keeps the members that Prezzi (PrezziForm.WordExportAndPrintButtons, the offer in Word)
' calls: a document holds its text as paragraphs (each ended by a paragraph mark, vbCr) with live
' ranges over it, tables of cells, and pasted clipboard content; Document.SaveAs/Save writes the text
' to the named file, one line per paragraph and one tab-separated line per table row, so the result
' can be read. Fonts, alignment and borders are accepted and dropped, since a text file cannot show them.
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Word

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
        wdAlignParagraphRight = 2
        wdAlignParagraphJustify = 3
    End Enum

    Public Enum WdLineStyle
        wdLineStyleNone = 0
        wdLineStyleSingle = 1
    End Enum

    Public Class Application
        Private ReadOnly _Documents As New Documents()

        Public ReadOnly Property Documents As Documents
            Get
                Return _Documents
            End Get
        End Property

        ''' <summary>The document added or opened last, as in Word after Documents.Add.</summary>
        Public ReadOnly Property ActiveDocument As Document
            Get
                Return _Documents.Active
            End Get
        End Property

        Public Property Visible As Boolean

        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing,
                        Optional ByVal RouteDocument As Object = Nothing)
            _Documents.CloseAll()
        End Sub
    End Class

    Public Class Documents
        Implements IEnumerable

        Private ReadOnly _List As New List(Of Document)

        Friend ReadOnly Property Active As Document
            Get
                If _List.Count = 0 Then Return Nothing
                Return _List(_List.Count - 1)
            End Get
        End Property

        Public Function Add(Optional ByVal Template As Object = Nothing, Optional ByVal NewTemplate As Object = Nothing,
                            Optional ByVal DocumentType As Object = Nothing, Optional ByVal Visible As Object = Nothing) As Document
            Dim d As New Document(Me)
            _List.Add(d)
            Return d
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _List.Count
            End Get
        End Property

        ''' <summary>The documents by 1-based index, as Word counts them.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Document
            Get
                Return _List(CInt(Index) - 1)
            End Get
        End Property

        Friend Sub Remove(ByVal d As Document)
            _List.Remove(d)
        End Sub

        Friend Sub CloseAll()
            _List.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _List.GetEnumerator()
        End Function
    End Class

    Public Class Document
        ''' <summary>Stands in the text for a table; Save writes the table's rows there.</summary>
        Friend Const TableMark As Char = ChrW(&HFFFC)

        Private ReadOnly _Owner As Documents
        ''' <summary>The text: paragraphs, each ended by vbCr; the last mark always stays.</summary>
        Friend ReadOnly Body As New StringBuilder(vbCr)
        ''' <summary>Ranges over the text, moved along when text before them changes.</summary>
        Friend ReadOnly LiveRanges As New List(Of Range)
        Private ReadOnly _Tables As Tables
        Private ReadOnly _Paragraphs As Paragraphs

        Friend Sub New(ByVal owner As Documents)
            _Owner = owner
            _Tables = New Tables(Me)
            _Paragraphs = New Paragraphs(Me)
        End Sub

        Public Property FullName As String = ""

        Public Function Range(Optional ByVal Start As Object = Nothing, Optional ByVal [End] As Object = Nothing) As Range
            Dim s As Integer = If(Start Is Nothing, 0, CInt(Start))
            Dim e As Integer = If([End] Is Nothing, Body.Length, CInt([End]))
            Return New Range(Me, s, e)
        End Function

        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me, 0, Body.Length)
            End Get
        End Property

        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return _Paragraphs
            End Get
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return _Tables
            End Get
        End Property

        ''' <summary>
        ''' Replaces the text from start to [end] with text and moves every other live range: a
        ''' position before the change stays, one after it moves by the difference in length, and
        ''' one inside the replaced text goes to its start.
        ''' </summary>
        Friend Sub Replace(ByVal start As Integer, ByVal [end] As Integer, ByVal text As String, ByVal editing As Range)
            start = Math.Max(0, Math.Min(start, Body.Length))
            [end] = Math.Max(start, Math.Min([end], Body.Length))
            If text Is Nothing Then text = ""
            Body.Remove(start, [end] - start)
            Body.Insert(start, text)
            Dim delta As Integer = text.Length - ([end] - start)
            For Each r As Range In LiveRanges
                If r Is editing Then Continue For
                r.MoveTo(Shift(r.Start, start, [end], delta), Shift(r.End, start, [end], delta))
            Next
            If Body.Length = 0 OrElse Body(Body.Length - 1) <> vbCr Then Body.Append(vbCr)
        End Sub

        Private Shared Function Shift(ByVal p As Integer, ByVal start As Integer, ByVal [end] As Integer, ByVal delta As Integer) As Integer
            If p <= start Then Return p
            If p >= [end] Then Return p + delta
            Return start
        End Function

        ''' <summary>The document as plain text: one line per paragraph, one tab-separated line per table row.</summary>
        Public Function ToText() As String
            Dim sb As New StringBuilder()
            Dim tbls As List(Of Table) = _Tables.InTextOrder()
            Dim tIdx As Integer = 0
            Dim text As String = Body.ToString()
            For i As Integer = 0 To text.Length - 1
                Dim ch As Char = text(i)
                If ch = vbCr Then
                    sb.Append(Environment.NewLine)
                ElseIf ch = TableMark AndAlso tIdx < tbls.Count Then
                    sb.Append(tbls(tIdx).ToText())
                    tIdx += 1
                Else
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function

        Public Sub SaveAs(Optional ByVal FileName As Object = Nothing, Optional ByVal FileFormat As Object = Nothing,
                          Optional ByVal LockComments As Object = Nothing, Optional ByVal Password As Object = Nothing,
                          Optional ByVal AddToRecentFiles As Object = Nothing)
            If FileName IsNot Nothing Then FullName = CStr(FileName)
            Save()
        End Sub

        Public Sub SaveAs2(Optional ByVal FileName As Object = Nothing, Optional ByVal FileFormat As Object = Nothing,
                           Optional ByVal LockComments As Object = Nothing, Optional ByVal Password As Object = Nothing,
                           Optional ByVal AddToRecentFiles As Object = Nothing)
            SaveAs(FileName, FileFormat, LockComments, Password, AddToRecentFiles)
        End Sub

        ''' <summary>Writes the text to FullName (a document never saved has none, as a new one in Word).</summary>
        Public Sub Save()
            If String.IsNullOrEmpty(FullName) Then Throw New IOException("Das Dokument hat noch keinen Dateinamen.")
            File.WriteAllText(FullName, ToText(), Encoding.UTF8)
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing,
                         Optional ByVal RouteDocument As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) AndAlso FullName <> "" Then Save()
            _Owner.Remove(Me)
        End Sub
    End Class

    ''' <summary>
    ''' A stretch of a document's text (Start to End), or, for a table cell or a whole table, text of
    ''' its own. Its text can be read, replaced and extended; font and paragraph format are kept as set.
    ''' </summary>
    Public Class Range
        Private ReadOnly _Doc As Document
        Private _Start As Integer
        Private _End As Integer
        Private _OwnText As String = ""
        Private ReadOnly _Font As New Font()
        Private ReadOnly _ParagraphFormat As New ParagraphFormat()

        Friend Sub New(ByVal doc As Document, ByVal start As Integer, ByVal [end] As Integer)
            _Doc = doc
            MoveTo(start, [end])
            doc.LiveRanges.Add(Me)
        End Sub

        ''' <summary>A range with text of its own (a table cell, a table).</summary>
        Friend Sub New()
        End Sub

        Friend Sub MoveTo(ByVal start As Integer, ByVal [end] As Integer)
            If _Doc IsNot Nothing Then
                start = Math.Max(0, Math.Min(start, _Doc.Body.Length))
                [end] = Math.Max(start, Math.Min([end], _Doc.Body.Length))
            End If
            _Start = start
            _End = [end]
        End Sub

        Public ReadOnly Property Start As Integer
            Get
                Return _Start
            End Get
        End Property

        Public ReadOnly Property [End] As Integer
            Get
                Return _End
            End Get
        End Property

        Public Sub SetRange(ByVal Start As Integer, ByVal [End] As Integer)
            MoveTo(Start, [End])
        End Sub

        Public Property Text As String
            Get
                If _Doc Is Nothing Then Return _OwnText
                Return _Doc.Body.ToString(_Start, _End - _Start)
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If _Doc Is Nothing Then
                    _OwnText = value
                Else
                    _Doc.Replace(_Start, _End, value, Me)
                    MoveTo(_Start, _Start + value.Length)
                End If
            End Set
        End Property

        ''' <summary>Adds a paragraph mark at the end of the range; the range grows to take it in.</summary>
        Public Sub InsertParagraphAfter()
            If _Doc Is Nothing Then
                _OwnText &= vbCr
                Return
            End If
            _Doc.Replace(_End, _End, vbCr, Me)
            MoveTo(_Start, _End + 1)
        End Sub

        ''' <summary>
        ''' Replaces the range with what the clipboard holds: its text, or for a picture a line
        ''' "[Bild width x height]". The range then covers the pasted content.
        ''' </summary>
        Public Sub Paste()
            Dim content As String = ""
            Try
                Dim data As IDataObject = MonoCompat.ClipboardPicture.GetDataObject()
                If data IsNot Nothing Then
                    If data.GetDataPresent(DataFormats.Bitmap) Then
                        Dim img As Image = TryCast(data.GetData(DataFormats.Bitmap), Image)
                        content = If(img Is Nothing, "[Bild]", "[Bild " & img.Width & " x " & img.Height & "]")
                    ElseIf data.GetDataPresent(DataFormats.UnicodeText) Then
                        content = CStr(data.GetData(DataFormats.UnicodeText))
                    ElseIf data.GetDataPresent(DataFormats.Text) Then
                        content = CStr(data.GetData(DataFormats.Text))
                    End If
                End If
            Catch ex As System.Runtime.InteropServices.ExternalException
                content = ""
            End Try
            Text = content
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return _Font
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return _ParagraphFormat
            End Get
        End Property

        ''' <summary>The paragraphs of the document the range lies in.</summary>
        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return _Doc.Paragraphs
            End Get
        End Property
    End Class

    Public Class Font
        Public Property Name As String = ""
        Public Property Size As Single
        Public Property Bold As Integer
        Public Property Italic As Integer
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As WdParagraphAlignment
    End Class

    Public Class Paragraphs
        Private ReadOnly _Doc As Document

        Friend Sub New(ByVal doc As Document)
            _Doc = doc
        End Sub

        ''' <summary>The number of paragraph marks in the text.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Dim n As Integer = 0
                For i As Integer = 0 To _Doc.Body.Length - 1
                    If _Doc.Body(i) = vbCr Then n += 1
                Next
                Return n
            End Get
        End Property

        ''' <summary>The paragraph by 1-based index, its range taking in its mark.</summary>
        Public Function Item(ByVal Index As Integer) As Paragraph
            If Index < 1 OrElse Index > Count Then Throw New ArgumentOutOfRangeException(NameOf(Index))
            Dim start As Integer = 0, n As Integer = 0
            For i As Integer = 0 To _Doc.Body.Length - 1
                If _Doc.Body(i) = vbCr Then
                    n += 1
                    If n = Index Then Return New Paragraph(New Range(_Doc, start, i + 1))
                    start = i + 1
                End If
            Next
            Throw New ArgumentOutOfRangeException(NameOf(Index))
        End Function

        ''' <summary>Adds an empty paragraph before Range, or at the end of the document.</summary>
        Public Function Add(Optional ByVal Range As Object = Nothing) As Paragraph
            Dim r As Range = TryCast(Range, Range)
            Dim pos As Integer = If(r Is Nothing, _Doc.Body.Length - 1, r.Start)
            _Doc.Replace(pos, pos, vbCr, Nothing)
            Return New Paragraph(New Range(_Doc, pos + 1, pos + 1))
        End Function
    End Class

    Public Class Paragraph
        Private ReadOnly _Range As Range

        Friend Sub New(ByVal r As Range)
            _Range = r
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return _Range
            End Get
        End Property
    End Class

    Public Class Tables
        Private ReadOnly _Doc As Document
        Private ReadOnly _List As New List(Of Table)

        Friend Sub New(ByVal doc As Document)
            _Doc = doc
        End Sub

        ''' <summary>Puts a table of NumRows x NumColumns empty cells in place of the range.</summary>
        Public Function Add(ByVal Range As Range, ByVal NumRows As Integer, ByVal NumColumns As Integer,
                            Optional ByVal DefaultTableBehavior As Object = Nothing, Optional ByVal AutoFitBehavior As Object = Nothing) As Table
            Range.Text = Document.TableMark
            Dim t As New Table(New Range(_Doc, Range.Start, Range.Start + 1), NumRows, NumColumns)
            _List.Add(t)
            Return t
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Table
            Get
                Return InTextOrder()(Index - 1)
            End Get
        End Property

        Friend Function InTextOrder() As List(Of Table)
            Return _List.OrderBy(Function(t) t.Anchor.Start).ToList()
        End Function
    End Class

    Public Class Table
        Friend ReadOnly Anchor As Range
        Private ReadOnly _Cells(,) As Cell
        Private ReadOnly _Range As New Range()
        Private ReadOnly _Borders As New Borders()

        Friend Sub New(ByVal anchor As Range, ByVal rows As Integer, ByVal cols As Integer)
            Me.Anchor = anchor
            ReDim _Cells(rows - 1, cols - 1)
            For r As Integer = 0 To rows - 1
                For c As Integer = 0 To cols - 1
                    _Cells(r, c) = New Cell()
                Next
            Next
        End Sub

        ''' <summary>The cell by 1-based row and column.</summary>
        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Cell
            Return _Cells(Row - 1, Column - 1)
        End Function

        Public ReadOnly Property Range As Range
            Get
                Return _Range
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return _Borders
            End Get
        End Property

        Friend Function ToText() As String
            Dim sb As New StringBuilder()
            For r As Integer = 0 To _Cells.GetLength(0) - 1
                Dim vals As New List(Of String)
                For c As Integer = 0 To _Cells.GetLength(1) - 1
                    vals.Add(_Cells(r, c).Range.Text.Replace(vbCr, " "))
                Next
                sb.Append(String.Join(vbTab, vals)).Append(Environment.NewLine)
            Next
            Return sb.ToString()
        End Function
    End Class

    Public Class Cell
        Private ReadOnly _Range As New Range()

        Public ReadOnly Property Range As Range
            Get
                Return _Range
            End Get
        End Property
    End Class

    Public Class Borders
        Public Property InsideLineStyle As WdLineStyle
        Public Property OutsideLineStyle As WdLineStyle
    End Class

End Namespace
