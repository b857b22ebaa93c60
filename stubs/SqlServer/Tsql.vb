' Stand-in for SQL Server's T-SQL parser: the T-SQL that the parts send is cut into statements and
' rewritten into SQLite's dialect ([x], dbo., N'..', TOP, ISNULL, GETDATE, + on strings, CONVERT/CAST,
' the date functions, SCOPE_IDENTITY, IDENTITY keys in CREATE TABLE, table hints).
Imports System.Globalization

Friend Enum TK
    Ws
    Str
    Ident
    QIdent
    Var
    Num
    Op
    LParen
    RParen
    Comma
    Semi
    Dot
End Enum

Friend Class Tok
    Public Kind As TK
    Public Text As String

    Public Sub New(kind As TK, text As String)
        Me.Kind = kind
        Me.Text = text
    End Sub

    Public Function IsW(word As String) As Boolean
        Return Kind = TK.Ident AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
    End Function

    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TK.Ident OrElse Kind = TK.QIdent
        End Get
    End Property

    Public Function Render() As String
        Select Case Kind
            Case TK.Str : Return "'" & Text.Replace("'", "''") & "'"
            Case TK.QIdent : Return """" & Text.Replace("""", """""") & """"
            Case TK.Ident
                ' T-SQL names may hold # and $ (Scadenze#); SQLite needs them quoted
                If (Text.Contains("#"c) OrElse Text.Contains("$"c)) AndAlso Text.All(Function(ch) Char.IsLetterOrDigit(ch) OrElse ch = "_"c OrElse ch = "#"c OrElse ch = "$"c) Then
                    Return """" & Text & """"
                End If
                Return Text
            Case Else : Return Text
        End Select
    End Function
End Class

''' <summary>What the rewriter needs to know of the catalog and the parameters.</summary>
Friend Interface ISqlContext
    Function ParamIsText(name As String) As Boolean
    ''' <summary>Declared type of a column (Nothing when unknown); table Nothing = any table.</summary>
    Function ColumnType(table As String, column As String) As String
    Function IsTable(name As String) As Boolean
End Interface

Friend Module Tsql
    Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "INNER", "LEFT", "RIGHT", "FULL", "OUTER", "CROSS", "JOIN", "ON", "ORDER", "GROUP", "BY",
        "HAVING", "UNION", "ALL", "SET", "VALUES", "INTO", "AS", "AND", "OR", "NOT", "NULL", "IS", "IN", "LIKE", "BETWEEN",
        "EXISTS", "CASE", "WHEN", "THEN", "ELSE", "END", "DISTINCT", "TOP", "INSERT", "UPDATE", "DELETE", "WITH", "LIMIT",
        "ASC", "DESC", "EXCEPT", "INTERSECT", "OUTPUT", "COLLATE", "ESCAPE"}

    Private ReadOnly TextFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "SUBSTRING", "SUBSTR", "REPLACE", "LEFT", "RIGHT", "STR", "CHAR", "NCHAR",
        "SPACE", "REPLICATE", "DATENAME", "CONCAT", "QUOTENAME", "STUFF", "REVERSE", "FORMAT"}

    Private ReadOnly TableHints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "XLOCK",
        "PAGLOCK", "NOWAIT", "READCOMMITTED", "SERIALIZABLE"}

    Public Const NowExpr As String = "(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))"

    ' ---------------------------------------------------------------- tokens

    Public Function Tokenize(sql As String) As List(Of Tok)
        Dim toks As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim start = i
            If Char.IsWhiteSpace(c) Then
                While i < n AndAlso Char.IsWhiteSpace(sql(i)) : i += 1 : End While
                toks.Add(New Tok(TK.Ws, sql.Substring(start, i - start)))
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
                toks.Add(New Tok(TK.Ws, " "))
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, n, e + 2)
                toks.Add(New Tok(TK.Ws, " "))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                i += 1
                Dim sb As New StringBuilder
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                toks.Add(New Tok(TK.Str, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                i += 1
                Dim sb As New StringBuilder
                While i < n
                    If sql(i) = close Then
                        If i + 1 < n AndAlso sql(i + 1) = close Then
                            sb.Append(close) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                toks.Add(New Tok(TK.QIdent, sb.ToString()))
            ElseIf c = "@"c Then
                i += 1
                If i < n AndAlso sql(i) = "@"c Then i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c)
                    i += 1
                End While
                toks.Add(New Tok(TK.Var, sql.Substring(start, i - start)))
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                i += 2
                While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                toks.Add(New Tok(TK.Num, "X'" & sql.Substring(start + 2, i - start - 2) & "'"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) Then
                    i += 1
                    If i < n AndAlso (sql(i) = "+"c OrElse sql(i) = "-"c) Then i += 1
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                toks.Add(New Tok(TK.Num, sql.Substring(start, i - start)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c)
                    i += 1
                End While
                toks.Add(New Tok(TK.Ident, sql.Substring(start, i - start)))
            Else
                i += 1
                Select Case c
                    Case "("c : toks.Add(New Tok(TK.LParen, "("))
                    Case ")"c : toks.Add(New Tok(TK.RParen, ")"))
                    Case ","c : toks.Add(New Tok(TK.Comma, ","))
                    Case ";"c : toks.Add(New Tok(TK.Semi, ";"))
                    Case "."c : toks.Add(New Tok(TK.Dot, "."))
                    Case Else
                        If i < n AndAlso "<>!|=".IndexOf(c) >= 0 AndAlso "<>=|".IndexOf(sql(i)) >= 0 AndAlso
                           Not (c = "="c) Then
                            i += 1
                        End If
                        toks.Add(New Tok(TK.Op, sql.Substring(start, i - start)))
                End Select
            End If
        End While
        Return toks
    End Function

    Public Function Render(toks As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder
        For Each t In toks
            sb.Append(t.Render())
        Next
        Return sb.ToString()
    End Function

    Private Function FirstWord(toks As List(Of Tok)) As String
        For Each t In toks
            If t.Kind = TK.Ws Then Continue For
            Return If(t.Kind = TK.Ident, t.Text.ToUpperInvariant(), "")
        Next
        Return ""
    End Function

    ''' <summary>Cuts a batch into statements: at ';' and where a new statement begins without one.</summary>
    Public Function Split(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim result As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0, first = "", sawValues = False, sawSet = False
        Dim prevSig As Tok = Nothing
        Dim flush = Sub()
                        If cur.Any(Function(x) x.Kind <> TK.Ws) Then result.Add(cur)
                        cur = New List(Of Tok)
                        first = "" : sawValues = False : sawSet = False : prevSig = Nothing
                    End Sub
        For Each t In toks
            If t.Kind = TK.Semi AndAlso depth = 0 Then
                flush()
                Continue For
            End If
            If t.Kind = TK.LParen Then depth += 1
            If t.Kind = TK.RParen AndAlso depth > 0 Then depth -= 1
            If depth = 0 AndAlso t.Kind = TK.Ident AndAlso (prevSig Is Nothing OrElse prevSig.Kind <> TK.Dot) Then
                Dim w = t.Text.ToUpperInvariant()
                Dim starter = w = "SELECT" OrElse w = "INSERT" OrElse w = "UPDATE" OrElse w = "DELETE" OrElse w = "SET" OrElse
                              w = "BEGIN" OrElse w = "COMMIT" OrElse w = "ROLLBACK" OrElse w = "CREATE" OrElse w = "DROP" OrElse
                              w = "ALTER" OrElse w = "SAVE" OrElse w = "USE"
                If starter AndAlso first <> "" Then
                    Dim isNew As Boolean
                    Select Case first
                        Case "SELECT"
                            isNew = Not (w = "SELECT" AndAlso prevSig IsNot Nothing AndAlso
                                         (prevSig.IsW("UNION") OrElse prevSig.IsW("ALL") OrElse prevSig.IsW("EXCEPT") OrElse prevSig.IsW("INTERSECT")))
                        Case "INSERT"
                            isNew = w <> "SELECT" OrElse sawValues
                        Case "UPDATE"
                            isNew = Not (w = "SET" AndAlso Not sawSet)
                        Case "CREATE", "ALTER"
                            isNew = w <> "SELECT" AndAlso Not (first = "ALTER" AndAlso w = "SET")
                        Case "WITH"
                            isNew = Not (w = "SELECT" OrElse w = "INSERT" OrElse w = "UPDATE" OrElse w = "DELETE")
                        Case "BEGIN", "COMMIT", "ROLLBACK", "SAVE"
                            isNew = Not (prevSig IsNot Nothing AndAlso (prevSig.IsW("BEGIN") OrElse prevSig.IsW("COMMIT") OrElse prevSig.IsW("ROLLBACK")))
                        Case Else
                            isNew = True
                    End Select
                    If isNew Then flush()
                End If
                If first = "" Then first = w
                If w = "VALUES" Then sawValues = True
                If first = "UPDATE" AndAlso w = "SET" Then sawSet = True
            End If
            cur.Add(t)
            If t.Kind <> TK.Ws Then prevSig = t
        Next
        flush()
        Return result
    End Function

    ''' <summary>Cuts a schema file at the lines that hold only GO.</summary>
    Public Function SplitGo(script As String) As List(Of String)
        Dim batches As New List(Of String)
        Dim sb As New StringBuilder
        For Each line In script.Replace(vbCr, "").Split(ChrW(10))
            If line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                batches.Add(sb.ToString()) : sb.Clear()
            Else
                sb.Append(line).Append(vbLf)
            End If
        Next
        batches.Add(sb.ToString())
        Return batches.Where(Function(b) b.Trim() <> "").ToList()
    End Function

    ' ---------------------------------------------------------------- rewriting

    Public Function Rewrite(stmt As List(Of Tok), ctx As ISqlContext) As String
        Dim rw As New Rewriter(New List(Of Tok)(stmt), ctx)
        Return rw.Run()
    End Function

    Public Function IsTextType(decl As String) As Boolean
        If decl Is Nothing Then Return False
        Dim d = decl.Trim().ToLowerInvariant()
        For Each p In {"nvarchar", "varchar", "nchar", "char", "ntext", "text", "sysname", "xml", "national"}
            If d.StartsWith(p, StringComparison.Ordinal) Then Return True
        Next
        Return False
    End Function

    Private Class Rewriter
        Private ReadOnly t As List(Of Tok)
        Private ReadOnly ctx As ISqlContext
        Private ReadOnly aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly tables As New List(Of String)

        Public Sub New(toks As List(Of Tok), ctx As ISqlContext)
            t = toks
            Me.ctx = ctx
        End Sub

        Private Function NextSig(i As Integer) As Integer
            For j = i + 1 To t.Count - 1
                If t(j).Kind <> TK.Ws Then Return j
            Next
            Return -1
        End Function

        Private Function PrevSig(i As Integer) As Integer
            For j = i - 1 To 0 Step -1
                If t(j).Kind <> TK.Ws Then Return j
            Next
            Return -1
        End Function

        Private Function MatchClose(open As Integer) As Integer
            Dim depth = 0
            For j = open To t.Count - 1
                If t(j).Kind = TK.LParen Then depth += 1
                If t(j).Kind = TK.RParen Then
                    depth -= 1
                    If depth = 0 Then Return j
                End If
            Next
            Return t.Count - 1
        End Function

        Private Function MatchOpen(close As Integer) As Integer
            Dim depth = 0
            For j = close To 0 Step -1
                If t(j).Kind = TK.RParen Then depth += 1
                If t(j).Kind = TK.LParen Then
                    depth -= 1
                    If depth = 0 Then Return j
                End If
            Next
            Return 0
        End Function

        Private Sub RemoveRange(a As Integer, b As Integer)
            t.RemoveRange(a, b - a + 1)
        End Sub

        Public Function Run() As String
            ' dbo. (and catalog.dbo.) prefixes
            Dim i = 0
            While i < t.Count
                If t(i).IsName AndAlso t(i).Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then
                    Dim d = NextSig(i)
                    If d > 0 AndAlso t(d).Kind = TK.Dot Then
                        Dim a = i
                        Dim p = PrevSig(i)
                        If p > 0 AndAlso t(p).Kind = TK.Dot AndAlso PrevSig(p) >= 0 AndAlso t(PrevSig(p)).IsName Then a = PrevSig(p)
                        RemoveRange(a, d)
                        Continue While
                    End If
                End If
                i += 1
            End While
            Dim w = FirstWord(t)
            If w = "CREATE" Then
                Dim k = NextSig(FirstSigIndex())
                If k > 0 AndAlso t(k).IsW("TABLE") Then
                    GeneralPass()
                    Return CreateTable()
                End If
            End If
            If w = "INSERT" Then
                Dim k = NextSig(FirstSigIndex())
                If k > 0 AndAlso Not t(k).IsW("INTO") Then t.Insert(k, New Tok(TK.Ident, "INTO ")) ' T-SQL allows INSERT t
            ElseIf w = "DELETE" Then
                Dim k = NextSig(FirstSigIndex())
                If k > 0 AndAlso Not t(k).IsW("FROM") Then t.Insert(k, New Tok(TK.Ident, "FROM "))
            End If
            GeneralPass()
            Return Render(t)
        End Function

        Private Function FirstSigIndex() As Integer
            For j = 0 To t.Count - 1
                If t(j).Kind <> TK.Ws Then Return j
            Next
            Return 0
        End Function

        Private collected As Boolean

        ''' <summary>The tables the statement names, and their aliases (read when a + needs column types).</summary>
        Private Sub CollectTables()
            If collected Then Return
            collected = True
            For j = 0 To t.Count - 1
                If Not t(j).IsName OrElse Not ctx.IsTable(t(j).Text) Then Continue For
                Dim p = PrevSig(j)
                If p >= 0 AndAlso t(p).Kind = TK.Dot Then Continue For
                If Not tables.Contains(t(j).Text, StringComparer.OrdinalIgnoreCase) Then tables.Add(t(j).Text)
                Dim k = NextSig(j)
                If k > 0 AndAlso t(k).IsW("AS") Then k = NextSig(k)
                If k > 0 AndAlso t(k).IsName AndAlso Not (t(k).Kind = TK.Ident AndAlso Keywords.Contains(t(k).Text)) Then
                    aliases(t(k).Text) = t(j).Text
                End If
            Next
        End Sub

        Private Function ColumnIsText(qual As String, col As String) As Boolean
            CollectTables()
            If qual IsNot Nothing Then
                Dim tbl As String = Nothing
                If Not aliases.TryGetValue(qual, tbl) Then tbl = qual
                Return IsTextType(ctx.ColumnType(tbl, col))
            End If
            Dim found = False
            For Each tb In tables
                Dim ty = ctx.ColumnType(tb, col)
                If ty IsNot Nothing Then
                    found = True
                    If IsTextType(ty) Then Return True
                End If
            Next
            If found Then Return False
            Return IsTextType(ctx.ColumnType(Nothing, col))
        End Function

        ''' <summary>Whether the operand that ends at token j is text.</summary>
        Private Function EndIsText(j As Integer) As Boolean
            If j < 0 Then Return False
            Dim tok = t(j)
            Select Case tok.Kind
                Case TK.Str : Return True
                Case TK.Var : Return ctx.ParamIsText(tok.Text)
                Case TK.Ident, TK.QIdent
                    If tok.Kind = TK.Ident AndAlso Keywords.Contains(tok.Text) Then Return False
                    Dim p = PrevSig(j)
                    Dim qual As String = Nothing
                    If p > 0 AndAlso t(p).Kind = TK.Dot AndAlso t(PrevSig(p)).IsName Then qual = t(PrevSig(p)).Text
                    Return ColumnIsText(qual, tok.Text)
                Case TK.RParen
                    Dim open = MatchOpen(j)
                    Dim f = PrevSig(open)
                    Return GroupIsText(If(f >= 0, t(f), Nothing), open, j)
            End Select
            Return False
        End Function

        ''' <summary>Whether the operand that starts at token j is text.</summary>
        Private Function StartIsText(j As Integer) As Boolean
            If j < 0 Then Return False
            Dim tok = t(j)
            Select Case tok.Kind
                Case TK.Str : Return True
                Case TK.Var : Return ctx.ParamIsText(tok.Text)
                Case TK.Ident, TK.QIdent
                    Dim k = NextSig(j)
                    If k > 0 AndAlso t(k).Kind = TK.LParen AndAlso tok.Kind = TK.Ident Then Return GroupIsText(tok, k, MatchClose(k))
                    If tok.Kind = TK.Ident AndAlso Keywords.Contains(tok.Text) Then Return False
                    If k > 0 AndAlso t(k).Kind = TK.Dot Then
                        Dim c = NextSig(k)
                        If c > 0 AndAlso t(c).IsName Then Return ColumnIsText(tok.Text, t(c).Text)
                    End If
                    Return ColumnIsText(Nothing, tok.Text)
                Case TK.LParen
                    Return GroupIsText(Nothing, j, MatchClose(j))
            End Select
            Return False
        End Function

        Private Function GroupIsText(fn As Tok, open As Integer, close As Integer) As Boolean
            If fn IsNot Nothing AndAlso fn.Kind = TK.Ident AndAlso TextFunctions.Contains(fn.Text) Then Return True
            If fn Is Nothing OrElse fn.Kind <> TK.Ident OrElse Keywords.Contains(fn.Text) Then
                Dim a = NextSig(open)
                Return a > 0 AndAlso a < close AndAlso StartIsText(a)
            End If
            If TextFunctions.Contains(fn.Text) Then Return True
            Select Case fn.Text.ToUpperInvariant()
                Case "CONVERT"
                    Dim a = NextSig(open)
                    Return a > 0 AndAlso IsTextType(t(a).Text)
                Case "CAST"
                    For k = close - 1 To open + 1 Step -1
                        If t(k).IsW("AS") Then Return IsTextType(t(NextSig(k)).Text)
                    Next
                Case "ISNULL", "COALESCE", "IFNULL", "NULLIF", "MAX", "MIN"
                    Return StartIsText(NextSig(open))
            End Select
            Return False
        End Function

        Private Shared ReadOnly DateLiteral As New Text.RegularExpressions.Regex("^\d{4}-\d{2}-\d{2}([ T]\d{2}:\d{2}(:\d{2}(\.\d{1,7})?)?)?$")

        Private Sub GeneralPass()
            ' date literals take the stored form, so that they compare with the stored dates
            For i = 0 To t.Count - 1
                Dim d As DateTime
                ' Any string literal shaped like a date is rewritten to the stored form wherever
                ' it stands, so inserting '2020-01-02' into a text column stores '2020-01-02
                ' 00:00:00.000'; SQL Server keeps such a literal as typed unless it is converted
                ' to a date type.
                If t(i).Kind = TK.Str AndAlso DateLiteral.IsMatch(t(i).Text) AndAlso ParseDate(t(i).Text, d) Then t(i) = New Tok(TK.Str, FormatDate(d))
            Next
            ' + between strings becomes ||, decided on the original function names
            For i = 0 To t.Count - 1
                If t(i).Kind = TK.Op AndAlso t(i).Text = "+" Then
                    Dim p = PrevSig(i)
                    If p < 0 Then Continue For
                    Dim pk = t(p).Kind
                    Dim binary = pk = TK.Str OrElse pk = TK.Var OrElse pk = TK.Num OrElse pk = TK.RParen OrElse
                                 pk = TK.QIdent OrElse (pk = TK.Ident AndAlso Not Keywords.Contains(t(p).Text)) OrElse
                                 t(p).IsW("END") OrElse t(p).IsW("NULL")
                    ' The + becomes concatenation as soon as either side is text, so '1' + 2 gives
                    ' '12'; SQL Server instead converts the text to the number's type and gives 3.
                    If binary AndAlso (EndIsText(p) OrElse StartIsText(NextSig(i))) Then t(i) = New Tok(TK.Op, "||")
                End If
            Next
            Dim i2 = 0
            While i2 < t.Count
                Dim tok = t(i2)
                If tok.IsW("SELECT") Then
                    TopToLimit(i2)
                ElseIf tok.Kind = TK.Var Then
                    Dim u = tok.Text.ToUpperInvariant()
                    ' @@IDENTITY and SCOPE_IDENTITY() both become the same SQLite function, so the
                    ' scope difference SQL Server keeps between them is not imitated.
                    If u = "@@IDENTITY" Then
                        t(i2) = New Tok(TK.Ident, "last_insert_rowid()")
                    ElseIf u = "@@ROWCOUNT" Then
                        ' After a SELECT, SQL Server's @@ROWCOUNT gives the number of rows
                        ' returned, which SQLite's changes() does not count; it counts only rows
                        ' changed by INSERT, UPDATE or DELETE.
                        t(i2) = New Tok(TK.Ident, "changes()")
                    End If
                ElseIf tok.IsW("CURRENT_TIMESTAMP") Then
                    t(i2) = New Tok(TK.Ident, NowExpr)
                ElseIf tok.Kind = TK.Ident AndAlso NextSig(i2) > 0 AndAlso t(NextSig(i2)).Kind = TK.LParen AndAlso
                       (PrevSig(i2) < 0 OrElse t(PrevSig(i2)).Kind <> TK.Dot) Then
                    Dim open = NextSig(i2)
                    Select Case tok.Text.ToUpperInvariant()
                        Case "GETDATE", "SYSDATETIME"
                            RemoveRange(i2, MatchClose(open)) : t.Insert(i2, New Tok(TK.Ident, NowExpr))
                        Case "GETUTCDATE", "SYSUTCDATETIME"
                            RemoveRange(i2, MatchClose(open)) : t.Insert(i2, New Tok(TK.Ident, "(strftime('%Y-%m-%d %H:%M:%f','now'))"))
                        Case "SCOPE_IDENTITY"
                            RemoveRange(i2, MatchClose(open)) : t.Insert(i2, New Tok(TK.Ident, "last_insert_rowid()"))
                        Case "ISNULL" : t(i2) = New Tok(TK.Ident, "IFNULL")
                        Case "LEN" : t(i2) = New Tok(TK.Ident, "tsql_len")
                        Case "SUBSTRING" : t(i2) = New Tok(TK.Ident, "substr")
                        Case "LEFT" : t(i2) = New Tok(TK.Ident, "tsql_left")
                        Case "RIGHT" : t(i2) = New Tok(TK.Ident, "tsql_right")
                        Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                            Dim a = NextSig(open)
                            If a > 0 AndAlso t(a).IsName Then t(a) = New Tok(TK.Str, t(a).Text)
                        Case "CONVERT"
                            Dim close = MatchClose(open)
                            Dim comma = -1, depth = 0
                            For k = open + 1 To close - 1
                                If t(k).Kind = TK.LParen Then depth += 1
                                If t(k).Kind = TK.RParen Then depth -= 1
                                If depth = 0 AndAlso t(k).Kind = TK.Comma Then comma = k : Exit For
                            Next
                            If comma > 0 Then
                                Dim ty = Render(t.GetRange(open + 1, comma - open - 1)).Trim()
                                RemoveRange(open + 1, comma - 1)
                                t.Insert(open + 1, New Tok(TK.Str, ty))
                                t(i2) = New Tok(TK.Ident, "tsql_convert")
                            End If
                        Case "CAST"
                            Dim close = MatchClose(open)
                            Dim asAt = -1, depth = 0
                            For k = open + 1 To close - 1
                                If t(k).Kind = TK.LParen Then depth += 1
                                If t(k).Kind = TK.RParen Then depth -= 1
                                If depth = 0 AndAlso t(k).IsW("AS") Then asAt = k
                            Next
                            If asAt > 0 Then
                                Dim ty = Render(t.GetRange(asAt + 1, close - asAt - 1)).Trim()
                                RemoveRange(asAt, close - 1)
                                t.Insert(open + 1, New Tok(TK.Comma, ","))
                                t.Insert(open + 1, New Tok(TK.Str, ty))
                                t(i2) = New Tok(TK.Ident, "tsql_convert")
                            End If
                        Case "WITH"
                            ' table hints: WITH (NOLOCK)
                            Dim h = NextSig(open)
                            If h > 0 AndAlso t(h).Kind = TK.Ident AndAlso TableHints.Contains(t(h).Text) Then
                                RemoveRange(i2, MatchClose(open)) : Continue While
                            End If
                    End Select
                ElseIf tok.Kind = TK.LParen Then
                    Dim h = NextSig(i2)
                    Dim p = PrevSig(i2)
                    If h > 0 AndAlso t(h).Kind = TK.Ident AndAlso TableHints.Contains(t(h).Text) AndAlso p >= 0 AndAlso t(p).IsName Then
                        RemoveRange(i2, MatchClose(i2)) : Continue While
                    End If
                End If
                i2 += 1
            End While
        End Sub

        ''' <summary>SELECT [DISTINCT] TOP n / TOP (n) / TOP n PERCENT: removed, and LIMIT n put at the end of that SELECT.</summary>
        Private Sub TopToLimit(sel As Integer)
            Dim k = NextSig(sel)
            If k > 0 AndAlso (t(k).IsW("DISTINCT") OrElse t(k).IsW("ALL")) Then k = NextSig(k)
            If k < 0 OrElse Not t(k).IsW("TOP") Then Return
            Dim v = NextSig(k)
            If v < 0 Then Return
            Dim limitText As String, last As Integer
            If t(v).Kind = TK.LParen Then
                last = MatchClose(v)
                limitText = Render(t.GetRange(v, last - v + 1))
            Else
                last = v
                limitText = t(v).Render()
            End If
            Dim n = NextSig(last)
            If n > 0 AndAlso t(n).IsW("PERCENT") Then
                ' TOP n PERCENT keeps no limit at all, so every row comes back, unlike SQL Server,
                ' which returns only that percentage of the rows.
                limitText = Nothing : last = n
                n = NextSig(last)
            End If
            ' WITH TIES is dropped together with TOP, so the rows that tie with the last one on
            ' the ORDER BY are not added as SQL Server adds them.
            If n > 0 AndAlso t(n).IsW("WITH") AndAlso NextSig(n) > 0 AndAlso t(NextSig(n)).IsW("TIES") Then last = NextSig(n)
            RemoveRange(k, last)
            If limitText Is Nothing Then Return
            Dim depth = 0, endAt = t.Count
            For j = sel To t.Count - 1
                If t(j).Kind = TK.LParen Then depth += 1
                If t(j).Kind = TK.RParen Then
                    If depth = 0 Then endAt = j : Exit For
                    depth -= 1
                End If
            Next
            t.Insert(endAt, New Tok(TK.Ident, " LIMIT " & limitText & " "))
        End Sub

        ' ------------------------------------------------------------ CREATE TABLE

        Private Function CreateTable() As String
            Dim open = -1
            For j = 0 To t.Count - 1
                If t(j).Kind = TK.LParen Then open = j : Exit For
            Next
            If open < 0 Then Return Render(t)
            Dim close = MatchClose(open)
            Dim tableName = t(PrevSig(open)).Text
            Dim head = Render(t.GetRange(0, open)).Trim()
            ' items at top-level commas
            Dim items As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim depth = 0
            For j = open + 1 To close - 1
                If t(j).Kind = TK.LParen Then depth += 1
                If t(j).Kind = TK.RParen Then depth -= 1
                If depth = 0 AndAlso t(j).Kind = TK.Comma Then
                    items.Add(cur) : cur = New List(Of Tok)
                Else
                    cur.Add(t(j))
                End If
            Next
            items.Add(cur)
            Dim identCol As String = Nothing
            Dim pkCols As New List(Of String)
            Dim pkItem As Integer = -1, inlinePk As String = Nothing
            Dim cols As New List(Of String)
            Dim isConstraint As New List(Of Boolean)
            For idx = 0 To items.Count - 1
                Dim it = items(idx).Where(Function(x) x.Kind <> TK.Ws).ToList()
                If it.Count = 0 Then cols.Add(Nothing) : isConstraint.Add(False) : Continue For
                Dim w = If(it(0).Kind = TK.Ident, it(0).Text.ToUpperInvariant(), "")
                If w = "CONSTRAINT" OrElse w = "PRIMARY" OrElse w = "UNIQUE" OrElse w = "FOREIGN" OrElse w = "CHECK" OrElse w = "INDEX" Then
                    isConstraint.Add(True)
                    Dim pkAt = it.FindIndex(Function(x) x.IsW("PRIMARY"))
                    If pkAt >= 0 Then
                        pkItem = idx
                        Dim o = it.FindIndex(pkAt, Function(x) x.Kind = TK.LParen)
                        Dim c = it.FindIndex(o, Function(x) x.Kind = TK.RParen)
                        For q = o + 1 To c - 1
                            If it(q).IsName AndAlso Not it(q).IsW("ASC") AndAlso Not it(q).IsW("DESC") Then pkCols.Add(it(q).Text)
                        Next
                    End If
                    cols.Add(ConstraintText(it))
                    Continue For
                End If
                isConstraint.Add(False)
                cols.Add(ColumnText(it, identCol, inlinePk))
            Next
            If inlinePk IsNot Nothing Then pkCols.Add(inlinePk)
            Dim triggers As New StringBuilder
            If identCol IsNot Nothing Then
                Dim ci = -1
                For idx = 0 To items.Count - 1
                    If Not isConstraint(idx) AndAlso cols(idx) IsNot Nothing AndAlso
                       String.Equals(ColName(items(idx)), identCol, StringComparison.OrdinalIgnoreCase) Then ci = idx
                Next
                ' Under both paths below, an explicit value given for the identity column is kept
                ' and only NULL is numbered, whereas SQL Server refuses explicit values unless
                ' IDENTITY_INSERT is on for the table.
                If pkCols.Count = 1 AndAlso String.Equals(pkCols(0), identCol, StringComparison.OrdinalIgnoreCase) Then
                    cols(ci) = """" & identCol & """ INTEGER PRIMARY KEY AUTOINCREMENT"
                    If pkItem >= 0 Then cols(pkItem) = Nothing
                Else
                    ' IDENTITY on a column that is not the key: numbered by a trigger
                    triggers.Append(";CREATE TRIGGER ""tsql_identity_" & tableName & """ AFTER INSERT ON """ & tableName &
                                    """ WHEN NEW.""" & identCol & """ IS NULL BEGIN UPDATE """ & tableName & """ SET """ & identCol &
                                    """ = (SELECT IFNULL(MAX(""" & identCol & """),0)+1 FROM """ & tableName & """) WHERE rowid = NEW.rowid; END")
                End If
            End If
            Return head & " (" & String.Join(", ", cols.Where(Function(c) c IsNot Nothing)) & ")" & triggers.ToString()
        End Function

        Private Shared Function ColName(item As List(Of Tok)) As String
            Dim f = item.FirstOrDefault(Function(x) x.Kind <> TK.Ws)
            Return If(f Is Nothing, Nothing, f.Text)
        End Function

        Private Shared Function ConstraintText(it As List(Of Tok)) As String
            Dim out As New List(Of Tok)
            Dim q = 0
            While q < it.Count
                Dim x = it(q)
                If x.IsW("CLUSTERED") OrElse x.IsW("NONCLUSTERED") Then
                    q += 1 : Continue While
                End If
                If x.IsW("WITH") AndAlso q + 1 < it.Count AndAlso it(q + 1).Kind = TK.LParen Then
                    Dim d = 0
                    Do
                        If it(q).Kind = TK.LParen Then d += 1
                        If it(q).Kind = TK.RParen Then d -= 1
                        q += 1
                    Loop While q < it.Count AndAlso d > 0
                    Continue While
                End If
                If x.IsW("ON") AndAlso q + 1 < it.Count AndAlso it(q + 1).IsName AndAlso q + 2 >= it.Count Then Exit While
                out.Add(x)
                q += 1
            End While
            Return String.Join(" ", out.Select(Function(o) o.Render()))
        End Function

        Private Shared Function ColumnText(it As List(Of Tok), ByRef identCol As String, ByRef inlinePk As String) As String
            Dim name = it(0)
            Dim q = 1
            ' the type: a name, maybe two (double precision), maybe (n) / (p,s) / (max)
            Dim ty As New StringBuilder
            If q < it.Count AndAlso it(q).IsName Then
                ty.Append(it(q).Text) : q += 1
                If q < it.Count AndAlso it(q).IsW("PRECISION") Then ty.Append(" precision") : q += 1
                If q < it.Count AndAlso it(q).IsW("VARYING") Then ty.Append(" varying") : q += 1
                If q < it.Count AndAlso it(q).Kind = TK.LParen Then
                    ty.Append("(")
                    q += 1
                    While q < it.Count AndAlso it(q).Kind <> TK.RParen
                        ty.Append(If(it(q).IsW("MAX"), "-1", it(q).Text))
                        q += 1
                    End While
                    ty.Append(")")
                    q += 1
                End If
            End If
            Dim typeText = ty.ToString()
            Dim rest As New List(Of String)
            Dim isIdentity = False, notNullAt = -1
            While q < it.Count
                Dim x = it(q)
                If x.IsW("IDENTITY") Then
                    isIdentity = True
                    q += 1
                    ' The seed and increment of IDENTITY(seed, increment) are skipped, so
                    ' numbering starts at 1 and steps by 1 whatever they say, unlike SQL Server,
                    ' which starts at the seed and steps by the increment.
                    If q < it.Count AndAlso it(q).Kind = TK.LParen Then
                        While q < it.Count AndAlso it(q).Kind <> TK.RParen : q += 1 : End While
                        q += 1
                    End If
                    Continue While
                End If
                ' A column's own collation is dropped, and every text column gets the same one at
                ' the end; SQL Server compares each column by the collation it declares.
                If x.IsW("COLLATE") Then q += 2 : Continue While
                If x.IsW("ROWGUIDCOL") OrElse x.IsW("SPARSE") OrElse x.IsW("CLUSTERED") OrElse x.IsW("NONCLUSTERED") Then q += 1 : Continue While
                If x.IsW("NOT") AndAlso q + 2 < it.Count AndAlso it(q + 1).IsW("FOR") AndAlso it(q + 2).IsW("REPLICATION") Then q += 3 : Continue While
                If x.IsW("PRIMARY") Then inlinePk = name.Text
                If x.IsW("NOT") AndAlso q + 1 < it.Count AndAlso it(q + 1).IsW("NULL") Then notNullAt = rest.Count
                rest.Add(x.Render())
                q += 1
            End While
            If isIdentity Then
                identCol = name.Text
                If notNullAt >= 0 Then rest.RemoveRange(notNullAt, 2)
            End If
            Dim text = name.Render() & " " & typeText & " " & String.Join(" ", rest)
            Dim tl = typeText.ToLowerInvariant()
            If IsTextType(typeText) OrElse tl = "uniqueidentifier" Then text &= " COLLATE TSQL"
            Return text.Trim()
        End Function
    End Class

    ' ---------------------------------------------------------------- values

    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"

    Public Function FormatDate(d As DateTime) As String
        Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
    End Function

    Private ReadOnly DateFormats As String() = {DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
        "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd"}

    Public Function ParseDate(s As String, ByRef d As DateTime) As Boolean
        s = s.Trim()
        If DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
        Return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
    End Function

    Public Function IsStoredDate(s As String) As Boolean
        If s.Length <> 23 OrElse s(4) <> "-"c OrElse s(7) <> "-"c OrElse s(10) <> " "c OrElse s(13) <> ":"c OrElse s(19) <> "."c Then Return False
        Dim d As DateTime
        Return DateTime.TryParseExact(s, DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
    End Function
End Module
