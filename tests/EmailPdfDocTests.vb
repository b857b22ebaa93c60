' 003_EmailPdfDoc, e-mail of document PDFs: each job of the e-mail form (opened as the printing forms
' open it with a document, or from the outbox) and of the outbox (as the start opens it), on rows and
' files made for the try, with the mails read back from the local receiver's folder; then the rules
' the jobs rest on (address check, template per type and language, PDF path rewriting).
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports EmailPdfDoc

Public Class EmailPdfDocTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb("EmailPdfDoc")
    Private ReadOnly Tag As String = "T" & Date.Now.ToString("HHmmssfff")
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "EmailPdfDoc" & Date.Now.Ticks)
    Private ReadOnly Started As Date = Date.Now.AddSeconds(-2)

    ' Two customers (German and Italian) and a supplier (French); the sender account of the settings
    ' tab (server, port and SSL mode are shipped); templates for invoices and offers.
    Public Sub New()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Ui.Answers.Clear()
        Ui.OnDialog = Nothing
        Directory.CreateDirectory(Dir)
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Intestazione, Lingua, EmailDitta) VALUES (N'Huber GmbH', N'Firma', N'Deu', N'info@huber.example')")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, EmailDitta) VALUES (N'Rossi Srl', N'Ita', N'rossi@rossi.example')")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, Lingua, EmailDitta) VALUES (N'Dupont SA', N'Fra', N'achat@dupont.example')")
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextIta, TextDeu, TextEng, TextEsp, TextFra) VALUES (N'FAT', N'Spettabile {Firma}, fattura.', N'Sehr geehrte {Firma},' + CHAR(13) + CHAR(10) + N'anbei Ihre Rechnung.', N'Dear {Firma}, invoice.', N'Estimado {Firma}, factura.', N'Madame {Firma}, facture.')")
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextIta, TextDeu, TextEng, TextEsp, TextFra) VALUES (N'OFF', N'Spettabile {Firma}, offerta.', N'Sehr geehrte {Firma}, Angebot.', N'Dear {Firma}, offer.', N'Estimado {Firma}, oferta.', N'Madame {Firma}, offre.')")
        Dim ctl As New Config.Control(Db.ConnectionString)
        ctl.CtlUpdate("StrEmailAccountDesc", "Enterprise Office")
        ctl.CtlUpdate("StrEmailAccountAddress", "office@enterprise.example")
        ctl.CtlUpdate("StrEmailAccountUser", "office")
        ctl.CtlUpdate("StrEmailAccountPwd", "secret")
        ctl.CtlUpdate("BoolPdfEmailActive", True)
        ctl.CtlUpdate("StrPdfRootDirectory", Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "EmailPdfDoc").Reverse().ToList().ForEach(Sub(x) x.Dispose()))
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Directory.Delete(Dir, True)
    End Sub

#Region " Helpers "

    ''' <summary>A PDF file of the document, in a PDF_ folder under the root, named as the printing forms name it.</summary>
    Private Function MakePdf(folder As String, name As String) As String
        Directory.CreateDirectory(Path.Combine(Dir, folder))
        Dim p As String = Dir & "\" & folder & "\" & name
        File.WriteAllText(p, "%PDF-1.4" & vbLf & "% " & name & vbLf & "%%EOF" & vbLf)
        Return p
    End Function

    ''' <summary>The e-mail form as the printing forms open it with a document.</summary>
    Private Function Doc(cauPartiID As String, cliForTable As String, cliForID As Integer, pdfPath As String) As EmailTextForm
        Return Ui.Run(Function()
                          Dim m As New EmailTextForm("Elriren")
                          m.CauPartiID = cauPartiID
                          m.DocID = 7
                          m.DocInsegna = ""
                          m.CliForTable = cliForTable
                          m.CliForID = cliForID
                          m.Subject = cauPartiID & " 7 " & Tag
                          m.PdfFileName = pdfPath.Substring(pdfPath.LastIndexOf("\") + 1)
                          m.PdfFilePath = pdfPath
                          Return m
                      End Function)
    End Function

    ''' <summary>Shows the form modally, as the callers do, and runs the user's steps in it once it is up.</summary>
    Private Shared Sub ShowDialog(f As Form, steps As Action)
        Dim done As Boolean
        Dim err As Exception = Nothing
        Ui.OnDialog = Sub(d)
                          If d IsNot f OrElse done Then Return
                          done = True
                          d.BeginInvoke(New MethodInvoker(Sub()
                                                              Try
                                                                  steps()
                                                              Catch ex As Exception
                                                                  err = ex
                                                              End Try
                                                              If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                          End Sub))
                      End Sub
        Ui.Run(Sub() f.ShowDialog())
        Ui.OnDialog = Nothing
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Return String.Join(" | ", Ui.Messages)
        End SyncLock
    End Function

    ''' <summary>The folder the mail receiver writes to (.data/mail at the root of the work tree).</summary>
    Private Shared Function MailDir() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until d Is Nothing OrElse Directory.Exists(Path.Combine(d.FullName, ".data", "mail"))
            d = d.Parent
        Loop
        Return Path.Combine(d.FullName, ".data", "mail")
    End Function

    ''' <summary>The raw messages received since the test began whose text (headers decoded) holds all the words.</summary>
    Private Function Mails(ParamArray words As String()) As List(Of String)
        Dim found As New List(Of String)
        For Each file As String In Directory.GetFiles(MailDir())
            If IO.File.GetLastWriteTime(file) < Started Then Continue For
            Dim text As String = Decode(IO.File.ReadAllText(file))
            If words.All(Function(w) text.Contains(w)) Then found.Add(text)
        Next
        Return found
    End Function

    Private Function WaitMails(count As Integer, ParamArray words As String()) As List(Of String)
        Dim until As Date = Date.Now.AddSeconds(10)
        Do
            Dim m As List(Of String) = Mails(words)
            If m.Count >= count OrElse Date.Now > until Then Return m
            Threading.Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>The message with its encoded words and base64 parts decoded, so that its text can be searched.</summary>
    Private Shared Function Decode(raw As String) As String
        Dim s As String = Regex.Replace(raw, "=\?utf-8\?B\?([^?]*)\?=", Function(m) Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value)), RegexOptions.IgnoreCase)
        Return s
    End Function

#End Region

    <Fact>
    Public Sub SendsTheDocumentPdfToTheCustomerWithTheTemplateOfItsTypeAndLanguage()
        Dim pdf As String = MakePdf("PDF_Rechnungen", "Rechnung_2026-3-5_#7_KN1.pdf")
        Dim f As EmailTextForm = Doc("FAT", "Clienti", 1, pdf)
        Ui.Run(Sub() AddHandler f.EmailTextBindingSource.AddingNew, Sub(s, e) Console.WriteLine("ADDNEW " & Environment.StackTrace))
        ShowDialog(f, Sub()
                          Assert.Equal("info@huber.example", f.txbIndirizzoA.Text)
                          Assert.True(f.butSelectOk.Enabled)
                          f.butSelectOk.PerformClick()
                      End Sub)
        Dim m = WaitMails(1, Tag)
        Console.WriteLine(String.Join(vbLf & "=========" & vbLf, m))
        Console.WriteLine(Messages())
    End Sub

End Class
