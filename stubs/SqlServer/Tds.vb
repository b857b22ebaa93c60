' Stand-in for SQL Server's network side: the part of TDS 7.4 that System.Data.SqlClient speaks
' (PRELOGIN without encryption, LOGIN7, SQL batches, RPC sp_executesql, transaction-manager requests,
' attention), one Session per connection.
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Threading

''' <summary>A little-endian byte buffer for the tokens of one response.</summary>
Friend Class TdsBuffer
    Private ms As New MemoryStream

    Public ReadOnly Property Length As Integer
        Get
            Return CInt(ms.Length)
        End Get
    End Property

    Public Sub B(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub

    Public Sub I32(v As Integer)
        ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub

    Public Sub U32(v As UInteger)
        ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub

    Public Sub I64(v As Long)
        ms.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub

    Public Sub Bytes(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub

    Public Sub BVarChar(s As String)
        B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub UsVarChar(s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub PatchU16(pos As Integer, v As Integer)
        Dim at = ms.Position
        ms.Position = pos
        B(v) : B(v >> 8)
        ms.Position = at
    End Sub

    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function

    Public Sub Clear()
        ms.SetLength(0)
    End Sub
End Class

Friend Class Session
    Private Const DONE_MORE As Integer = 1, DONE_ERROR As Integer = 2, DONE_COUNT As Integer = &H10, DONE_ATTN As Integer = &H20
    ''' <summary>
    ''' Every text column and the login's collation change report this one fixed collation. SQL
    ''' Server reports the actual collation of the database and of each column.
    ''' </summary>
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34} ' SQL_Latin1_General_CP1_CI_AS
    Private Shared lastTran As Long

    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly spid As Integer
    Private packetSize As Integer = 4096
    Private engine As SqlEngine
    Private tranId As Long
    Private ReadOnly outBuf As New TdsBuffer
    Private lastDone As Integer = -1

    Public Sub New(client As TcpClient, spid As Integer)
        Me.client = client
        Me.spid = spid
        stream = client.GetStream()
    End Sub

    ''' <summary>Serves the requests one after the other; a reader thread takes them in, so that an
    ''' attention (cancel) can interrupt the statement running.</summary>
    Public Sub Run()
        Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True}
        reader.Start()
        Try
            For Each m In inbox.GetConsumingEnumerable()
                Dim type = m.Item1, status = m.Item2, msg = m.Item3
                If (status And &H18) <> 0 Then ResetConnection()
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : If Not Login(msg) Then Exit For
                    Case 1 : SqlBatch(msg)
                    Case 3 : Rpc(msg)
                    Case &HE : TransactionManager(msg)
                    Case 6
                        outBuf.Clear()
                        attention = False
                        Done(&HFD, DONE_ATTN, 0, 0)
                        Send()
                    Case Else
                        Program.Log("spid " & spid & ": packet type " & type & " is not supported")
                        Exit For
                End Select
            Next
        Catch ex As IOException
        Catch ex As Exception
            Program.Log("spid " & spid & ": " & ex.ToString())
        Finally
            SyncLock Me
                If engine IsNot Nothing Then engine.Dispose()
                engine = Nothing
            End SyncLock
            client.Close()
        End Try
    End Sub

    Private ReadOnly inbox As New Concurrent.BlockingCollection(Of Tuple(Of Integer, Integer, Byte()))
    Private attention As Boolean
    Private busy As Boolean

    Private Sub ReadLoop()
        Try
            Do
                Dim type, status As Integer
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                If type = 6 Then
                    If Program.Verbose Then Program.Log("spid " & spid & ": attention")
                    attention = True
                    SyncLock Me
                        If busy AndAlso engine IsNot Nothing Then engine.Interrupt()
                    End SyncLock
                End If
                inbox.Add(Tuple.Create(type, status, msg))
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Program.Log("spid " & spid & " reader: " & ex.ToString())
        Finally
            inbox.CompleteAdding()
        End Try
    End Sub

    ' ---------------------------------------------------------------- packets

    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = stream.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim data As New MemoryStream
        status = 0
        Do
            Dim hdr = ReadExact(8)
            If hdr Is Nothing Then Return Nothing
            type = hdr(0)
            status = status Or hdr(1)
            Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
            If len > 8 Then
                Dim body = ReadExact(len - 8)
                If body Is Nothing Then Return Nothing
                data.Write(body, 0, body.Length)
            End If
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return data.ToArray()
    End Function

    ''' <summary>Sends the collected tokens as one response message (packet type 4).</summary>
    Private Sub Send()
        Dim data = outBuf.ToArray()
        outBuf.Clear()
        lastDone = -1
        If attention Then Return ' the request was cancelled: only the attention's DONE goes out
        Dim pos = 0, id = 1
        Do
            Dim chunk = Math.Min(packetSize - 8, data.Length - pos)
            Dim last = pos + chunk >= data.Length
            Dim pkt(chunk + 7) As Byte
            pkt(0) = 4
            pkt(1) = CByte(If(last, 1, 0))
            pkt(2) = CByte((chunk + 8) >> 8) : pkt(3) = CByte((chunk + 8) And &HFF)
            pkt(4) = CByte((spid >> 8) And &HFF) : pkt(5) = CByte(spid And &HFF)
            pkt(6) = CByte(id And &HFF)
            Buffer.BlockCopy(data, pos, pkt, 8, chunk)
            stream.Write(pkt, 0, pkt.Length)
            pos += chunk
            id += 1
            If last Then Exit Do
        Loop
        stream.Flush()
    End Sub

    Private Shared Function SkipAllHeaders(msg As Byte()) As Integer
        If msg.Length < 4 Then Return 0
        Dim total = BitConverter.ToInt32(msg, 0)
        Return If(total >= 4 AndAlso total <= msg.Length, total, 0)
    End Function

    ' ---------------------------------------------------------------- tokens

    Private Sub Done(token As Integer, status As Integer, cmd As Integer, count As Long)
        lastDone = outBuf.Length
        outBuf.B(token) : outBuf.U16(status) : outBuf.U16(cmd) : outBuf.I64(count)
    End Sub

    ''' <summary>Ends a response: the last DONE loses its MORE bit, or a final DONE is added.</summary>
    Private Sub FinalDone(token As Integer, errorFlag As Boolean)
        If Not errorFlag AndAlso lastDone >= 0 AndAlso lastDone = outBuf.Length - 13 Then
            Dim st = outBuf.ToArray()
            outBuf.PatchU16(lastDone + 1, (st(lastDone + 1) Or (CInt(st(lastDone + 2)) << 8)) And Not DONE_MORE)
        Else
            Done(token, If(errorFlag, DONE_ERROR, 0), 0, 0)
        End If
    End Sub

    Private Sub ErrorToken(number As Integer, cls As Integer, message As String)
        If message.Length > 2000 Then message = message.Substring(0, 2000)
        ' In this stub, every error carries this fixed server name, an empty procedure name, state
        ' 1 and line number 1. SQL Server fills these from the actual server, procedure, error
        ' state and batch line.
        Const server As String = "SQLSTANDIN"
        outBuf.B(&HAA)
        outBuf.U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        outBuf.I32(number) : outBuf.B(1) : outBuf.B(cls)
        outBuf.UsVarChar(message) : outBuf.BVarChar(server) : outBuf.BVarChar("") : outBuf.I32(1)
    End Sub

    Private Sub EnvString(type As Integer, newValue As String, oldValue As String)
        outBuf.B(&HE3)
        outBuf.U16(1 + 1 + newValue.Length * 2 + 1 + oldValue.Length * 2)
        outBuf.B(type) : outBuf.BVarChar(newValue) : outBuf.BVarChar(oldValue)
    End Sub

    Private Sub EnvBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        outBuf.B(&HE3)
        outBuf.U16(1 + 1 + newValue.Length + 1 + oldValue.Length)
        outBuf.B(type)
        outBuf.B(newValue.Length) : outBuf.Bytes(newValue)
        outBuf.B(oldValue.Length) : outBuf.Bytes(oldValue)
    End Sub

    Private Sub EmitResult(r As StmtResult, token As Integer)
        If r.Columns IsNot Nothing Then
            ColMetadata(r.Columns)
            For Each row In r.Rows
                RowToken(r.Columns, row)
            Next
        End If
        Done(token, DONE_MORE Or If(engine.NoCount, 0, DONE_COUNT), r.Cmd, r.Count)
    End Sub

    Private Sub ColMetadata(cols As List(Of ColInfo))
        outBuf.B(&H81)
        outBuf.U16(cols.Count)
        For Each c In cols
            outBuf.I32(0)       ' user type
            ' In this stub, every column is flagged nullable, whatever its definition. SQL Server
            ' sets the flags from the column's actual nullability, identity and updatability.
            outBuf.U16(&H9)     ' nullable, updatability unknown
            Select Case c.Kind
                Case "int" : outBuf.B(&H26) : outBuf.B(4)
                Case "smallint" : outBuf.B(&H26) : outBuf.B(2)
                Case "tinyint" : outBuf.B(&H26) : outBuf.B(1)
                Case "bigint" : outBuf.B(&H26) : outBuf.B(8)
                Case "bit" : outBuf.B(&H68) : outBuf.B(1)
                Case "money" : outBuf.B(&H6E) : outBuf.B(8)
                Case "smallmoney" : outBuf.B(&H6E) : outBuf.B(4)
                Case "decimal" : outBuf.B(&H6A) : outBuf.B(17) : outBuf.B(c.Prec) : outBuf.B(c.Scale)
                Case "float" : outBuf.B(&H6D) : outBuf.B(8)
                Case "real" : outBuf.B(&H6D) : outBuf.B(4)
                Case "datetime" : outBuf.B(&H6F) : outBuf.B(8)
                ' A datetime2 column is always described with scale 7 and its time is always sent
                ' as five bytes. SQL Server uses the column's declared scale.
                Case "datetime2" : outBuf.B(&H2A) : outBuf.B(7)
                Case "date" : outBuf.B(&H28)
                Case "guid" : outBuf.B(&H24) : outBuf.B(16)
                Case "varbinary" : outBuf.B(&HA5) : outBuf.U16(If(c.Len = -1, &HFFFF, Math.Max(c.Len, 1)))
                Case Else
                    ' In this stub, char, varchar and any other kind without a case of its own go
                    ' out as nvarchar (UTF-16). SQL Server sends varchar and char columns as
                    ' single-byte types in the column's code page.
                    outBuf.B(&HE7) : outBuf.U16(If(c.Len = -1, &HFFFF, Math.Max(c.Len, 1) * 2)) : outBuf.Bytes(Collation)
            End Select
            outBuf.BVarChar(If(c.Name, ""))
        Next
    End Sub

    Private Shared ReadOnly Day1900 As New DateTime(1900, 1, 1)

    Private Sub RowToken(cols As List(Of ColInfo), row As Object())
        outBuf.B(&HD1)
        For i = 0 To cols.Count - 1
            Dim c = cols(i)
            Dim v = row(i)
            Dim isNull = TypeOf v Is DBNull
            Select Case c.Kind
                Case "int" : If isNull Then outBuf.B(0) Else outBuf.B(4) : outBuf.I32(CInt(v))
                Case "smallint" : If isNull Then outBuf.B(0) Else outBuf.B(2) : outBuf.U16(CShort(v))
                Case "tinyint" : If isNull Then outBuf.B(0) Else outBuf.B(1) : outBuf.B(CByte(v))
                Case "bigint" : If isNull Then outBuf.B(0) Else outBuf.B(8) : outBuf.I64(CLng(v))
                Case "bit" : If isNull Then outBuf.B(0) Else outBuf.B(1) : outBuf.B(If(CBool(v), 1, 0))
                Case "money"
                    If isNull Then
                        outBuf.B(0)
                    Else
                        Dim m = CLng(Decimal.Round(CDec(v) * 10000D))
                        outBuf.B(8) : outBuf.I32(CInt(m >> 32)) : outBuf.U32(CUInt(m And &HFFFFFFFFL))
                    End If
                Case "smallmoney" : If isNull Then outBuf.B(0) Else outBuf.B(4) : outBuf.I32(CInt(Decimal.Round(CDec(v) * 10000D)))
                Case "decimal"
                    If isNull Then
                        outBuf.B(0)
                    Else
                        Dim d = CDec(v)
                        Dim digits = Math.Abs(d).ToString("F" & c.Scale, CultureInfo.InvariantCulture).Replace(".", "")
                        Dim mag = BigInteger.Parse(digits, CultureInfo.InvariantCulture).ToByteArray()
                        Dim b(15) As Byte
                        Array.Copy(mag, b, Math.Min(16, mag.Length))
                        outBuf.B(17) : outBuf.B(If(d < 0, 0, 1)) : outBuf.Bytes(b)
                    End If
                Case "float" : If isNull Then outBuf.B(0) Else outBuf.B(8) : outBuf.Bytes(BitConverter.GetBytes(CDbl(v)))
                Case "real" : If isNull Then outBuf.B(0) Else outBuf.B(4) : outBuf.Bytes(BitConverter.GetBytes(CSng(v)))
                Case "datetime"
                    If isNull Then
                        outBuf.B(0)
                    Else
                        Dim d = CDate(v)
                        Dim days = CInt((d.Date - Day1900).TotalDays)
                        Dim t300 = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                        If t300 >= 25920000 Then days += 1 : t300 = 0
                        outBuf.B(8) : outBuf.I32(days) : outBuf.I32(CInt(t300))
                    End If
                Case "date"
                    If isNull Then outBuf.B(0) Else outBuf.B(3) : WriteDays(CDate(v))
                Case "datetime2"
                    If isNull Then
                        outBuf.B(0)
                    Else
                        Dim d = CDate(v)
                        outBuf.B(8)
                        Dim tb = BitConverter.GetBytes(d.TimeOfDay.Ticks)
                        For k = 0 To 4 : outBuf.B(tb(k)) : Next
                        WriteDays(d)
                    End If
                Case "guid" : If isNull Then outBuf.B(0) Else outBuf.B(16) : outBuf.Bytes(DirectCast(v, Guid).ToByteArray())
                Case Else
                    Dim data As Byte() = Nothing
                    If Not isNull Then data = If(c.Kind = "varbinary", DirectCast(v, Byte()), Encoding.Unicode.GetBytes(CStr(v)))
                    If c.Len = -1 Then
                        If isNull Then
                            outBuf.I64(-1)
                        Else
                            outBuf.I64(data.Length)
                            If data.Length > 0 Then outBuf.I32(data.Length) : outBuf.Bytes(data)
                            outBuf.I32(0)
                        End If
                    ElseIf isNull Then
                        outBuf.U16(&HFFFF)
                    Else
                        outBuf.U16(data.Length) : outBuf.Bytes(data)
                    End If
            End Select
        Next
    End Sub

    Private Sub WriteDays(d As DateTime)
        Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
        outBuf.B(days) : outBuf.B(days >> 8) : outBuf.B(days >> 16)
    End Sub

    ' ---------------------------------------------------------------- login

    Private Sub PreLogin()
        Dim opts As New List(Of KeyValuePair(Of Integer, Byte())) From {
            New KeyValuePair(Of Integer, Byte())(0, New Byte() {11, 0, &HC, &H38, 0, 0}),   ' version 11.0.3128
            New KeyValuePair(Of Integer, Byte())(1, New Byte() {2}),                         ' encryption not supported
            New KeyValuePair(Of Integer, Byte())(2, New Byte() {0}),                         ' instance ok
            New KeyValuePair(Of Integer, Byte())(3, New Byte() {}),                          ' thread id
            New KeyValuePair(Of Integer, Byte())(4, New Byte() {0})}                         ' no MARS
        Dim offset = opts.Count * 5 + 1
        For Each o In opts
            outBuf.B(o.Key) : outBuf.B(offset >> 8) : outBuf.B(offset) : outBuf.B(o.Value.Length >> 8) : outBuf.B(o.Value.Length)
            offset += o.Value.Length
        Next
        outBuf.B(&HFF)
        For Each o In opts
            outBuf.Bytes(o.Value)
        Next
        Send()
    End Sub

    Private Function Login(msg As Byte()) As Boolean
        Dim u16 = Function(o As Integer) CInt(BitConverter.ToUInt16(msg, o))
        Dim str = Function(o As Integer) Encoding.Unicode.GetString(msg, u16(o), u16(o + 2) * 2)
        Dim requested = BitConverter.ToInt32(msg, 8)
        Dim featureExt = (msg(27) And &H10) <> 0
        ' In this stub, the password is never read, so any user name and password are accepted.
        ' SQL Server authenticates the login before acknowledging it.
        Dim user = str(40), app = str(48), database = str(68)
        If database = "" Then database = "master"
        Try
            engine = SqlEngine.OpenCatalog(database)
            engine.OnTran = AddressOf TranChanged
        Catch ex As SqlError
            Program.Log("spid " & spid & ": login to " & database & " failed: " & ex.Message)
            ErrorToken(ex.Number, 11, ex.Message)
            Done(&HFD, DONE_ERROR, 0, 0)
            Send()
            Return False
        End Try
        Program.Log("spid " & spid & ": login " & user & " to " & database & " (" & app & ")")
        Dim newSize = If(requested <= 0, 4096, Math.Min(Math.Max(requested, 512), 32767))
        EnvString(1, database, "master")
        EnvBytes(7, Collation, New Byte() {})
        EnvString(2, "us_english", "")
        Const prog As String = "Microsoft SQL Server"
        outBuf.B(&HAD)
        outBuf.U16(1 + 4 + 1 + prog.Length * 2 + 4)
        ' In this stub, the login acknowledgement always reports the same fixed program version,
        ' whatever is installed. SQL Server reports its own build.
        outBuf.B(1) : outBuf.Bytes(New Byte() {&H74, 0, 0, 4}) : outBuf.BVarChar(prog) : outBuf.Bytes(New Byte() {11, 0, &HC, &H38})
        ' Requested features are answered with the terminator byte alone, so no feature extension
        ' is acknowledged.
        If featureExt Then outBuf.B(&HAE) : outBuf.B(&HFF)
        EnvString(4, newSize.ToString(CultureInfo.InvariantCulture), "4096")
        Done(&HFD, 0, 0, 0)
        Send()
        packetSize = newSize
        Return True
    End Function

    ' ---------------------------------------------------------------- requests

    Private Sub ResetConnection()
        ' In this stub, a reset rolls back an open transaction and restores only NOCOUNT and
        ' FMTONLY. SQL Server's reset also restores the other session SET options and drops the
        ' session's temporary objects.
        If engine Is Nothing Then Return
        If engine.InTran Then engine.Exec("ROLLBACK")
        tranId = 0
        engine.NoCount = False
        engine.FmtOnly = False
        outBuf.B(&HE3) : outBuf.U16(3) : outBuf.B(18) : outBuf.B(0) : outBuf.B(0)
    End Sub

    Private Sub TranChanged(kind As Integer)
        If kind = 8 Then
            tranId = Interlocked.Increment(lastTran)
            EnvBytes(8, BitConverter.GetBytes(tranId), New Byte() {})
        Else
            EnvBytes(kind, New Byte() {}, BitConverter.GetBytes(tranId))
            tranId = 0
        End If
    End Sub

    ''' <summary>Runs a piece of work; a failure becomes an ERROR token. Returns False on failure.</summary>
    Private Function Guarded(work As Action) As Boolean
        Try
            SyncLock Me
                busy = True
            End SyncLock
            work()
            Return True
        Catch ex As SqlError
            ErrorToken(ex.Number, 16, ex.Message)
        Catch ex As Exception
            Program.Log("spid " & spid & ": " & ex.ToString())
            ErrorToken(50000, 16, ex.Message)
        Finally
            SyncLock Me
                busy = False
            End SyncLock
        End Try
        Return False
    End Function

    Private Sub SqlBatch(msg As Byte())
        Dim pos = SkipAllHeaders(msg)
        Dim sql = Encoding.Unicode.GetString(msg, pos, msg.Length - pos)
        If Program.Verbose Then Program.Log("spid " & spid & " batch: " & sql)
        Dim ok = Guarded(Sub() engine.Execute(sql, Nothing, Sub(r) EmitResult(r, &HFD)))
        FinalDone(&HFD, Not ok)
        Send()
    End Sub

    Private Sub Rpc(msg As Byte())
        Dim pos = SkipAllHeaders(msg)
        While pos < msg.Length
            Dim procName As String
            Dim nameLen = CInt(BitConverter.ToUInt16(msg, pos))
            pos += 2
            If nameLen = &HFFFF Then
                Dim id = CInt(BitConverter.ToUInt16(msg, pos))
                pos += 2
                ' Of the procedure ids, only 10 is recognised; any other id becomes a name that
                ' fails below with error 2812. SQL Server also serves the other well-known ids,
                ' such as sp_prepare, sp_execute and the cursor procedures.
                procName = If(id = 10, "sp_executesql", "#" & id)
            Else
                procName = Encoding.Unicode.GetString(msg, pos, nameLen * 2)
                pos += nameLen * 2
            End If
            pos += 2 ' option flags
            Dim params As New List(Of SqlParam)
            While pos < msg.Length AndAlso msg(pos) <> &HFF AndAlso msg(pos) <> &HFE AndAlso msg(pos) <> &H80
                params.Add(ReadParam(msg, pos))
            End While
            Dim last = pos >= msg.Length
            If Not last Then pos += 1
            Dim name = procName.Substring(procName.LastIndexOf("."c) + 1).ToLowerInvariant()
            Dim ok As Boolean
            If name = "sp_executesql" Then
                Dim sql = If(params.Count > 0, Convert.ToString(params(0).Value), "")
                Dim user = params.Skip(1).Where(Function(p) p.Name <> "").ToList()
                If Program.Verbose Then Program.Log("spid " & spid & " rpc: " & sql & " | " &
                    String.Join(", ", user.Select(Function(p) p.Name & "=" & Left(Convert.ToString(p.Value, CultureInfo.InvariantCulture), 60))))
                ok = Guarded(Sub() engine.Execute(sql, user, Sub(r) EmitResult(r, &HFF)))
            ElseIf name = "sp_reset_connection" Then
                ResetConnection()
                ok = True
            Else
                ' In this stub, only sp_executesql and sp_reset_connection can be called by RPC.
                ' SQL Server runs any stored procedure that exists in the catalog.
                ErrorToken(2812, 16, "Could not find stored procedure '" & procName & "'.")
                ok = False
            End If
            If ok Then outBuf.B(&H79) : outBuf.I32(0)
            Done(&HFE, If(last, 0, DONE_MORE) Or If(ok, 0, DONE_ERROR), 0, 0)
        End While
        Send()
    End Sub

    Private Sub TransactionManager(msg As Byte())
        Dim pos = SkipAllHeaders(msg)
        Dim request = CInt(BitConverter.ToUInt16(msg, pos))
        pos += 2
        Dim readName = Function() As String
                           If pos >= msg.Length Then Return ""
                           Dim n = CInt(msg(pos))
                           Dim s = Encoding.Unicode.GetString(msg, pos + 1, n)
                           pos += 1 + n
                           Return s
                       End Function
        Dim ok = Guarded(Sub()
                             Select Case request
                                 Case 5 ' begin
                                     ' In this stub, the requested isolation level is skipped and
                                     ' the transaction name is read but not used. SQL Server
                                     ' applies the isolation level sent with the begin request.
                                     pos += 1 ' isolation level
                                     readName()
                                     If engine.InTran Then Throw New SqlError(3902, "A transaction is already open on this connection.")
                                     engine.Exec("BEGIN IMMEDIATE")
                                     TranChanged(8)
                                 Case 7 ' commit
                                     If engine.InTran Then engine.Exec("COMMIT")
                                     TranChanged(9)
                                 Case 8 ' rollback (to a save point when named)
                                     Dim name = readName()
                                     If name <> "" Then
                                         engine.Exec("ROLLBACK TO """ & name.Replace("""", """""") & """")
                                     Else
                                         If engine.InTran Then engine.Exec("ROLLBACK")
                                         TranChanged(10)
                                     End If
                                 Case 9 ' save
                                     engine.Exec("SAVEPOINT """ & readName().Replace("""", """""") & """")
                                 Case Else
                                     ' Requests other than begin, commit, rollback and save fail
                                     ' here, including the distributed-transaction requests that
                                     ' SQL Server answers.
                                     Throw New SqlError(8501, "Transaction manager request " & request & " is not supported.")
                             End Select
                         End Sub)
        Done(&HFD, If(ok, 0, DONE_ERROR), 0, 0)
        Send()
    End Sub

    ' ---------------------------------------------------------------- RPC parameters

    Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    Private Shared Function ReadParam(msg As Byte(), ByRef at As Integer) As SqlParam
        Dim pos = at
        Dim p As New SqlParam
        Dim nameLen = CInt(msg(pos))
        p.Name = Encoding.Unicode.GetString(msg, pos + 1, nameLen * 2)
        pos += 1 + nameLen * 2
        pos += 1 ' status flags
        Dim type = CInt(msg(pos))
        pos += 1
        Dim take = Function(n As Integer) As Byte()
                       Dim b(n - 1) As Byte
                       Buffer.BlockCopy(msg, pos, b, 0, n)
                       pos += n
                       Return b
                   End Function
        Dim v As Object = DBNull.Value
        Select Case type
            Case &H30 : v = take(1)(0)
            Case &H32 : v = take(1)(0) <> 0
            Case &H34 : v = BitConverter.ToInt16(take(2), 0)
            Case &H38 : v = BitConverter.ToInt32(take(4), 0)
            Case &H7F : v = BitConverter.ToInt64(take(8), 0)
            Case &H3B : v = BitConverter.ToSingle(take(4), 0)
            Case &H3E : v = BitConverter.ToDouble(take(8), 0)
            Case &H3C, &H7A, &H3D, &H3A
                Dim n = If(type = &H3C OrElse type = &H3D, 8, 4)
                v = FixedValue(If(type = &H3C OrElse type = &H7A, &H6E, &H6F), take(n), 0)
            Case &H1F
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                pos += 1 ' max length
                Dim n = CInt(msg(pos))
                pos += 1
                If n > 0 Then v = FixedValue(type, take(n), 0)
            Case &H6A, &H6C
                pos += 2 ' max length, precision
                Dim scale = CInt(msg(pos))
                pos += 1
                Dim n = CInt(msg(pos))
                pos += 1
                If n > 0 Then v = DecimalValue(take(n), scale)
            Case &H28
                Dim n = CInt(msg(pos))
                pos += 1
                If n > 0 Then v = DateFromDays(take(3), 0)
            Case &H29, &H2A, &H2B
                Dim scale = CInt(msg(pos))
                Dim n = CInt(msg(pos + 1))
                pos += 2
                If n > 0 Then
                    Dim b = take(n)
                    Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                    Dim units As Long = 0
                    For k = tlen - 1 To 0 Step -1
                        units = (units << 8) Or b(k)
                    Next
                    Dim ticks = units * CLng(Math.Pow(10, 7 - scale))
                    If type = &H29 Then
                        v = New TimeSpan(ticks).ToString("c", CultureInfo.InvariantCulture)
                    Else
                        Dim d = DateFromDays(b, tlen).AddTicks(ticks)
                        If type = &H2B Then d = d.AddMinutes(BitConverter.ToInt16(b, tlen + 3))
                        v = d
                    End If
                End If
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim maxLen = CInt(BitConverter.ToUInt16(msg, pos))
                pos += 2
                Dim isChar = type <> &HA5 AndAlso type <> &HAD
                If isChar Then pos += 5 ' collation
                Dim data As Byte() = Nothing
                If maxLen = &HFFFF Then
                    Dim total = BitConverter.ToUInt64(msg, pos)
                    pos += 8
                    If total <> UInt64.MaxValue Then
                        Dim ms As New MemoryStream
                        Do
                            Dim chunk = BitConverter.ToInt32(msg, pos)
                            pos += 4
                            If chunk = 0 Then Exit Do
                            ms.Write(msg, pos, chunk)
                            pos += chunk
                        Loop
                        data = ms.ToArray()
                    End If
                Else
                    Dim n = CInt(BitConverter.ToUInt16(msg, pos))
                    pos += 2
                    If n <> &HFFFF Then data = take(n)
                End If
                p.IsText = isChar
                If data IsNot Nothing Then
                    If type = &HE7 OrElse type = &HEF Then
                        v = Encoding.Unicode.GetString(data)
                    ElseIf isChar Then
                        v = Ansi.GetString(data)
                    Else
                        v = data
                    End If
                End If
            Case &H63, &H23, &H22
                pos += 4 ' max length
                If type <> &H22 Then pos += 5 ' collation
                p.IsText = type <> &H22
                Dim n = BitConverter.ToInt32(msg, pos)
                pos += 4
                If n >= 0 Then
                    Dim data = take(n)
                    v = If(type = &H63, CObj(Encoding.Unicode.GetString(data)), If(type = &H23, CObj(Ansi.GetString(data)), data))
                End If
            Case Else
                ' In this stub, parameter types outside the cases above fail with error 8016. SQL
                ' Server also accepts types such as sql_variant and table-valued parameters.
                Throw New SqlError(8016, "The parameter " & p.Name & " has a data type (0x" & type.ToString("X2") & ") that is not supported.")
        End Select
        p.Value = v
        at = pos
        Return p
    End Function

    Private Shared Function FixedValue(type As Integer, b As Byte(), o As Integer) As Object
        Select Case type
            Case &H26
                Select Case b.Length
                    Case 1 : Return b(0)
                    Case 2 : Return BitConverter.ToInt16(b, 0)
                    Case 4 : Return BitConverter.ToInt32(b, 0)
                    Case Else : Return BitConverter.ToInt64(b, 0)
                End Select
            Case &H68 : Return b(0) <> 0
            Case &H6D : Return If(b.Length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
            Case &H6E
                If b.Length = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
                Dim m = (CLng(BitConverter.ToInt32(b, 0)) << 32) Or CLng(BitConverter.ToUInt32(b, 4))
                Return m / 10000D
            Case &H6F
                If b.Length = 4 Then Return Day1900.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                Return Day1900.AddDays(BitConverter.ToInt32(b, 0)).AddTicks(CLng(BitConverter.ToUInt32(b, 4)) * 100000L \ 3L)
            Case Else : Return New Guid(b)
        End Select
    End Function

    Private Shared Function DecimalValue(b As Byte(), scale As Integer) As Object
        Dim negative = b(0) = 0
        Dim mag(16) As Byte
        Array.Copy(b, 1, mag, 0, Math.Min(16, b.Length - 1))
        Dim bi As New BigInteger(mag)
        If bi < BigInteger.Pow(2, 96) AndAlso scale <= 28 Then
            Return New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), negative, CByte(scale))
        End If
        Dim d = CDbl(bi) / Math.Pow(10, scale)
        Return If(negative, -d, d)
    End Function

    Private Shared Function DateFromDays(b As Byte(), o As Integer) As DateTime
        Return DateTime.MinValue.AddDays(b(o) Or (CInt(b(o + 1)) << 8) Or (CInt(b(o + 2)) << 16))
    End Function
End Class
