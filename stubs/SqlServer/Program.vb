' Stand-in for Microsoft SQL Server: listens on 127.0.0.1 (port 1433), speaks TDS to System.Data.SqlClient
' and keeps each catalog (Initial Catalog) in a SQLite file, created on first use from db/schema.sql and
' db/data.sql.  Usage: SqlServer [--port N] [--data DIR] [--schema FILE] [--seed FILE] [--verbose]
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public DataDir As String
    Public SchemaFile As String
    Public SeedFile As String
    Public Verbose As Boolean
    Private ReadOnly LogLock As New Object

    Sub Main(args As String())
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim root = FindRoot()
        Dim port = 1433
        DataDir = Path.Combine(root, ".data", "sql")
        SchemaFile = Path.Combine(root, "db", "schema.sql")
        SeedFile = Path.Combine(root, "db", "data.sql")
        Dim i = 0
        While i < args.Length
            Dim value = If(i + 1 < args.Length, args(i + 1), "")
            Select Case args(i)
                Case "--port" : port = Integer.Parse(value) : i += 1
                Case "--data" : DataDir = Path.GetFullPath(value) : i += 1
                Case "--schema" : SchemaFile = Path.GetFullPath(value) : i += 1
                Case "--seed" : SeedFile = Path.GetFullPath(value) : i += 1
                Case "--verbose" : Verbose = True
                Case Else
                    Console.Error.WriteLine("usage: SqlServer [--port N] [--data DIR] [--schema FILE] [--seed FILE] [--verbose]")
                    Environment.Exit(2)
            End Select
            i += 1
        End While
        Directory.CreateDirectory(DataDir)
        ' The listener binds only the loopback address, so clients on other machines cannot
        ' connect. SQL Server, by contrast, can accept remote TCP connections.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Log("SQL Server stand-in listening on 127.0.0.1," & port & "; data " & DataDir & "; schema " & SchemaFile)
        Dim spid = 50
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            spid = If(spid >= 30000, 51, spid + 1)
            Dim s As New Session(client, spid)
            Dim th As New Thread(AddressOf s.Run) With {.IsBackground = True, .Name = "spid" & spid}
            th.Start()
        Loop
    End Sub

    ''' <summary>The repository root: the folder above that holds Enterprise.sln.</summary>
    Private Function FindRoot() As String
        For Each start In {Directory.GetCurrentDirectory(), AppContext.BaseDirectory}
            Dim d = New DirectoryInfo(start)
            While d IsNot Nothing
                If File.Exists(Path.Combine(d.FullName, "Enterprise.sln")) Then Return d.FullName
                d = d.Parent
            End While
        Next
        Return Directory.GetCurrentDirectory()
    End Function

    Public Sub Log(message As String)
        SyncLock LogLock
            Console.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & message)
        End SyncLock
    End Sub
End Module
