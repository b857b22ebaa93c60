' The form opens a local import help page kept in the HtmFiles folder under the application data
' path, then closes itself once Load has finished. It also holds a BackgroundWorker routine that
' walks an FTP tree breadth-first, collects files that are missing locally or newer on the server,
' and downloads them into that same folder. Progress goes to a label and a progress bar. The
' listing pass fills arrDirPath and arrFilePath, and the download and completion code read them.
' The button's Tag carries the outcome ("abort", "ok" or "error") from the completion handler to
' the click handler.
Imports System.ComponentModel
Imports System.Net
Public Class BvImportHelp
    Dim PkgName As String
    Dim LocCulture As String
    Dim HelpFileName As String = "DatenAndereImportDeu.htm"
    Dim CurrDir As String
    Dim arrFilePath As ArrayList
    Dim arrDirPath As ArrayList
    ''' <summary>
    ''' Every FTP request is this base plus "/" plus a relative path that uses forward slashes.
    ''' </summary>
    Dim BaseURI As String = ("ftp://releases.example/httpdocs/ReleaseNotes")
    ''' <summary>
    ''' Reset at each worker run and given a file's relative path only after that file has been
    ''' fully written.
    ''' </summary>
    Dim ReleaseNotesFiles As List(Of String) = Nothing
    Private _VarCulture As String

    ''' <summary>
    ''' die Sprache wird von ARS24 übergeben
    ''' </summary>
    ''' <value>Deu oder Ita</value>
    ''' <returns></returns>
    ''' <remarks>wird diese Eigenschaft nicht angegeben, so wird Deu genommen</remarks>
    Public Property VarCulture() As String
        Get
            Return _VarCulture
        End Get
        Set(ByVal value As String)
            _VarCulture = value
        End Set
    End Property
    Private Sub ArtImportHelp_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim BelvevikConfig As New Config.Config
        ' The folder is created here so StartHelpFile and the FTP code can rely on it existing.
        CurrDir = BelvevikConfig.BelvevikAppDataFolderPath() & "\" & "HtmFiles"
        If Not IO.Directory.Exists(CurrDir) Then
            IO.Directory.CreateDirectory(CurrDir)
        End If

        ' "abort" is the starting state; only "ok" makes butAbort_Click reopen the help file.
        butAbort_Ok.Tag = "abort"
        ProgressAction.Step = 1

        ' Whether or not the page opened, the form is still scheduled to close below.
        If StartHelpFile() = False Then
            Dim MsgTxt() As String = {"Datenimport Hilfedateien konnten nicht gefunden werden.", "Datenimport Hilfe"}
            Call MessageBox.Show(MsgTxt(0), MsgTxt(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Closed once Load is over: Mono ignores a Close during Load.
        BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub


    ''' <summary>
    ''' Returns True only when the file exists and Process.Start does not throw, which opens it with
    ''' the shell's associated program. A missing file returns False silently, while an exception
    ''' shows its message first.
    ''' </summary>
    Private Function StartHelpFile() As Boolean
        Dim myfile As String = CurrDir & "\" & HelpFileName
        If IO.File.Exists(myfile) Then
            '// Setup environment to show the help
            Try
                ' Sohn-Process
                Process.Start(myfile)
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        Else
            Return False
        End If

    End Function

#Region "Ftp Download ReleaseNotes"
    Private Sub LoadMissingReleaseNotesFiles(ByVal e As DoWorkEventArgs)
        Dim FtpResult As String = ""
        Dim MsgTxt() As String = {"", ""}
        ' "Ita" selects Italian; any other value, including an unset property, falls to German.
        Select Case VarCulture
            Case "Ita"
                MsgTxt(0) = "Scarico i file mancanti da Internet ..."
                MsgTxt(1) = " file mancanti vengono ora scaricati ..."
            Case Else
                MsgTxt(0) = "Lade die fehlenden Dateien vom Internet ..."
                MsgTxt(1) = " fehlende Dateien werden nun abgeladen ..."
        End Select

        arrFilePath = New ArrayList
        arrDirPath = New ArrayList
        ReleaseNotesFiles = New List(Of String)

        BackgroundWorker1.ReportProgress(-1, MsgTxt(0))
        FtpResult = FtpLoadList()

        ' The count must be the first space-separated token, because ProgressChanged parses it
        ' back out with Split.
        BackgroundWorker1.ReportProgress(-2, arrFilePath.Count.ToString & MsgTxt(1))
        ' Downloads run only after a clean listing that found files; otherwise e.Result holds the
        ' listing error or an empty string.
        If FtpResult = "" And arrFilePath.Count > 0 Then
            FtpResult = ReleaseFileDownload()
        End If

        e.Result = FtpResult
    End Sub

    Private Function FtpLoadList() As String
        Dim FtpResult As String = ""

        Dim Req As FtpWebRequest = Nothing

        Try
            'Loop through all files and directories and add to arrFilePath
            arrDirPath.Add("")
            While arrDirPath.Count > 0
                FtpGetList(arrDirPath(0), Req)

                arrDirPath.RemoveAt(0)
            End While

        Catch ex As Exception
            FtpResult = ex.Message
        End Try

        Return FtpResult
    End Function

    Private Sub FtpGetList(SubURI As String, FtpReq As FtpWebRequest)
        ' FtpReq is passed ByVal, so assigning it here leaves the caller's Req as Nothing.
        FtpReq = WebRequest.Create(BaseURI & "/" & SubURI)

        FtpReq.Credentials = New NetworkCredential("<ftp-user>", "<ftp-password>")
        FtpReq.Method = WebRequestMethods.Ftp.ListDirectoryDetails

        Dim Resp As FtpWebResponse = FtpReq.GetResponse

        Dim Strm As IO.Stream = Resp.GetResponseStream
        Dim MyReader As New IO.StreamReader(Strm)
        Try

        Dim FtpLine As String = MyReader.ReadLine
        ' Reading stops at the first empty line or at end of stream.
        While Not String.IsNullOrEmpty(FtpLine)
            If FtpLine.IndexOf("<DIR>") > -1 Then
                ' In DOS-style listings a directory line carries "<DIR>"; the name starts 6
                ' characters after the marker (5 for the marker plus one space) and is trimmed, so
                ' "...<DIR>   v2" under "notes" becomes "notes/v2".
                Dim dirname As String = FtpLine.Substring(FtpLine.IndexOf("<DIR>") + 6).Trim
                If SubURI <> "" Then dirname = SubURI & "/" & dirname

                Dim FullDirPath As String = CurrDir & "\" & dirname.Replace("/", "\")
                ' Directories that would resolve outside CurrDir are neither created nor queued.
                If IsInsideCurrDir(FullDirPath) Then
                    If Not IO.Directory.Exists(FullDirPath) Then IO.Directory.CreateDirectory(FullDirPath)

                    arrDirPath.Add(dirname)
                End If
            Else
                ' File lines split into date, time, size and name; the name is cut from the
                ' original line at the start of token 3 so names containing spaces stay whole.
                Dim arrFtpLine As String() = FtpLine.Trim.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                If arrFtpLine.Length > 3 Then
                    Dim fpos As Integer = FtpLine.IndexOf(arrFtpLine(3))
                    Dim SubURIFilePath As String = FtpLine.Substring(fpos)
                    If SubURI <> "" Then SubURIFilePath = SubURI & "/" & SubURIFilePath

                    Dim LocalFilePath As String = CurrDir & "\" & SubURIFilePath

                    Try
                        ' The remote date and time tokens are parsed as en-US; when the remote
                        ' copy is not newer, the file is skipped by blanking the path.
                        If IO.File.Exists(LocalFilePath) Then
                            Dim fi As New IO.FileInfo(LocalFilePath)
                            Dim provider As New System.Globalization.CultureInfo("en-US")
                            Dim RemoteWriteTime = DateTime.Parse(arrFtpLine(0) & " " & arrFtpLine(1), provider)
                            ' Confronta date del file locale e remoto
                            If RemoteWriteTime <= fi.LastWriteTime Then LocalFilePath = ""
                        End If
                    Catch ex As Exception
                    End Try
                    If LocalFilePath <> "" AndAlso IsInsideCurrDir(LocalFilePath) Then

                        arrFilePath.Add(SubURIFilePath)

                    End If
                End If
            End If

            FtpLine = MyReader.ReadLine
        End While

        Finally
        ' Reader and response are closed even when a line throws; the exception then reaches
        ' FtpLoadList.
        MyReader.Close()
        Resp.Close()
        End Try
    End Sub

    Private Function IsInsideCurrDir(ByVal localPath As String) As Boolean
        Try
            ' A trailing separator is added so a sibling such as "HtmFilesX" cannot pass the
            ' prefix test; the comparison ignores case, and any path error counts as outside.
            Dim baseFull As String = IO.Path.GetFullPath(CurrDir).TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            Dim fullPath As String = IO.Path.GetFullPath(localPath)
            Return fullPath.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each file is fetched independently: a failure is recorded and the loop continues. Messages
    ''' are joined one per line and appended only while the text is under 2048 characters, so the
    ''' last one can push it past that.
    ''' </summary>
    Private Function ReleaseFileDownload() As String
        Dim FtpResult As String = ""

        For Each SubURIFilePath As String In arrFilePath
            Try
                Dim reqd As FtpWebRequest
                reqd = WebRequest.Create(BaseURI & "/" & SubURIFilePath)
                reqd.Credentials = New NetworkCredential("<ftp-user>", "<ftp-password>")
                reqd.Method = WebRequestMethods.Ftp.DownloadFile
                Dim respd As FtpWebResponse = reqd.GetResponse
                Try
                Dim MyStrm As IO.Stream = respd.GetResponseStream

                Dim LocalFilePath As String = CurrDir & "\" & SubURIFilePath.Replace("/", "\")
                ' An escaping path is rejected after the response is open, so it is closed here
                ' and the throw records it as a per-file error.
                If Not IsInsideCurrDir(LocalFilePath) Then
                    respd.Close()
                    Throw New IO.IOException(SubURIFilePath)
                End If

                ' File.Create overwrites any existing local copy.
                Using Stream As IO.FileStream = IO.File.Create(LocalFilePath)
                    MyStrm.CopyTo(Stream)
                End Using
                Finally
                respd.Close()
                End Try

                Me.ReleaseNotesFiles.Add(SubURIFilePath)
                ' Any value other than -1 and -2 makes the handler advance the bar one step.
                BackgroundWorker1.ReportProgress(1, SubURIFilePath)
            Catch ex As Exception
                If FtpResult.Length < 2048 Then
                    If FtpResult <> "" Then FtpResult += vbCrLf
                    FtpResult += SubURIFilePath & ": " & ex.Message
                End If
            End Try
        Next

        Return FtpResult
    End Function

#End Region


    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        LoadMissingReleaseNotesFiles(e)

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' -1 carries a status text and resets the bar to the start.
        If e.ProgressPercentage = -1 Then
            labAction.Text = e.UserState
            ProgressAction.Value = 0
            Exit Sub
        End If
        If e.ProgressPercentage = -2 Then
            ' The -2 message starts with the file count; a count of zero leaves the maximum and
            ' the label unchanged.
            Dim arrMess As String() = e.UserState.ToString.Split(New Char() {" "c})

            If IsNumeric(arrMess(0)) Then
                Dim numFiles As Integer = arrMess(0)
                If numFiles > 0 Then
                    ProgressAction.Maximum = numFiles
                    labAction.Text = e.UserState
                End If
            End If
        Else
            ' Step was set to 1 in Load, so each downloaded file moves the bar one unit toward the
            ' count set by -2.
            ProgressAction.PerformStep()
            Dim mess As String = e.UserState
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Dim MsgTxt() As String = {"", ""}
        Select Case VarCulture
            Case "Ita"
                MsgTxt(0) = "Il download è stato concluso con successo."
                MsgTxt(1) = "Download Release Notes"
            Case Else
                MsgTxt(0) = "Der Download ist erfolgreich abgeschlossen worden."
                MsgTxt(1) = "Release Notes Download"
        End Select


        Dim LoadErrText As String = CStr(e.Result)

        ' An exception that escaped the worker takes priority over the text in Result.
        If (e.Error IsNot Nothing) Then
            labAction.ForeColor = Color.Red
            labAction.Text = e.Error.Message
            butAbort_Ok.Tag = "error"

        ElseIf arrFilePath.Count > 0 And LoadErrText = "" Then
            labAction.Text = MsgTxt(0)
            butAbort_Ok.Tag = "ok"
        ElseIf LoadErrText <> "" Then
            labAction.ForeColor = Color.Red
            labAction.Text = LoadErrText
            butAbort_Ok.Tag = "error"
        End If
        ProgressAction.Value = 0
        ProgressAction.Visible = False
        ' The same button now acts as confirmation, and its Tag decides what the click does.
        butAbort_Ok.Text = "OK"
    End Sub

    Private Sub butAbort_Click(sender As Object, e As EventArgs) Handles butAbort_Ok.Click
        ' Only a fully successful download reopens the help page; every case then closes the form.
        If butAbort_Ok.Tag = "ok" Then StartHelpFile()
        Me.Close()
    End Sub
End Class
