' Stand-in for SQL Server's query engine: each catalog is a SQLite file; statements run after the T-SQL
' rewrite, and result columns get SQL Server types from the declared column types (or from the values).
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Friend Module Native
    Private Const NativeLib As String = "e_sqlite3"
    Public ReadOnly Transient As New IntPtr(-1)
    Public Const SQLITE_ROW As Integer = 100, SQLITE_DONE As Integer = 101

    <DllImport(NativeLib)> Public Function sqlite3_prepare16_v2(db As IntPtr, sql As IntPtr, nByte As Integer, ByRef stmt As IntPtr, ByRef tail As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_step(stmt As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_finalize(stmt As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_count(stmt As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_name16(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_decltype16(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_type(stmt As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_int64(stmt As IntPtr, i As Integer) As Long
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_double(stmt As IntPtr, i As Integer) As Double
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_text16(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_bytes16(stmt As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_blob(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_column_bytes(stmt As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_parameter_count(stmt As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_parameter_name(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_int64(stmt As IntPtr, i As Integer, v As Long) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_double(stmt As IntPtr, i As Integer, v As Double) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_null(stmt As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_text16(stmt As IntPtr, i As Integer, <MarshalAs(UnmanagedType.LPWStr)> v As String, n As Integer, destructor As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_blob(stmt As IntPtr, i As Integer, v As Byte(), n As Integer, destructor As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_bind_zeroblob(stmt As IntPtr, i As Integer, n As Integer) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_changes(db As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_get_autocommit(db As IntPtr) As Integer
    End Function
    <DllImport(NativeLib)> Public Function sqlite3_errmsg16(db As IntPtr) As IntPtr
    End Function
    <DllImport(NativeLib)> Public Sub sqlite3_interrupt(db As IntPtr)
    End Sub
End Module

Friend Class SqlParam
    Public Name As String
    Public Value As Object
    Public IsText As Boolean
End Class

Friend Class ColInfo
    Public Name As String
    Public Decl As String
    ''' <summary>int smallint tinyint bigint bit money smallmoney decimal float real datetime datetime2 date nvarchar varbinary guid</summary>
    Public Kind As String
    Public Len As Integer   ' characters (nvarchar) or bytes (varbinary); -1 = max
    Public Prec As Byte = 18
    Public Scale As Byte
End Class

Friend Class StmtResult
    Public Cmd As UShort
    Public Columns As List(Of ColInfo)
    Public Rows As List(Of Object())
    Public Count As Long
End Class

Friend Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer

    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Class SqlEngine
    Implements ISqlContext, IDisposable

    Public ReadOnly Cn As SqliteConnection
    Private ReadOnly Db As IntPtr
    Public NoCount As Boolean
    Public FmtOnly As Boolean
    ''' <summary>Told of transaction changes made by T-SQL: 8 begun, 9 committed, 10 rolled back.</summary>
    Public OnTran As Action(Of Integer)
    Private schema As Dictionary(Of String, Dictionary(Of String, String))
    Private prms As New Dictionary(Of String, SqlParam)(StringComparer.OrdinalIgnoreCase)

    Private Shared ReadOnly CreateLock As New Object

    Public Sub New(file As String)
        Cn = New SqliteConnection("Data Source=" & file & ";Pooling=False")
        Cn.Open()
        Db = Cn.Handle.DangerousGetHandle()
        RegisterFunctions(Cn)
        Exec("PRAGMA busy_timeout = 20000")
    End Sub

    ''' <summary>Opens catalog NAME, creating it from schema.sql and data.sql on first use.</summary>
    Public Shared Function OpenCatalog(name As String) As SqlEngine
        ' Only letters, digits, underscore and hyphen are accepted here, up to 100 characters. SQL
        ' Server accepts a wider range of database names, including spaces and other characters,
        ' up to 128.
        If Not Regex.IsMatch(name, "^[A-Za-z0-9_\-]{1,100}$") Then Throw New SqlError(4060, "Cannot open database """ & name & """: invalid name.")
        Dim file = Path.Combine(Program.DataDir, name & ".sqlite")
        SyncLock CreateLock
            If Not IO.File.Exists(file) Then
                Dim tmp = file & ".new"
                If IO.File.Exists(tmp) Then IO.File.Delete(tmp)
                Try
                    Using eng As New SqlEngine(tmp)
                        eng.RunScript(Program.SchemaFile)
                        eng.RunScript(Program.SeedFile)
                    End Using
                Catch ex As Exception
                    If IO.File.Exists(tmp) Then IO.File.Delete(tmp)
                    Throw New SqlError(4060, "Cannot open database """ & name & """ requested by the login: " & ex.Message)
                End Try
                IO.File.Move(tmp, file)
                Program.Log("catalog " & name & " created from " & Program.SchemaFile)
            End If
        End SyncLock
        Dim e As New SqlEngine(file)
        e.Exec("PRAGMA journal_mode = WAL")
        Return e
    End Function

    Private Sub RunScript(file As String)
        If Not IO.File.Exists(file) Then Return
        Dim script = IO.File.ReadAllText(file)
        Exec("BEGIN")
        For Each batch In Tsql.SplitGo(script)
            Try
                Execute(batch, Nothing, Sub(r)
                                        End Sub)
            Catch ex As Exception
                Exec("ROLLBACK")
                Throw New Exception(Path.GetFileName(file) & ": " & ex.Message & " in: " & batch.Trim())
            End Try
        Next
        Exec("COMMIT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If InTran Then Exec("ROLLBACK")
        Catch
        End Try
        Cn.Dispose()
    End Sub

    ''' <summary>Stops the statement running (from another thread).</summary>
    Public Sub Interrupt()
        sqlite3_interrupt(Db)
    End Sub

    Public ReadOnly Property InTran As Boolean
        Get
            Return sqlite3_get_autocommit(Db) = 0
        End Get
    End Property

    ' ---------------------------------------------------------------- ISqlContext

    Private Function ParamIsText(name As String) As Boolean Implements ISqlContext.ParamIsText
        Dim p As SqlParam = Nothing
        Return prms.TryGetValue(name, p) AndAlso p.IsText
    End Function

    Private Function LoadSchema() As Dictionary(Of String, Dictionary(Of String, String))
        If schema Is Nothing Then
            Dim s As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
            For Each r In Query("SELECT name FROM sqlite_master WHERE type IN ('table','view')")
                Dim cols As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each c In Query("PRAGMA table_info(""" & CStr(r(0)).Replace("""", """""") & """)")
                    cols(CStr(c(1))) = If(TypeOf c(2) Is String, CStr(c(2)), "")
                Next
                s(CStr(r(0))) = cols
            Next
            schema = s
        End If
        Return schema
    End Function

    Private Function ColumnType(table As String, column As String) As String Implements ISqlContext.ColumnType
        Dim s = LoadSchema()
        If table IsNot Nothing Then
            Dim cols As Dictionary(Of String, String) = Nothing
            Dim ty As String = Nothing
            If s.TryGetValue(table, cols) AndAlso cols.TryGetValue(column, ty) Then Return ty
            Return Nothing
        End If
        For Each cols In s.Values
            Dim ty As String = Nothing
            If cols.TryGetValue(column, ty) AndAlso Tsql.IsTextType(ty) Then Return ty
        Next
        Return Nothing
    End Function

    Private Function IsTable(name As String) As Boolean Implements ISqlContext.IsTable
        Return LoadSchema().ContainsKey(name)
    End Function

    ' ---------------------------------------------------------------- execution

    ''' <summary>Runs a T-SQL batch; each statement's outcome goes to emit. Throws SqlError at the first failure.</summary>
    Public Sub Execute(sql As String, params As List(Of SqlParam), emit As Action(Of StmtResult))
        prms.Clear()
        If params IsNot Nothing Then
            For Each p In params
                prms(p.Name) = p
            Next
        End If
        For Each stmt In Tsql.Split(Tsql.Tokenize(sql))
            ExecuteOne(stmt, emit)
        Next
    End Sub

    Private Sub ExecuteOne(stmt As List(Of Tok), emit As Action(Of StmtResult))
        Dim words = stmt.Where(Function(x) x.Kind = TK.Ident).Select(Function(x) x.Text.ToUpperInvariant()).ToList()
        Dim first = If(stmt.First(Function(x) x.Kind <> TK.Ws).Kind = TK.Ident, words(0), "")
        Dim second = If(words.Count > 1, words(1), "")
        Select Case first
            Case "SET"
                Dim onOff = words.Count > 2 AndAlso words(2) = "ON"
                If second = "NOCOUNT" Then NoCount = onOff
                If second = "FMTONLY" Then FmtOnly = onOff
                Return ' other SET options have no meaning here
            Case "USE"
                ' USE is accepted and ignored, so the engine stays on the catalog it was opened
                ' with. SQL Server switches the session's current database.
                Return
            Case "BEGIN"
                If second = "TRAN" OrElse second = "TRANSACTION" Then
                    ' SQL Server lets BEGIN TRAN nest and simply raises @@TRANCOUNT. Here a second
                    ' BEGIN TRAN inside an open transaction issues BEGIN IMMEDIATE again, and
                    ' SQLite rejects that with an error.
                    Exec("BEGIN IMMEDIATE")
                    If OnTran IsNot Nothing Then OnTran(8)
                    Return
                End If
            Case "COMMIT"
                ' A COMMIT with no open transaction is silently accepted here and still reports 9
                ' to OnTran. SQL Server raises error 3902 for it.
                If InTran Then Exec("COMMIT")
                If OnTran IsNot Nothing Then OnTran(9)
                Return
            Case "ROLLBACK"
                Dim name = stmt.Where(Function(x) x.IsName).Skip(1).FirstOrDefault(Function(x) Not x.IsW("TRAN") AndAlso Not x.IsW("TRANSACTION") AndAlso Not x.IsW("WORK"))
                If name IsNot Nothing Then
                    Exec("ROLLBACK TO """ & name.Text & """")
                    Return
                End If
                ' A ROLLBACK with no open transaction is likewise accepted silently here and
                ' reports 10. SQL Server raises error 3903 for it.
                If InTran Then Exec("ROLLBACK")
                If OnTran IsNot Nothing Then OnTran(10)
                Return
            Case "SAVE"
                Dim name = stmt.Where(Function(x) x.IsName).Skip(2).FirstOrDefault()
                If name IsNot Nothing Then Exec("SAVEPOINT """ & name.Text & """")
                Return
        End Select
        Dim text = Tsql.Rewrite(stmt, Me)
        Dim cmd As UShort = 0
        Select Case first
            Case "SELECT" : cmd = &HC1
            Case "INSERT" : cmd = &HC3
            Case "DELETE" : cmd = &HC4
            Case "UPDATE" : cmd = &HC5
            Case "CREATE", "ALTER", "DROP" : schema = Nothing
        End Select
        If FmtOnly AndAlso (cmd = &HC3 OrElse cmd = &HC4 OrElse cmd = &HC5) Then Return
        Try
            Run(text, cmd, emit)
        Catch ex As SqlError
            Program.Log("error " & ex.Number & ": " & ex.Message & " | " & Tsql.Render(stmt).Trim() & " | sqlite: " & text.Trim())
            Throw
        End Try
        If first = "CREATE" OrElse first = "ALTER" OrElse first = "DROP" Then schema = Nothing
    End Sub

    Public Sub Exec(sql As String)
        Run(sql, 0, Sub(r)
                    End Sub)
    End Sub

    Private Function Query(sql As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Run(sql, 0, Sub(r)
                        If r.Rows IsNot Nothing Then rows.AddRange(r.Rows)
                    End Sub, raw:=True)
        Return rows
    End Function

    Private Function LastError() As SqlError
        Dim msg = Marshal.PtrToStringUni(sqlite3_errmsg16(Db))
        Dim num = 50000
        If msg.Contains("UNIQUE constraint") Then
            num = 2627
        ElseIf msg.Contains("NOT NULL constraint") Then
            num = 515
        ElseIf msg.Contains("FOREIGN KEY constraint") OrElse msg.Contains("CHECK constraint") Then
            num = 547
        ElseIf msg.StartsWith("no such table") Then
            num = 208
        ElseIf msg.StartsWith("no such column") Then
            num = 207
        ElseIf msg.Contains("syntax error") Then
            num = 102
        ElseIf msg.Contains("database is locked") Then
            num = 1222
        End If
        Return New SqlError(num, msg)
    End Function

    Private Sub Run(sql As String, cmd As UShort, emit As Action(Of StmtResult), Optional raw As Boolean = False)
        Dim buf = Marshal.StringToHGlobalUni(sql)
        Try
            Dim cur = buf
            Do
                Dim stmt As IntPtr, tail As IntPtr
                If sqlite3_prepare16_v2(Db, cur, -1, stmt, tail) <> 0 Then Throw LastError()
                If stmt = IntPtr.Zero Then Exit Do
                Try
                    Bind(stmt)
                    Dim ncol = sqlite3_column_count(stmt)
                    If ncol > 0 Then
                        Dim cols As New List(Of ColInfo)
                        For i = 0 To ncol - 1
                            Dim d = sqlite3_column_decltype16(stmt, i)
                            Dim name = Marshal.PtrToStringUni(sqlite3_column_name16(stmt, i))
                            ' an expression without alias has no name in SQL Server
                            If d = IntPtr.Zero AndAlso name.IndexOfAny("()+-*/|' ".ToCharArray()) >= 0 Then name = ""
                            cols.Add(New ColInfo With {.Name = name,
                                                       .Decl = If(d = IntPtr.Zero, Nothing, Marshal.PtrToStringUni(d))})
                        Next
                        Dim rows As New List(Of Object())
                        Do While Not FmtOnly OrElse raw
                            Dim rc = sqlite3_step(stmt)
                            If rc = SQLITE_DONE Then Exit Do
                            If rc <> SQLITE_ROW Then Throw LastError()
                            Dim row(ncol - 1) As Object
                            For i = 0 To ncol - 1
                                row(i) = ReadValue(stmt, i)
                            Next
                            rows.Add(row)
                        Loop
                        If Not raw Then ResultTypes.Apply(cols, rows)
                        emit(New StmtResult With {.Cmd = &HC1, .Columns = cols, .Rows = rows, .Count = rows.Count})
                    Else
                        Dim rc As Integer
                        Do
                            rc = sqlite3_step(stmt)
                        Loop While rc = SQLITE_ROW
                        If rc <> SQLITE_DONE Then Throw LastError()
                        If cmd = &HC3 OrElse cmd = &HC4 OrElse cmd = &HC5 Then
                            emit(New StmtResult With {.Cmd = cmd, .Count = sqlite3_changes(Db)})
                        End If
                    End If
                Finally
                    sqlite3_finalize(stmt)
                End Try
                cur = tail
            Loop While Marshal.ReadInt16(cur) <> 0
        Finally
            Marshal.FreeHGlobal(buf)
        End Try
    End Sub

    Private Sub Bind(stmt As IntPtr)
        For i = 1 To sqlite3_bind_parameter_count(stmt)
            Dim name = Marshal.PtrToStringUTF8(sqlite3_bind_parameter_name(stmt, i))
            Dim p As SqlParam = Nothing
            If name Is Nothing OrElse Not prms.TryGetValue(name, p) Then
                Throw New SqlError(137, "Must declare the scalar variable """ & name & """.")
            End If
            Dim v = p.Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                sqlite3_bind_null(stmt, i)
            ElseIf TypeOf v Is String Then
                Dim s = CStr(v)
                sqlite3_bind_text16(stmt, i, s, s.Length * 2, Transient)
            ElseIf TypeOf v Is DateTime Then
                Dim s = Tsql.FormatDate(CDate(v))
                sqlite3_bind_text16(stmt, i, s, s.Length * 2, Transient)
            ElseIf TypeOf v Is Boolean Then
                sqlite3_bind_int64(stmt, i, If(CBool(v), 1L, 0L))
            ElseIf TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                sqlite3_bind_double(stmt, i, Convert.ToDouble(v, CultureInfo.InvariantCulture))
            ElseIf TypeOf v Is Byte() Then
                Dim b = DirectCast(v, Byte())
                If b.Length = 0 Then sqlite3_bind_zeroblob(stmt, i, 0) Else sqlite3_bind_blob(stmt, i, b, b.Length, Transient)
            ElseIf TypeOf v Is Guid Then
                Dim s = DirectCast(v, Guid).ToString("D").ToUpperInvariant()
                sqlite3_bind_text16(stmt, i, s, s.Length * 2, Transient)
            Else
                sqlite3_bind_int64(stmt, i, Convert.ToInt64(v, CultureInfo.InvariantCulture))
            End If
        Next
    End Sub

    Private Shared Function ReadValue(stmt As IntPtr, i As Integer) As Object
        Select Case sqlite3_column_type(stmt, i)
            Case 1 : Return sqlite3_column_int64(stmt, i)
            Case 2 : Return sqlite3_column_double(stmt, i)
            Case 3
                Dim p = sqlite3_column_text16(stmt, i)
                Return Marshal.PtrToStringUni(p, sqlite3_column_bytes16(stmt, i) \ 2)
            Case 4
                Dim n = sqlite3_column_bytes(stmt, i)
                Dim b(n - 1) As Byte
                If n > 0 Then Marshal.Copy(sqlite3_column_blob(stmt, i), b, 0, n)
                Return b
            Case Else : Return DBNull.Value
        End Select
    End Function

    ' ---------------------------------------------------------------- SQL Server functions for SQLite

    Private Shared Function IsNull(o As Object) As Boolean
        Return o Is Nothing OrElse TypeOf o Is DBNull
    End Function

    Private Shared Function AsDate(o As Object, ByRef d As DateTime) As Boolean
        If IsNull(o) Then Return False
        If TypeOf o Is String Then Return Tsql.ParseDate(CStr(o), d)
        Return False
    End Function

    Private Shared Sub RegisterFunctions(cn As SqliteConnection)
        cn.CreateCollation("TSQL", Function(a, b) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
        cn.CreateFunction(Of Object, Object, Object)("like", Function(pat, x) TsqlLike(pat, x, Nothing), True)
        cn.CreateFunction(Of Object, Object, Object, Object)("like", Function(pat, x, esc) TsqlLike(pat, x, esc), True)
        cn.CreateFunction(Of Object, Object)("tsql_len", Function(x) If(IsNull(x), Nothing, CObj(CLng(Convert.ToString(x, CultureInfo.InvariantCulture).TrimEnd(" "c).Length))), True)
        cn.CreateFunction(Of Object, Object, Object)("tsql_left", Function(x, n) If(IsNull(x) OrElse IsNull(n), Nothing,
            CObj(Left(Convert.ToString(x, CultureInfo.InvariantCulture), CInt(n)))), True)
        cn.CreateFunction(Of Object, Object, Object)("tsql_right", Function(x, n) If(IsNull(x) OrElse IsNull(n), Nothing,
            CObj(Right(Convert.ToString(x, CultureInfo.InvariantCulture), CInt(n)))), True)
        cn.CreateFunction(Of Object, Object, Object)("charindex", Function(f, s) CharIndex(f, s, 1L), True)
        cn.CreateFunction(Of Object, Object, Object, Object)("charindex", Function(f, s, st) CharIndex(f, s, st), True)
        cn.CreateFunction(Of Object, Object)("year", Function(x) DatePart("year", x), True)
        cn.CreateFunction(Of Object, Object)("month", Function(x) DatePart("month", x), True)
        cn.CreateFunction(Of Object, Object)("day", Function(x) DatePart("day", x), True)
        cn.CreateFunction(Of Object, Object, Object)("datepart", Function(p, x) DatePart(CStr(p), x), True)
        cn.CreateFunction(Of Object, Object, Object, Object)("dateadd", AddressOf DateAdd, True)
        cn.CreateFunction(Of Object, Object, Object, Object)("datediff", AddressOf DateDiff, True)
        cn.CreateFunction(Of Object, Object, Object)("tsql_convert", Function(ty, x) ConvertTo(CStr(ty), x, Nothing), True)
        cn.CreateFunction(Of Object, Object, Object, Object)("tsql_convert", Function(ty, x, st) ConvertTo(CStr(ty), x, st), True)
    End Sub

    Private Shared ReadOnly LikeCache As New Concurrent.ConcurrentDictionary(Of String, Regex)

    ''' <summary>T-SQL LIKE: % _ [set] [^set], case-insensitive as the default collation.</summary>
    Private Shared Function TsqlLike(pat As Object, x As Object, esc As Object) As Object
        If IsNull(pat) OrElse IsNull(x) Then Return Nothing
        Dim p = Convert.ToString(pat, CultureInfo.InvariantCulture)
        Dim e = If(IsNull(esc), "", CStr(esc))
        Dim rx = LikeCache.GetOrAdd(e & ChrW(0) & p, Function(k)
            Dim sb As New StringBuilder("^")
            Dim i = 0
            While i < p.Length
                Dim c = p(i)
                If e <> "" AndAlso c = e(0) AndAlso i + 1 < p.Length Then
                    sb.Append(Regex.Escape(p(i + 1).ToString())) : i += 2 : Continue While
                End If
                Select Case c
                    Case "%"c : sb.Append(".*")
                    Case "_"c : sb.Append(".")
                    Case "["c
                        Dim close = p.IndexOf("]"c, i + 1)
                        If close < 0 Then
                            sb.Append("\[")
                        Else
                            Dim body = p.Substring(i + 1, close - i - 1)
                            Dim neg = body.StartsWith("^")
                            If neg Then body = body.Substring(1)
                            sb.Append("[").Append(If(neg, "^", "")).Append(body.Replace("\", "\\").Replace("[", "\[")).Append("]")
                            i = close
                        End If
                    Case Else : sb.Append(Regex.Escape(c.ToString()))
                End Select
                i += 1
            End While
            Return New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
        End Function)
        Return If(rx.IsMatch(Convert.ToString(x, CultureInfo.InvariantCulture)), 1L, 0L)
    End Function

    Private Shared Function CharIndex(f As Object, s As Object, st As Object) As Object
        If IsNull(f) OrElse IsNull(s) Then Return Nothing
        Dim start = Math.Max(1, CInt(st)) - 1
        Dim str = Convert.ToString(s, CultureInfo.InvariantCulture)
        If start > str.Length Then Return 0L
        Return CLng(str.IndexOf(Convert.ToString(f, CultureInfo.InvariantCulture), start, StringComparison.OrdinalIgnoreCase) + 1)
    End Function

    Private Shared Function PartName(p As String) As String
        Select Case p.Trim().ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "year"
            Case "quarter", "qq", "q" : Return "quarter"
            Case "month", "mm", "m" : Return "month"
            Case "dayofyear", "dy", "y" : Return "dayofyear"
            Case "day", "dd", "d" : Return "day"
            Case "week", "wk", "ww" : Return "week"
            Case "weekday", "dw" : Return "weekday"
            Case "hour", "hh" : Return "hour"
            Case "minute", "mi", "n" : Return "minute"
            Case "second", "ss", "s" : Return "second"
            Case "millisecond", "ms" : Return "millisecond"
        End Select
        Throw New ArgumentException("unknown date part " & p)
    End Function

    Private Shared Function DatePart(p As String, x As Object) As Object
        Dim d As DateTime
        If Not AsDate(x, d) Then Return Nothing
        Select Case PartName(p)
            Case "year" : Return CLng(d.Year)
            Case "quarter" : Return CLng((d.Month - 1) \ 3 + 1)
            Case "month" : Return CLng(d.Month)
            Case "dayofyear" : Return CLng(d.DayOfYear)
            Case "day" : Return CLng(d.Day)
            Case "week" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
            ' Sunday is always counted as 1 here, because SET DATEFIRST is dropped with the other
            ' SET options. In SQL Server the weekday number depends on the DATEFIRST setting.
            Case "weekday" : Return CLng(d.DayOfWeek) + 1
            Case "hour" : Return CLng(d.Hour)
            Case "minute" : Return CLng(d.Minute)
            Case "second" : Return CLng(d.Second)
            Case Else : Return CLng(d.Millisecond)
        End Select
    End Function

    Private Shared Function DateAdd(p As Object, n As Object, x As Object) As Object
        Dim d As DateTime
        If IsNull(n) OrElse Not AsDate(x, d) Then Return Nothing
        Dim k = System.Convert.ToDouble(n, CultureInfo.InvariantCulture)
        Dim ki = CInt(Math.Truncate(k))
        Select Case PartName(CStr(p))
            Case "year" : d = d.AddYears(ki)
            Case "quarter" : d = d.AddMonths(3 * ki)
            Case "month" : d = d.AddMonths(ki)
            Case "week" : d = d.AddDays(7 * ki)
            Case "hour" : d = d.AddHours(ki)
            Case "minute" : d = d.AddMinutes(ki)
            Case "second" : d = d.AddSeconds(ki)
            Case "millisecond" : d = d.AddMilliseconds(ki)
            Case Else : d = d.AddDays(ki)
        End Select
        Return Tsql.FormatDate(d)
    End Function

    Private Shared Function DateDiff(p As Object, a As Object, b As Object) As Object
        Dim d1, d2 As DateTime
        If Not AsDate(a, d1) OrElse Not AsDate(b, d2) Then Return Nothing
        Select Case PartName(CStr(p))
            Case "year" : Return CLng(d2.Year - d1.Year)
            Case "quarter" : Return CLng((d2.Year - d1.Year) * 4 + (d2.Month - 1) \ 3 - (d1.Month - 1) \ 3)
            Case "month" : Return CLng((d2.Year - d1.Year) * 12 + d2.Month - d1.Month)
            Case "week" : Return CLng(Math.Floor((d2.Date.AddDays(-CInt(d2.DayOfWeek)) - d1.Date.AddDays(-CInt(d1.DayOfWeek))).TotalDays / 7))
            Case "hour" : Return CLng(Math.Floor((d2 - d1.Date.AddHours(d1.Hour)).TotalHours) - Math.Floor((d2 - d2.Date.AddHours(d2.Hour)).TotalHours))
            Case "minute" : Return CLng((New DateTime(d2.Year, d2.Month, d2.Day, d2.Hour, d2.Minute, 0) - New DateTime(d1.Year, d1.Month, d1.Day, d1.Hour, d1.Minute, 0)).TotalMinutes)
            Case "second" : Return CLng((d2.AddMilliseconds(-d2.Millisecond) - d1.AddMilliseconds(-d1.Millisecond)).TotalSeconds)
            ' DATEDIFF results are returned as 64-bit values here, so large millisecond or second
            ' spans come back whole. SQL Server's DATEDIFF returns int and raises an overflow
            ' error when the count does not fit.
            Case "millisecond" : Return CLng((d2 - d1).TotalMilliseconds)
            Case Else : Return CLng((d2.Date - d1.Date).TotalDays)
        End Select
    End Function

    ''' <summary>CONVERT(type, x [, style]) and CAST(x AS type).</summary>
    Private Shared Function ConvertTo(ty As String, x As Object, style As Object) As Object
        If IsNull(x) Then Return Nothing
        Dim t = ty.Trim().ToLowerInvariant()
        Dim baseType = Regex.Match(t, "^[a-z0-9_ ]+").Value.Trim()
        Dim args = Regex.Match(t, "\(([^)]*)\)").Groups(1).Value
        Dim st = If(IsNull(style), 0, System.Convert.ToInt32(style, CultureInfo.InvariantCulture))
        Dim inv = CultureInfo.InvariantCulture
        Try
            Select Case baseType
                Case "int", "integer", "bigint", "smallint", "tinyint"
                    If TypeOf x Is Long Then Return x
                    If TypeOf x Is Double Then Return CLng(Math.Truncate(CDbl(x)))
                    ' A string with a fraction, such as '1.5', is truncated to 1 here, and
                    ' smallint and tinyint get no range check. SQL Server fails to convert '1.5'
                    ' to int and raises an arithmetic overflow for values outside the target type.
                    Return CLng(Math.Truncate(Decimal.Parse(CStr(x).Trim(), NumberStyles.Float, inv)))
                Case "bit"
                    If TypeOf x Is String Then
                        Dim s = CStr(x).Trim()
                        If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                        If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                        Return If(Double.Parse(s, inv) <> 0, 1L, 0L)
                    End If
                    Return If(System.Convert.ToDouble(x, inv) <> 0, 1L, 0L)
                Case "decimal", "numeric", "money", "smallmoney", "float", "real"
                    Dim v = If(TypeOf x Is String, Double.Parse(CStr(x).Trim(), NumberStyles.Float, inv), System.Convert.ToDouble(x, inv))
                    If baseType = "money" OrElse baseType = "smallmoney" Then Return Math.Round(v, 4)
                    If baseType = "decimal" OrElse baseType = "numeric" Then
                        Dim parts = args.Split(","c)
                        Return Math.Round(v, If(parts.Length > 1, Integer.Parse(parts(1).Trim()), 0), MidpointRounding.AwayFromZero)
                    End If
                    Return v
                Case "datetime", "smalldatetime", "datetime2", "date"
                    Dim d As DateTime
                    If TypeOf x Is String Then
                        Dim s = CStr(x).Trim()
                        Dim fmt As String = Nothing
                        Select Case st Mod 100
                            Case 3 : fmt = "dd/MM/yyyy"
                            Case 4 : fmt = "dd.MM.yyyy"
                            Case 5 : fmt = "dd-MM-yyyy"
                            Case 1 : fmt = "MM/dd/yyyy"
                            Case 12 : fmt = "yyyyMMdd"
                        End Select
                        If st Mod 100 < 100 AndAlso st >= 100 AndAlso fmt IsNot Nothing AndAlso s.Length > fmt.Length Then s = s.Substring(0, fmt.Length)
                        If st < 100 AndAlso fmt IsNot Nothing Then fmt = fmt.Replace("yyyy", "yy")
                        If Not (fmt IsNot Nothing AndAlso DateTime.TryParseExact(s, fmt, inv, DateTimeStyles.None, d)) AndAlso Not Tsql.ParseDate(s, d) Then
                            Throw New FormatException()
                        End If
                    ElseIf TypeOf x Is Double OrElse TypeOf x Is Long Then
                        d = New DateTime(1900, 1, 1).AddDays(System.Convert.ToDouble(x, inv))
                    Else
                        Throw New FormatException()
                    End If
                    If baseType = "date" Then d = d.Date
                    Return Tsql.FormatDate(d)
                Case "uniqueidentifier"
                    ' Any string is upper-cased and returned without checking its form. SQL Server
                    ' raises a conversion error for text that is not a valid uniqueidentifier.
                    Return CStr(x).ToUpperInvariant()
                Case "varbinary", "binary", "image"
                    If TypeOf x Is Byte() Then Return x
                    Return Text.Encoding.Unicode.GetBytes(System.Convert.ToString(x, inv))
                Case Else ' character types
                    Dim s As String
                    Dim d As DateTime
                    If TypeOf x Is String AndAlso Tsql.IsStoredDate(CStr(x)) AndAlso DateTime.TryParseExact(CStr(x), Tsql.DateFormat, inv, DateTimeStyles.None, d) Then
                        Select Case st
                            Case 101 : s = d.ToString("MM/dd/yyyy", inv)
                            Case 103 : s = d.ToString("dd/MM/yyyy", inv)
                            Case 104 : s = d.ToString("dd.MM.yyyy", inv)
                            Case 105 : s = d.ToString("dd-MM-yyyy", inv)
                            Case 108 : s = d.ToString("HH:mm:ss", inv)
                            Case 112 : s = d.ToString("yyyyMMdd", inv)
                            Case 120 : s = d.ToString("yyyy-MM-dd HH:mm:ss", inv)
                            Case 126 : s = d.ToString("yyyy-MM-ddTHH:mm:ss.fff", inv)
                            Case 121 : s = CStr(x)
                            Case Else : s = d.ToString("MMM d yyyy h:mmtt", inv)
                        End Select
                    ElseIf TypeOf x Is Double Then
                        s = CDbl(x).ToString("R", inv)
                    ElseIf TypeOf x Is Byte() Then
                        s = Text.Encoding.Unicode.GetString(DirectCast(x, Byte()))
                    Else
                        s = System.Convert.ToString(x, inv)
                    End If
                    Dim n As Integer
                    ' When no length is given, as in CONVERT(varchar, x), the string is left whole
                    ' here. SQL Server limits such a conversion to 30 characters.
                    If Integer.TryParse(args.Trim(), n) AndAlso n > 0 AndAlso s.Length > n Then s = s.Substring(0, n)
                    Return s
            End Select
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
            Throw New InvalidOperationException("Conversion failed when converting '" & System.Convert.ToString(x, inv) & "' to " & ty & ".")
        End Try
    End Function
End Class

''' <summary>SQL Server types for result columns: from the declared type, else from the values; values converted to them.</summary>
Friend Module ResultTypes
    Private ReadOnly DeclRx As New Regex("^\s*([a-z_ ]+?)\s*(?:\(\s*(-?\d+)\s*(?:,\s*(\d+)\s*)?\))?\s*$", RegexOptions.Compiled)

    Public Sub Apply(cols As List(Of ColInfo), rows As List(Of Object()))
        For i = 0 To cols.Count - 1
            Dim c = cols(i)
            If c.Decl Is Nothing OrElse Not FromDecl(c) Then FromValues(c, rows, i)
            Dim maxLen = 0
            For Each r In rows
                Try
                    r(i) = ToKind(c, r(i))
                Catch ex As Exception
                    Throw New SqlError(245, "Conversion failed when converting the value '" & Convert.ToString(r(i), CultureInfo.InvariantCulture) &
                                       "' of column " & c.Name & " to " & c.Kind & ".")
                End Try
                If c.Kind = "nvarchar" AndAlso TypeOf r(i) Is String Then maxLen = Math.Max(maxLen, CStr(r(i)).Length)
                If c.Kind = "varbinary" AndAlso TypeOf r(i) Is Byte() Then maxLen = Math.Max(maxLen, DirectCast(r(i), Byte()).Length)
            Next
            Dim limit = If(c.Kind = "nvarchar", 4000, 8000)
            If (c.Kind = "nvarchar" OrElse c.Kind = "varbinary") AndAlso c.Len <> -1 AndAlso maxLen > c.Len Then
                c.Len = If(maxLen <= limit, maxLen, -1)
            End If
        Next
    End Sub

    Private Function FromDecl(c As ColInfo) As Boolean
        Dim m = DeclRx.Match(c.Decl.ToLowerInvariant())
        If Not m.Success Then Return False
        Dim n1 = If(m.Groups(2).Success, Integer.Parse(m.Groups(2).Value), 0)
        Dim n2 = If(m.Groups(3).Success, Integer.Parse(m.Groups(3).Value), 0)
        Select Case m.Groups(1).Value
            Case "int", "integer" : c.Kind = "int"
            Case "bigint", "smallint", "tinyint", "bit", "money", "smallmoney", "real", "datetime", "datetime2", "date"
                c.Kind = m.Groups(1).Value
            Case "smalldatetime" : c.Kind = "datetime"
            Case "float", "double", "double precision" : c.Kind = "float"
            Case "decimal", "numeric"
                c.Kind = "decimal"
                c.Prec = CByte(If(m.Groups(2).Success, Math.Min(Math.Max(n1, 1), 38), 18))
                c.Scale = CByte(Math.Min(n2, c.Prec))
            Case "nvarchar", "varchar", "nchar", "char", "character", "character varying", "national char", "national character varying"
                c.Kind = "nvarchar"
                c.Len = If(Not m.Groups(2).Success, 1, If(n1 < 0 OrElse n1 > 4000, -1, n1))
            Case "sysname" : c.Kind = "nvarchar" : c.Len = 128
            Case "time" : c.Kind = "nvarchar" : c.Len = 16
            Case "ntext", "text", "xml" : c.Kind = "nvarchar" : c.Len = -1
            Case "varbinary", "binary"
                c.Kind = "varbinary"
                c.Len = If(Not m.Groups(2).Success, 1, If(n1 < 0 OrElse n1 > 8000, -1, n1))
            Case "image", "timestamp", "rowversion" : c.Kind = "varbinary" : c.Len = -1
            Case "uniqueidentifier" : c.Kind = "guid"
            Case Else : Return False
        End Select
        Return True
    End Function

    Private Function FromValues(c As ColInfo, rows As List(Of Object()), i As Integer) As Boolean
        Dim kind As String = Nothing
        Dim allDates = True
        For Each r In rows
            Dim v = r(i)
            If TypeOf v Is DBNull Then Continue For
            Dim k As String
            If TypeOf v Is Long Then
                Dim l = CLng(v)
                k = If(l < Integer.MinValue OrElse l > Integer.MaxValue, "bigint", "int")
            ElseIf TypeOf v Is Double Then
                k = "float"
            ElseIf TypeOf v Is String Then
                k = "nvarchar"
                If allDates AndAlso Not Tsql.IsStoredDate(CStr(v)) Then allDates = False
            Else
                k = "varbinary"
            End If
            If kind Is Nothing OrElse kind = k Then
                kind = k
            ElseIf (kind = "int" OrElse kind = "bigint") AndAlso (k = "int" OrElse k = "bigint") Then
                kind = "bigint"
            ElseIf (kind = "int" OrElse kind = "bigint" OrElse kind = "float") AndAlso (k = "int" OrElse k = "bigint" OrElse k = "float") Then
                kind = "float"
            Else
                kind = "nvarchar"
                allDates = False
            End If
        Next
        If kind Is Nothing Then kind = "int"
        If kind = "nvarchar" AndAlso allDates Then kind = "datetime"
        c.Kind = kind
        c.Len = If(kind = "varbinary", -1, 1)
        Return True
    End Function

    Private Function ToKind(c As ColInfo, v As Object) As Object
        If TypeOf v Is DBNull Then Return v
        Dim inv = CultureInfo.InvariantCulture
        Select Case c.Kind
            Case "int" : Return CInt(ToLong(v))
            Case "bigint" : Return ToLong(v)
            Case "smallint" : Return CShort(ToLong(v))
            Case "tinyint" : Return CByte(ToLong(v))
            Case "bit"
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return True
                    If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return False
                    Return Double.Parse(s, inv) <> 0
                End If
                Return Convert.ToDouble(v, inv) <> 0
            Case "money", "smallmoney", "decimal"
                Dim d = If(TypeOf v Is String, Decimal.Parse(CStr(v).Trim(), NumberStyles.Float, inv), Convert.ToDecimal(v, inv))
                Return Math.Round(d, If(c.Kind = "decimal", CInt(c.Scale), 4), MidpointRounding.AwayFromZero)
            Case "float" : Return If(TypeOf v Is String, Double.Parse(CStr(v), inv), Convert.ToDouble(v, inv))
            Case "real" : Return CSng(If(TypeOf v Is String, Double.Parse(CStr(v), inv), Convert.ToDouble(v, inv)))
            Case "datetime", "datetime2", "date"
                Dim d As DateTime
                If TypeOf v Is String AndAlso Tsql.ParseDate(CStr(v), d) Then Return If(c.Kind = "date", d.Date, d)
                Throw New FormatException()
            Case "nvarchar"
                If TypeOf v Is String Then Return v
                If TypeOf v Is Double Then Return CDbl(v).ToString("R", inv)
                If TypeOf v Is Byte() Then Return Text.Encoding.UTF8.GetString(DirectCast(v, Byte()))
                Return Convert.ToString(v, inv)
            Case "varbinary"
                If TypeOf v Is Byte() Then Return v
                Return Text.Encoding.UTF8.GetBytes(Convert.ToString(v, inv))
            Case "guid"
                If TypeOf v Is Byte() AndAlso DirectCast(v, Byte()).Length = 16 Then Return New Guid(DirectCast(v, Byte()))
                Return Guid.Parse(CStr(v))
        End Select
        Return v
    End Function

    Private Function ToLong(v As Object) As Long
        If TypeOf v Is Long Then Return CLng(v)
        If TypeOf v Is Double Then Return CLng(Math.Truncate(CDbl(v)))
        Return CLng(Math.Truncate(Decimal.Parse(CStr(v).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture)))
    End Function
End Module
