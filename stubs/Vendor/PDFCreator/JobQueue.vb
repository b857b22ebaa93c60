' Stand-in for the PDFCreator COM job queue (pdfforge.PDFCreator.UI.ComWrapper: JobQueue and the
' print job it hands out). No COM here: the printer "PDFCreator" is a CUPS cups-pdf queue
' (stubs/printer/run) that writes every job it receives as a PDF into its Out folder
' (${HOME}/PDF). A job of this queue is a PDF that appeared there after Initialize; its
' ConvertTo moves that PDF to the path the caller asks for.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace pdfforge.PDFCreator.UI.ComWrapper

    <ComVisible(True), ProgId("PDFCreator.JobQueue")>
    Public Class JobQueue

        Private StartTime As DateTime
        Private Seen As New Dictionary(Of String, DateTime)
        Private Jobs As New Queue(Of PrintJob)
        Private Initialized As Boolean

        ''' <summary>
        ''' Starts watching the printer's Out folder: only PDFs that are written from now on
        ''' become jobs of this queue.
        ''' </summary>
        Public Sub Initialize()
            Dim dir As String = Global.PDFCreator.ComWrapper.Installation.OutputFolder
            Directory.CreateDirectory(dir)
            StartTime = DateTime.Now.AddSeconds(-1)
            Seen.Clear()
            Jobs.Clear()
            For Each f As String In Directory.GetFiles(dir, "*.pdf")
                Seen(f) = File.GetLastWriteTime(f)
            Next
            Initialized = True
        End Sub

        ''' <summary>
        ''' Waits up to TimeOut seconds for a job: a PDF that the printer has finished writing since
        ''' Initialize. True when one is in the queue.
        ''' </summary>
        Public Function WaitForJob(ByVal TimeOut As Integer) As Boolean
            If Not Initialized Then Throw New InvalidOperationException("JobQueue is not initialized.")
            Dim deadline As DateTime = DateTime.Now.AddSeconds(TimeOut)
            Do
                Collect()
                If Jobs.Count > 0 Then Return True
                If DateTime.Now >= deadline Then Return False
                Threading.Thread.Sleep(100)
            Loop
        End Function

        ''' <summary>The oldest job in the queue, taken out of it.</summary>
        Public ReadOnly Property NextJob As PrintJob
            Get
                If Initialized Then Collect()
                If Jobs.Count = 0 Then Throw New InvalidOperationException("The job queue is empty.")
                Return Jobs.Dequeue()
            End Get
        End Property

        ''' <summary>Stops watching; the queue can be initialized again.</summary>
        Public Sub ReleaseCom()
            Jobs.Clear()
            Seen.Clear()
            Initialized = False
        End Sub

        ' Adds the PDFs of the Out folder that are new since Initialize and complete, oldest first.
        Private Sub Collect()
            Dim dir As String = Global.PDFCreator.ComWrapper.Installation.OutputFolder
            If Not Directory.Exists(dir) Then Return
            Dim found As New List(Of FileInfo)
            For Each f As String In Directory.GetFiles(dir, "*.pdf")
                Dim fi As New FileInfo(f)
                Dim before As DateTime
                If Seen.TryGetValue(f, before) AndAlso before = fi.LastWriteTime Then Continue For
                If fi.LastWriteTime < StartTime Then Continue For
                If Not PrintJob.IsComplete(fi) Then Continue For
                found.Add(fi)
            Next
            found.Sort(Function(a, b) a.LastWriteTime.CompareTo(b.LastWriteTime))
            For Each fi As FileInfo In found
                Seen(fi.FullName) = fi.LastWriteTime
                Jobs.Enqueue(New PrintJob(fi.FullName))
            Next
        End Sub

    End Class

    ''' <summary>A print job of the queue: the PDF the printer wrote for it.</summary>
    <ComVisible(True), ProgId("PDFCreator.PrintJob")>
    Public Class PrintJob

        Private ReadOnly SpoolFile As String
        Private Profile As String = "DefaultGuid"
        Private Finished As Boolean
        Private Successful As Boolean

        Friend Sub New(ByVal PdfFile As String)
            SpoolFile = PdfFile
        End Sub

        ''' <summary>
        ''' Chooses the conversion profile. The printer writes PDF only, so the one profile is the
        ''' default one ("DefaultGuid", or its name "Default").
        ''' </summary>
        Public Sub SetProfileByGuidOrName(ByVal ProfileGuidOrName As String)
            If ProfileGuidOrName <> "DefaultGuid" AndAlso Not String.Equals(ProfileGuidOrName, "Default", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Unknown profile: " & ProfileGuidOrName)
            End If
            Profile = "DefaultGuid"
        End Sub

        ''' <summary>
        ''' Writes the job as the PDF file FullFileName (an existing file of that name is replaced)
        ''' by moving the PDF that the printer wrote there. IsFinished and IsSuccessful tell how it
        ''' went.
        ''' </summary>
        Public Sub ConvertTo(ByVal FullFileName As String)
            Finished = False
            Successful = False
            Try
                Dim deadline As DateTime = DateTime.Now.AddSeconds(10)
                Do Until IsComplete(New FileInfo(SpoolFile)) OrElse DateTime.Now >= deadline
                    Threading.Thread.Sleep(100)
                Loop
                If File.Exists(FullFileName) Then File.Delete(FullFileName)
                File.Move(SpoolFile, FullFileName)
                Successful = File.Exists(FullFileName)
            Finally
                Finished = True
            End Try
        End Sub

        Public ReadOnly Property IsFinished As Boolean
            Get
                Return Finished
            End Get
        End Property

        Public ReadOnly Property IsSuccessful As Boolean
            Get
                Return Successful
            End Get
        End Property

        ' A PDF is complete when it ends with its %%EOF trailer and has not grown for 200 ms.
        Friend Shared Function IsComplete(ByVal fi As FileInfo) As Boolean
            If Not fi.Exists OrElse fi.Length < 16 Then Return False
            Dim len As Long = fi.Length
            Try
                Using s As New FileStream(fi.FullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                    Dim n As Integer = CInt(Math.Min(64L, s.Length))
                    Dim tail(n - 1) As Byte
                    s.Seek(-n, SeekOrigin.End)
                    s.Read(tail, 0, n)
                    If Not Text.Encoding.ASCII.GetString(tail).Contains("%%EOF") Then Return False
                End Using
            Catch ex As IOException
                Return False
            End Try
            Threading.Thread.Sleep(200)
            fi.Refresh()
            Return fi.Exists AndAlso fi.Length = len
        End Function

    End Class

End Namespace
