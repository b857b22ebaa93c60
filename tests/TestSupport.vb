' Test support: one UI thread for the forms of every test, message boxes and other modal dialogs
' answered and recorded, and a catalog of its own on the SQL Server stand-in for each test class.
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui

    Private Host As Form
    ''' <summary>The texts of the message boxes shown since the last <see cref="Run"/>.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answers the next message boxes get, in turn; an empty queue answers OK.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>Called with each other modal form that opens (print, file and preview dialogs); it closes it.</summary>
    Public OnDialog As Action(Of Form)

    Private Sub EnsureThread()
        If Host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(
            Sub()
                Host = New Form With {.ShowInTaskbar = False}
                Dim h As IntPtr = Host.Handle
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick, AddressOf AnswerDialogs
                timer.Start()
                ready.Set()
                Application.Run()
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.IsDisposed Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                SyncLock Messages
                    Messages.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                End SyncLock
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf f.Modal AndAlso Not ThumbnailsStopped(f) Then
                Continue For
            ElseIf f.Modal AndAlso OnDialog IsNot Nothing Then
                OnDialog(f)
            ElseIf f.Modal Then
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mono's file dialog makes the thumbnails of a folder's pictures on a thread that holds a lock while it
    ''' waits for this thread to draw each one, and the dialog's next change of folder takes that lock. A
    ''' dialog answered while thumbnails are under way can so hang this thread when it opens again before
    ''' this thread has drawn them. So the thumbnails are stopped first, and the dialog is answered at a
    ''' later look, once the lock is free.
    ''' </summary>
    Private Function ThumbnailsStopped(f As Form) As Boolean
        Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim dlg As FileDialog = TryCast(f.GetType().GetField("owner", Flags)?.GetValue(f), FileDialog)
        If dlg Is Nothing Then Return True
        Dim view As Object = GetType(FileDialog).GetField("mwfFileView", Flags).GetValue(dlg)
        Dim creator As Object = view.GetType().GetField("thumbCreator", Flags).GetValue(view)
        If creator Is Nothing Then Return True
        Dim stopped As FieldInfo = creator.GetType().GetField("stopped", Flags)
        If Not CBool(stopped.GetValue(creator)) Then
            stopped.SetValue(creator, True)
            Return False
        End If
        Dim lock As Object = creator.GetType().GetField("lockobject", Flags).GetValue(creator)
        If Not Monitor.TryEnter(lock) Then Return False
        Monitor.Exit(lock)
        Return True
    End Function

    ''' <summary>
    ''' Runs the action on the UI thread, as a user's click would run it. An action still running after
    ''' two minutes (a window waiting for an answer no test gives) fails the test, and the next test
    ''' gets a UI thread of its own.
    ''' </summary>
    Public Sub Run(action As Action)
        EnsureThread()
        Dim err As Exception = Nothing
        Dim done As IAsyncResult = Host.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    action()
                Catch ex As Exception
                    err = ex
                End Try
            End Sub))
        If Not done.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(2)) Then
            Host = Nothing
            Throw New TimeoutException("The UI thread did not come back within two minutes.")
        End If
        If err IsNot Nothing Then Throw New TargetInvocationException(err.Message, err)
    End Sub

    ''' <summary>Runs the function on the UI thread and gives its result.</summary>
    Public Function Run(Of T)(fn As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = fn())
        Return result
    End Function

    ''' <summary>Lets the UI thread work (loads, timers, background workers) until the condition holds.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            If Run(condition) Then Return True
            Run(Sub() Application.DoEvents())
            Thread.Sleep(50)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>The repository's root folder, the one that holds Enterprise.sln.</summary>
    Public Function RepoRoot() As String
        Dim d As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.File.Exists(IO.Path.Combine(d.FullName, "Enterprise.sln"))
            d = d.Parent
        End While
        Return d.FullName
    End Function

    ''' <summary>Opens an entry form as the start program opens it.</summary>
    Public Function OpenEntryForm(name As String) As Form
        Return Run(Function()
                       Dim f As Form = Start.Program.CreateEntryForm(name)
                       f.Show()
                       Application.DoEvents()
                       Return f
                   End Function)
    End Function

End Module

''' <summary>A catalog of its own on the SQL Server stand-in, named after the test class.</summary>
Public Class TestDb

    Public ReadOnly ConnectionString As String

    Public Sub New(name As String)
        Dim cfg As New Config.Config()
        Dim b As New SqlConnectionStringBuilder(cfg.ReadCfg("connection"))
        b.InitialCatalog = name & "_" & Date.Now.ToString("HHmmssfff")
        ConnectionString = b.ConnectionString
        cfg.WriteCfg("connection", ConnectionString)
    End Sub

    ''' <summary>Runs a statement with its values as parameters @p0, @p1, …</summary>
    Public Function Exec(sql As String, ParamArray values As Object()) As Integer
        Using cn As New SqlConnection(ConnectionString), cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Reads the rows of a query.</summary>
    Public Function Query(sql As String, ParamArray values As Object()) As DataTable
        Using cn As New SqlConnection(ConnectionString), da As New SqlDataAdapter(sql, cn)
            For i As Integer = 0 To values.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Dim t As New DataTable()
            da.Fill(t)
            Return t
        End Using
    End Function

End Class
