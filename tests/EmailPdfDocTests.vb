' EmailPdfDoc, e-mail of document PDFs: each job of the e-mail form (opened as the printing forms
' open it with a document, or from the outbox) and of the outbox (as the start opens it), on rows and
' files made for the try, with the mails read back from the local receiver's folder; then the rules
' the jobs rest on (address check, template per type and language, PDF path rewriting).
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports EmailPdfDoc

Public Class EmailPdfDocTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb("EmailPdfDoc")
    Private ReadOnly Ctl As New Config.Control(Db.ConnectionString)
    Private ReadOnly Tag As String = "T" & Date.Now.ToString("HHmmssfff")
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "EmailPdfDoc" & Date.Now.Ticks)
    Private ReadOnly Started As Date = Date.Now.AddSeconds(-2)
    Private ReadOnly SavedCfg As New Dictionary(Of String, String)

    ' Two customers (German with a heading, Italian) and a French supplier; templates for invoices and
    ' offers; two operators; the sender account as the settings tab stores it (server 127.0.0.1, port
    ' 2525 and no SSL are shipped).
    Public Sub New()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Ui.Answers.Clear()
        Ui.OnDialog = Nothing
        Directory.CreateDirectory(Dir)
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Intestazione, Lingua, EmailDitta) VALUES (N'Huber GmbH', N'Firma', N'Deu', N'info@huber.de')")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, EmailDitta) VALUES (N'Rossi Srl', N'Ita', N'rossi@rossi.it')")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, Lingua, EmailDitta) VALUES (N'Dupont SA', N'Fra', N'achat@dupont.fr')")
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextIta, TextDeu, TextEng, TextEsp, TextFra) VALUES (N'FAT', N'Spettabile {Firma}, fattura.', @p0, N'Dear {Firma}, invoice.', N'Estimado {Firma}, factura.', N'Madame {Firma}, facture.')",
                "Sehr geehrte {Firma}," & vbCrLf & "anbei Ihre Rechnung.")
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextIta, TextDeu, TextEng, TextEsp, TextFra) VALUES (N'OFF', N'Spettabile {Firma}, offerta.', N'Sehr geehrte {Firma}, Angebot.', N'Dear {Firma}, offer.', N'Estimado {Firma}, oferta.', N'Madame {Firma}, offre.')")
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MROSSI', N'Rossi', 0)")
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'ABIANCHI', N'Bianchi', 0)")
        Ctl.CtlUpdate("StrEmailAccountDesc", "Enterprise Office")
        Ctl.CtlUpdate("StrEmailAccountAddress", "office@enterprise.it")
        Ctl.CtlUpdate("StrEmailAccountUser", "office")
        Ctl.CtlUpdate("StrEmailAccountPwd", "secret")
        Ctl.CtlUpdate("BoolPdfEmailActive", True)
        Ctl.CtlUpdate("StrPdfRootDirectory", Dir)
        Ctl.CtlUpdate("StrDittaRagioneSoc", "Enterprise Srl")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "EmailPdfDoc").Reverse().ToList().ForEach(Sub(x) x.Dispose()))
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        For Each kv In SavedCfg
            Config.Config.WriteCfg(kv.Key, kv.Value)
        Next
        Directory.Delete(Dir, True)
    End Sub

#Region " Helpers "

    Private Sub SetCfg(key As String, value As String)
        If Not SavedCfg.ContainsKey(key) Then SavedCfg(key) = Config.Config.ReadCfg(key)
        Config.Config.WriteCfg(key, value)
    End Sub

    ''' <summary>A PDF of a document in a folder under the PDF root, with the path as the printing forms build it.</summary>
    Private Function MakePdf(folder As String, name As String) As String
        Directory.CreateDirectory(Path.Combine(Dir, folder))
        Dim p As String = Dir & "\" & folder & "\" & name
        File.WriteAllText(p, "%PDF-1.4" & vbLf & "% " & name & vbLf & "%%EOF" & vbLf)
        Return p
    End Function

    ''' <summary>A row of the outbox log, sent the given days ago.</summary>
    Private Sub Logged(cliForTable As String, cliForID As Integer, cauPartiID As String, docID As Integer, daysAgo As Integer, recipient As String, subject As String, pdf As String, Optional body As String = "Guten Tag")
        Db.Exec("INSERT INTO EmailDoc (IndirizzoDa, IndirizzoA, Oggetto, DataTrasmesso, AllegatoPath, Body, CliForID, CliForTable, CauPartiID, DocID, Letto, IsHtmlBody) " &
                "VALUES (N'office@enterprise.it', @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 0, 0)",
                recipient, subject, Date.Now.AddDays(-daysAgo).AddMinutes(-daysAgo - 1), pdf, body, cliForID, cliForTable, cauPartiID, docID)
    End Sub

    ''' <summary>The e-mail form as the printing forms open it with a document.</summary>
    Private Function Doc(cauPartiID As String, cliForTable As String, cliForID As Integer, pdfPath As String, Optional insegna As String = "") As EmailTextForm
        Return Ui.Run(Function()
                          Dim m As New EmailTextForm("Elriren")
                          m.CauPartiID = cauPartiID
                          m.DocID = 7
                          m.DocInsegna = insegna
                          m.CliForTable = cliForTable
                          m.CliForID = cliForID
                          m.Subject = cauPartiID & " 7 " & Tag
                          m.PdfFileName = pdfPath.Substring(pdfPath.LastIndexOf("\") + 1)
                          m.PdfFilePath = pdfPath
                          Return m
                      End Function)
    End Function

    ''' <summary>Shows the form modally, as the printing forms do, and runs the user's steps in it once it is up.</summary>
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
        If err IsNot Nothing Then Throw New TargetInvocationException(err.Message, err)
    End Sub

    ''' <summary>The outbox, as the start opens it.</summary>
    Private Shared Function Outbox() As EmailDocForm
        Return CType(OpenEntryForm("EmailPdfDoc.EmailDocForm"), EmailDocForm)
    End Function

    ''' <summary>The template and settings form, opened with the outbox's toolbar button.</summary>
    Private Shared Function Templates() As EmailTextForm
        Dim o As EmailDocForm = Outbox()
        Return Run(Function()
                       o.ToolStripButton1.PerformClick()
                       Application.DoEvents()
                       Return Application.OpenForms.OfType(Of EmailTextForm)().Last()
                   End Function)
    End Function

    Private Shared Function Items(o As EmailDocForm) As String()
        Return Run(Function() o.ListViewEmails.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text & " " & i.SubItems(2).Text).ToArray())
    End Function

    Private Shared Sub Choose(o As EmailDocForm, ParamArray subjects As String())
        Run(Sub()
                For Each i As ListViewItem In o.ListViewEmails.Items
                    i.Selected = subjects.Contains(i.SubItems(2).Text)
                Next
            End Sub)
    End Sub

    ''' <summary>Calls a protected event raiser (OnMouseDown, OnLinkClicked, …), as the user's mouse would.</summary>
    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Answers the next file dialog as a user does: types the file's folder and clicks "Open" (the dialog
    ''' changes to it and lists it), then, at the next look, types the file and clicks "Open". Mono's dialog
    ''' starts in the folder it remembers when the one asked for (~/Pictures) does not exist, and refuses a
    ''' file while its current folder does not exist (~/Desktop, or a test folder deleted since).
    ''' </summary>
    Private Shared Sub AnswerFileDialog(file As String)
        Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim typed As New Queue(Of String)({Path.GetDirectoryName(file), file})
        Ui.OnDialog = Sub(d)
                          If d.GetType().Name <> "DialogForm" OrElse typed.Count = 0 Then Return
                          Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                          CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = typed.Dequeue()
                          GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                      End Sub
    End Sub

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Return String.Join(" | ", Ui.Messages)
        End SyncLock
    End Function

    Private Shared Sub ClearMessages()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    ''' <summary>The folder the mail receiver writes to (.data/mail at the root of the work tree).</summary>
    Private Shared Function MailDir() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until d Is Nothing OrElse Directory.Exists(Path.Combine(d.FullName, ".data", "mail"))
            d = d.Parent
        Loop
        Return Path.Combine(d.FullName, ".data", "mail")
    End Function

    ''' <summary>
    ''' The messages received since the test began whose text (base64 parts decoded) holds all the
    ''' words, waiting until as many as expected are in.
    ''' </summary>
    Private Function Mails(count As Integer, ParamArray words As String()) As List(Of String)
        Dim until As Date = Date.Now.AddSeconds(10)
        Do
            Dim found As New List(Of String)
            For Each file As String In Directory.GetFiles(MailDir())
                If IO.File.GetLastWriteTime(file) < Started Then Continue For
                Dim text As String = Regex.Replace(IO.File.ReadAllText(file), "(content-transfer-encoding: base64\r?\n(?:[^\r\n]+\r?\n)*\r?\n)([A-Za-z0-9+/=\r\n]+)",
                                                   Function(m) m.Groups(1).Value & Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(2).Value)) & vbCrLf, RegexOptions.IgnoreCase)
                If words.All(Function(w) text.Contains(w)) Then found.Add(text)
            Next
            If found.Count >= count OrElse Date.Now > until Then Return found
            Threading.Thread.Sleep(200)
        Loop
    End Function

#End Region

#Region " Jobs of the e-mail form "

    ' An invoice to a German customer and an order to a French supplier (with its XML); each mail
    ' has the template of its type and language, the PDF, and a row in the outbox.
    <Fact>
    Public Sub SendsTheDocumentPdfWithTheTemplateOfItsTypeAndLanguage()
        Dim pdf As String = MakePdf("PDF_Rechnungen", "Rechnung_2026-3-5_#7_KN1.pdf")
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextDeu, TextFra) VALUES (N'ORDFOR', N'Bestellung', N'Madame {Firma}, voici notre commande.')")
        Dim order As String = MakePdf("PDF_Lief_Bestellungen", "OrdineFor_2026-3-5_#9_NF1.pdf")
        File.WriteAllText(order.Replace(".pdf", ".xml"), "<Ordine/>")

        Dim f As EmailTextForm = Doc("FAT", "Clienti", 1, pdf)
        ShowDialog(f, Sub()
                          Assert.Equal("info@huber.de", f.txbIndirizzoA.Text)
                          f.butSelectOk.PerformClick()
                      End Sub)
        Dim s As EmailTextForm = Doc("ORDFOR", "Fornitori", 1, order)
        ShowDialog(s, Sub() s.butSelectOk.PerformClick())

        Dim mail As String = Mails(1, "Subject: FAT 7 " & Tag).Single()
        Assert.Contains("To: info@huber.de", mail)
        Assert.Contains("From: office@enterprise.it", mail)
        Assert.Contains("Sehr geehrte Firma Huber GmbH," & vbCrLf & "anbei Ihre Rechnung.", mail)
        Assert.Contains("filename=Rechnung_2026-3-5_#7_KN1.pdf", mail)
        Assert.Contains("% Rechnung_2026-3-5_#7_KN1.pdf", mail)
        Dim mail2 As String = Mails(1, "Subject: ORDFOR 7 " & Tag).Single()
        Assert.Contains("To: achat@dupont.fr", mail2)
        Assert.Contains("Madame Dupont SA, voici notre commande.", mail2)
        Assert.Contains("filename=OrdineFor_2026-3-5_#9_NF1.xml", mail2)
        Assert.Contains("E-Mail gesendet an info@huber.de", Messages())
        Assert.False(Run(Function() f.Visible OrElse s.Visible))
        Assert.Contains("1-Huber GmbH (info@huber.de) FAT 7 " & Tag, Items(Outbox()))
    End Sub

    ' The PDF button hands the document's path to the shell (no PDF viewer here, so Mono reports
    ' that it cannot start one); without a document it stays off.
    <Fact>
    Public Sub OpensThePdfToBeAttached()
        Dim pdf As String = MakePdf("PDF_Angebote", "Angebot_2026-3-5_#7_KN2.pdf")
        Dim f As EmailTextForm = Doc("OFF", "Clienti", 2, pdf)
        ShowDialog(f, Sub()
                          Assert.True(f.butShowPdf.Enabled)
                          f.butShowPdf.PerformClick()
                      End Sub)
        Assert.Single(Ui.Messages)
        Dim t As EmailTextForm = Templates()
        Assert.False(Run(Function() t.butShowPdf.Enabled))
    End Sub

    ' A template text edited in the grid's editor and saved.
    <Fact>
    Public Sub EditsTheTemplatesOfEachDocumentType()
        Dim t As EmailTextForm = Templates()
        Run(Sub()
                Dim row As Integer = t.DataGridVEmailText.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "OFF").Index
                t.DataGridVEmailText.CurrentCell = t.DataGridVEmailText(3, row)
                Assert.Equal("Dear {Firma}, offer.", t.txbCurrentText.Text)
                t.txbCurrentText.Text = "Dear {Firma}, please find our offer attached."
                t.ToolStripButSalva.PerformClick()
            End Sub)
        Assert.Equal("Dear {Firma}, please find our offer attached.", Db.Query("SELECT TextEng FROM EmailText WHERE CauPartiID = N'OFF'").Rows(0)(0))
        Assert.Equal("Spettabile {Firma}, offerta.", Db.Query("SELECT TextIta FROM EmailText WHERE CauPartiID = N'OFF'").Rows(0)(0))
    End Sub

    ' Templates for offers and delivery notes added in the grid's new line, entered from code at a
    ' text column (type picked by its caption, texts typed in the editor), are stored with the type's ID;
    ' offers to the German and the Italian customer then get the new text in their language.
    <Fact>
    Public Sub AddsTemplatesForOtherDocumentTypesInTheGrid()
        Db.Exec("DELETE FROM EmailText WHERE CauPartiID = N'OFF'")
        Dim t As EmailTextForm = Templates()
        Run(Sub()
                Dim g As DataGridView = t.DataGridVEmailText
                For Each x In {("Angebot", "Unser Angebot an {Firma}.", "Offerta per {Firma}."), ("Lieferschein", "Lieferschein an {Firma}.", "DDT per {Firma}.")}
                    g.CurrentCell = g(1, g.NewRowIndex)
                    Assert.True(t.txbCurrentText.Enabled)
                    t.txbCurrentText.Text = x.Item2
                    g.CurrentCell = g(0, g.CurrentCell.RowIndex)
                    g.BeginEdit(True)
                    Dim cb As ComboBox = CType(g.EditingControl, ComboBox)
                    cb.SelectedIndex = cb.FindStringExact(x.Item1)
                    g.NotifyCurrentCellDirty(True)
                    g.CurrentCell = g(2, g.CurrentCell.RowIndex)
                    t.txbCurrentText.Text = x.Item3
                Next
                ' The new line entered and left untouched adds no template.
                g.CurrentCell = g(1, g.NewRowIndex)
                g.CurrentCell = g(1, 0)
                Application.DoEvents()
                t.ToolStripButSalva.PerformClick()
            End Sub)
        Assert.Equal({"FAT", "OFF", "PRETRASP"}, Db.Query("SELECT CauPartiID FROM EmailText ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
        For Each c In {(1, "info@huber.de", "Unser Angebot an Firma Huber GmbH."), (2, "rossi@rossi.it", "Offerta per Rossi Srl.")}
            Dim f As EmailTextForm = Doc("OFF", "Clienti", c.Item1, MakePdf("PDF_Angebote", "Angebot_2026-3-5_#7_KN" & c.Item1 & ".pdf"))
            ShowDialog(f, Sub() f.butSelectOk.PerformClick())
            Assert.Contains(c.Item3, Mails(1, "Subject: OFF 7 " & Tag, "To: " & c.Item2).Single())
        Next
    End Sub

    ' With no templates at all, an offer to the Italian customer gets the standard text in five
    ' languages; the Italian one is ready to send, and the row is saved.
    <Fact>
    Public Sub CreatesTheStandardTemplateInFiveLanguages()
        Db.Exec("DELETE FROM EmailText")
        Dim f As EmailTextForm = Doc("OFF", "Clienti", 2, MakePdf("PDF_offerte", "Offerta_2026-3-5_#7_KN2.pdf"))
        ShowDialog(f, Sub()
                          f.butStandardText.PerformClick()
                          Assert.Equal("Spettabile {Firma}," & vbCrLf & vbCrLf & "In allegato trasmettiamo Vs. Offerta." & vbCrLf & vbCrLf & "Cordiali saluti," & vbCrLf & "Enterprise Srl", f.txbCurrentText.Text)
                          Assert.True(f.butSelectOk.Enabled)
                          f.ToolStripButSalva.PerformClick()
                      End Sub)
        Assert.Contains("Es wurden keine Email Texte gefunden!", Messages())
        Dim row As DataRow = Db.Query("SELECT * FROM EmailText").Rows.Cast(Of DataRow)().Single()
        Assert.Equal("OFF", row("CauPartiID"))
        Assert.StartsWith("Sehr geehrte {Firma}," & vbCrLf & vbCrLf & "In der Anlage übermitteln wir Ihnen Ihr(e) Angebot.", CStr(row("TextDeu")))
        Assert.StartsWith("Madame, Monsieur, {Firma},", CStr(row("TextFra")))
        Assert.StartsWith("Dear {Firma},", CStr(row("TextEng")))
        Assert.StartsWith("Estimado/a  {Firma},", CStr(row("TextEsp")))
    End Sub

    ' The account of the shop sign "Sud" stored under its own keys; a document of that sign then
    ' uses it. Saving with an invalid address switches e-mailing off.
    <Fact>
    Public Sub SetsTheSettingsAndTheSenderAccountOfEachShopSign()
        SetCfg("EnableInsegnaLayout" & New Config.Config().GetDittaKeyNbr(), "1")
        Ctl.CtlUpdate("StrInsegnaLayoutCombinaz", "Nord;classic;|Sud;modern;")
        Dim t As EmailTextForm = Templates()
        Run(Sub()
                t.TabControl1.SelectedIndex = 1
                t.ComboInsegnaLayout.SelectedIndex = t.ComboInsegnaLayout.FindStringExact("Sud")
                Assert.Equal("2525", t.txbEmailPort.Text)
                t.txbEmailAccountDesc.Text = "Negozio Sud"
                t.txbEmailAccountAddress.Text = "sud@enterprise.it"
                t.txbEmailAccountServer.Text = "127.0.0.1"
                t.txbEmailAccountUser.Text = "sud"
                t.txbEmailAccountPwd.Text = "pw"
                t.CheckSollecitiAddPdfFatture.Checked = True
                t.butSalvaImpost.PerformClick()
            End Sub)
        Assert.Contains("Einstellungen wurden erfolgreich gespeichert!", Messages())
        Assert.Equal("sud@enterprise.it", Ctl.CtlRead("StrEmailAccountAddressSud"))
        Assert.Equal("None", Ctl.CtlRead("StrEmailAccountSslTypeSud"))
        Assert.Equal("2525", Ctl.CtlRead("StrEmailAccountPortSud"))
        Assert.Equal("office@enterprise.it", Ctl.CtlRead("StrEmailAccountAddress"))
        Assert.True(CBool(Ctl.CtlRead("BoolSollecitiAddPdfFatture")))

        Dim f As EmailTextForm = Doc("FAT", "Clienti", 1, MakePdf("PDF_Rechnungen", "Rechnung_2026-3-5_#7_KN1.pdf"), "Sud")
        ShowDialog(f, Sub() Assert.Equal("sud@enterprise.it", f.txbEmailAccountAddress.Text))

        ClearMessages()
        Run(Sub()
                t.txbEmailAccountAddress.Text = "sud@enterprise"
                t.butSalvaImpost.PerformClick()
            End Sub)
        Assert.Contains("Emailversand wurde deaktiviert", Messages())
        Assert.False(CBool(Ctl.CtlRead("BoolPdfEmailActive")))
    End Sub

    ' The test mail goes from the account to itself; with no password it is not sent.
    <Fact>
    Public Sub SendsATestMailToTheOwnAddress()
        Dim t As EmailTextForm = Templates()
        Dim own As String = "test" & Tag.ToLower() & "@enterprise.it"
        Run(Sub()
                t.TabControl1.SelectedIndex = 1
                t.txbEmailAccountAddress.Text = own
                t.butEmailTest.PerformClick()
            End Sub)
        Assert.Contains("PDF Email test success", Messages())
        Dim mail As String = Mails(1, "To: " & own).Single()
        Assert.Contains("From: " & own, mail)
        Assert.Contains("Subject: PDF emails test", mail)
        Assert.Contains("From: Enterprise Office  (" & own & ")", mail)

        ClearMessages()
        Run(Sub()
                t.txbEmailAccountPwd.Text = ""
                t.butEmailTest.PerformClick()
            End Sub)
        Assert.Equal("Fehler in den Emailkonto Daten!", Messages())
        Assert.Single(Mails(1, "To: " & own))
    End Sub

    ' On a fresh set-up (no Email folder under the picture path) signature images chosen from a
    ' folder of many pictures, for operator ABIANCHI of shop sign "Sud" and MROSSI of "Nord" (the second
    ' dialog lists that folder), are stored as PNG; the image switches the HTML body on when the operator
    ' is chosen again, goes inline into the next mail when chosen there, and is deleted with the right mouse button.
    <Fact>
    Public Sub ManagesTheSignatureImageOfEachOperatorAndShopSign()
        SetCfg("EnableInsegnaLayout" & New Config.Config().GetDittaKeyNbr(), "1")
        SetCfg("PicturePath", Dir)
        Ctl.CtlUpdate("StrInsegnaLayoutCombinaz", "Nord;classic;|Sud;modern;")
        Dim source As String = Path.Combine(Dir, "Bilder", "firma.png")
        Directory.CreateDirectory(Path.GetDirectoryName(source))
        Using b As New Drawing.Bitmap(40, 20)
            For i As Integer = 1 To 1000
                b.Save(Path.Combine(Dir, "Bilder", "foto" & i & ".png"), Drawing.Imaging.ImageFormat.Png)
            Next
            b.Save(source, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim stored As String = Path.Combine(Dir, "Email", "SignatureImage_Nord_MROSSI.png")
        Dim t As EmailTextForm = Templates()
        For Each pick As String() In {New String() {"Sud", "ABIANCHI"}, New String() {"Nord", "MROSSI"}}
            AnswerFileDialog(source)
            Run(Sub()
                    t.TabControl1.SelectedIndex = 2
                    t.ComboInsegnaLayoutSignature.SelectedIndex = t.ComboInsegnaLayoutSignature.FindStringExact(pick(0))
                    t.ComboOperatore.SelectedIndex = t.ComboOperatore.FindStringExact(pick(1))
                    Raise(t.PibSignatureImage, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                    Assert.NotNull(t.PibSignatureImage.Image)
                    t.butSaveSignatureImage.PerformClick()
                End Sub)
            Assert.True(File.Exists(Path.Combine(Dir, "Email", "SignatureImage_" & pick(0) & "_" & pick(1) & ".png")))
        Next
        Run(Sub()
                t.ComboOperatore.SelectedIndex = t.ComboOperatore.FindStringExact("ABIANCHI")
                Assert.False(t.CheckSigantureImage.Checked)
                t.ComboOperatore.SelectedIndex = t.ComboOperatore.FindStringExact("MROSSI")
                Assert.True(t.CheckSigantureImage.Checked)
            End Sub)
        Dim f As EmailTextForm = Doc("FAT", "Clienti", 1, MakePdf("PDF_Rechnungen", "Rechnung_2026-3-5_#7_KN1.pdf"))
        ShowDialog(f, Sub()
                          f.ComboInsegnaLayoutSignature.SelectedIndex = f.ComboInsegnaLayoutSignature.FindStringExact("Nord")
                          f.ComboOperatore.SelectedIndex = f.ComboOperatore.FindStringExact("MROSSI")
                          f.butSelectOk.PerformClick()
                      End Sub)
        Dim mail As String = Mails(1, "Subject: FAT 7 " & Tag).Single()
        Assert.Contains("<img src=""cid:signature"">", mail)
        Assert.Contains("content-disposition: inline; filename=SignatureImage_Nord_MROSSI.png", mail)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Run(Sub() Raise(t.PibSignatureImage, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
        Assert.Contains("wurde erfolgreich gespeichert", Messages())
        Assert.Contains("wiklich gelöscht werden?", Messages())
        Assert.False(File.Exists(stored))
    End Sub

    ' With the operator's signature image the body goes as HTML: of a text of several paragraphs the
    ' first becomes the heading whole, the others follow as they are.
    <Fact>
    Public Sub HtmlBodyKeepsTheHeadingAndEveryParagraph()
        SetCfg("EnableInsegnaLayout" & New Config.Config().GetDittaKeyNbr(), "0")
        SetCfg("PicturePath", Dir)
        Directory.CreateDirectory(Path.Combine(Dir, "Email"))
        Using b As New Drawing.Bitmap(40, 20)
            b.Save(Path.Combine(Dir, "Email", "SignatureImage_MROSSI.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Db.Exec("UPDATE EmailText SET TextDeu = @p0 WHERE CauPartiID = N'OFF'", "Sehr geehrte {Firma}," & vbCrLf & vbCrLf & "A" & vbCrLf & vbCrLf & "anbei unser Angebot.")
        Dim f As EmailTextForm = Doc("OFF", "Clienti", 1, MakePdf("PDF_Angebote", "Angebot_2026-3-5_#7_KN1.pdf"))
        ShowDialog(f, Sub()
                          f.ComboOperatore.SelectedIndex = f.ComboOperatore.FindStringExact("MROSSI")
                          f.butSelectOk.PerformClick()
                      End Sub)
        Dim mail As String = Mails(1, "Subject: OFF 7 " & Tag).Single()
        Assert.Contains("<h3>Sehr geehrte Firma Huber GmbH,</h3><p>A</p><p>anbei unser Angebot.</p>", mail)
    End Sub

    ' The PDFCreator download link hands its address to the shell; with no browser here Mono
    ' reports that it cannot start one (the address itself is not exposed).
    <Fact>
    Public Sub FollowsThePdfCreatorDownloadLink()
        Dim t As EmailTextForm = Templates()
        ClearMessages()
        Run(Sub() Raise(t.LinkPDFCreator, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(t.LinkPDFCreator.Links(0))))
        Assert.Single(Ui.Messages)
    End Sub

#End Region

#Region " Jobs of the outbox "

    ' The outbox as the start opens it lists the mails of the last year, newest first, each with
    ' its customer, subject and attachment file name.
    <Fact>
    Public Sub OpensTheOutbox()
        Logged("Clienti", 1, "FAT", 7, 0, "info@huber.de", "Rechnung 7", "C:\PDF\PDF_Rechnungen\Rechnung_2026-3-5_#7_KN1.pdf")
        Logged("Clienti", 2, "OFF", 8, 2, "rossi@rossi.it", "Offerta 8", "C:\PDF\PDF_offerte\Offerta_2026-3-3_#8_KN2.pdf")
        Logged("Clienti", 2, "OFF", 5, 400, "rossi@rossi.it", "Offerta 5", "C:\PDF\PDF_offerte\Offerta_2025-3-3_#5_KN2.pdf")
        Dim o As EmailDocForm = Outbox()
        Assert.Equal({"1-Huber GmbH (info@huber.de) Rechnung 7", "2-Rossi Srl (rossi@rossi.it) Offerta 8"}, Items(o))
        Assert.Equal("Rechnung_2026-3-5_#7_KN1.pdf", Run(Function() o.ListViewEmails.Items(0).SubItems(3).Text))
        Assert.Empty(Messages())
    End Sub

    ' The list narrowed to one recipient, then to one document type, then (after a reload) to
    ' the last ten days.
    <Fact>
    Public Sub ListsSentMailsByDateRecipientAndDocumentType()
        Logged("Clienti", 1, "FAT", 7, 3, "info@huber.de", "Rechnung 7", "C:\PDF\PDF_Rechnungen\a.pdf")
        Logged("Clienti", 2, "OFF", 8, 1, "rossi@rossi.it", "Offerta 8", "C:\PDF\PDF_offerte\b.pdf")
        Logged("Clienti", 2, "FAT", 6, 40, "rossi@rossi.it", "Fattura 6", "C:\PDF\PDF_fatture\c.pdf")
        Dim o As EmailDocForm = Outbox()
        Assert.Equal(3, Items(o).Length)
        Run(Sub() o.ComboA.SelectedIndex = o.ComboA.FindStringExact("2-Rossi Srl"))
        Assert.Equal({"2-Rossi Srl (rossi@rossi.it) Offerta 8", "2-Rossi Srl (rossi@rossi.it) Fattura 6"}, Items(o))
        Run(Sub() o.ComboCausale.SelectedValue = "FAT")
        Assert.Equal({"2-Rossi Srl (rossi@rossi.it) Fattura 6"}, Items(o))
        Run(Sub()
                o.DateTimeDa.Value = Date.Today.AddDays(-10)
                o.butReload.PerformClick()
            End Sub)
        Assert.Equal({"1-Huber GmbH (info@huber.de) Rechnung 7"}, Items(o))
    End Sub

    ' One sent mail opened shows its recipient, subject, date and body (Mono has no HTML
    ' preview, so the body shows as text); its PDF, gone from the disk, is reported with its path.
    <Fact>
    Public Sub ViewsOneSentMailAndItsPdf()
        Logged("Clienti", 1, "FAT", 7, 2, "info@huber.de", "Rechnung 7", Dir & "\PDF_Rechnungen\weg.pdf", "Sehr geehrte Firma Huber GmbH," & vbCrLf & "anbei.")
        Dim o As EmailDocForm = Outbox()
        Choose(o, "Rechnung 7")
        Run(Sub()
                o.ToolStripMenuApri.PerformClick()
                Assert.True(o.PanelEmailDetail.Visible)
                Assert.False(o.GroupSeleziona.Enabled)
                Assert.Equal("info@huber.de", o.txbIndirizzoA.Text)
                Assert.Equal("Rechnung 7", o.txbSubject.Text)
                Assert.Equal(Date.Today.AddDays(-2).ToShortDateString(), o.labDataTrasmesso.Text)
                Assert.True(o.txbCurrentText.Visible)
                Assert.Equal("Sehr geehrte Firma Huber GmbH," & vbCrLf & "anbei.", o.txbCurrentText.Text)
                o.butShowPdf.PerformClick()
            End Sub)
        Assert.Equal("PDF Datei """ & Dir & "\PDF_Rechnungen\weg.pdf"" nicht mehr vorhanden!", Messages())
    End Sub

    ' A reminder resent to two new addresses under a new subject: both get it, with the
    ' reminder's PDF and again the PDF of the reminded invoice of this customer; a new log row is added.
    <Fact>
    Public Sub ResendsAMailWithTheRemindedInvoicesAddedAgain()
        Ctl.CtlUpdate("BoolSollecitiAddPdfFatture", True)
        Db.Exec("INSERT INTO SollecitiDetail (SollecitiID, FattNumero, FattData) VALUES (5, 61, @p0)", New Date(2026, 2, 1))
        Dim reminder As String = MakePdf("PDF_Mahnungen", "Mahnung_2026-3-5_#5_KN2.pdf")
        MakePdf("PDF_Rechnungen", "Rechnung_2026-2-1_#61_KN2.pdf")
        MakePdf("PDF_Rechnungen", "Rechnung_2026-2-1_#61_KN1.pdf")
        MakePdf("PDF_Rechnungen", "Rechnung_2026-2-1_#62_KN2.pdf")
        Logged("Clienti", 2, "SOLLEC", 5, 1, "rossi@rossi.it", "Mahnung 5", reminder, "Gentili Rossi Srl, sollecito.")
        Dim subject As String = "Sollecito 5 " & Tag
        Dim o As EmailDocForm = Outbox()
        Choose(o, "Mahnung 5")
        Run(Sub()
                o.ToolStripMenuApri.PerformClick()
                o.txbIndirizzoA.Text = "amministrazione@rossi.it;contabilita@rossi.it"
                o.txbSubject.Text = subject
                o.butEmailSend.PerformClick()
            End Sub)
        Dim mail As String = Mails(1, "Subject: " & subject).Single()
        Assert.Contains("To: amministrazione@rossi.it, contabilita@rossi.it", mail)
        Assert.Contains("Gentili Rossi Srl, sollecito.", mail)
        Assert.Contains("filename=Mahnung_2026-3-5_#5_KN2.pdf", mail)
        Assert.Contains("filename=Rechnung_2026-2-1_#61_KN2.pdf", mail)
        Assert.DoesNotContain("KN1.pdf", mail)
        Assert.DoesNotContain("#62", mail)
        Assert.Equal(2, Db.Query("SELECT ID FROM EmailDoc").Rows.Count)
        Assert.Equal(1, Db.Query("SELECT ID FROM EmailDoc WHERE Oggetto = @p0 AND IndirizzoA = @p1", subject, "amministrazione@rossi.it;contabilita@rossi.it").Rows.Count)
        Assert.True(Run(Function() o.IsDisposed))
    End Sub

    ' Two of three log entries deleted after the question; answered No, nothing goes.
    <Fact>
    Public Sub DeletesLogEntries()
        Logged("Clienti", 1, "FAT", 7, 1, "info@huber.de", "Rechnung 7", "C:\PDF\PDF_Rechnungen\a.pdf")
        Logged("Clienti", 2, "OFF", 8, 2, "rossi@rossi.it", "Offerta 8", "C:\PDF\PDF_offerte\b.pdf")
        Logged("Clienti", 2, "FAT", 6, 3, "rossi@rossi.it", "Fattura 6", "C:\PDF\PDF_fatture\c.pdf")
        Dim o As EmailDocForm = Outbox()
        Choose(o, "Rechnung 7", "Fattura 6")
        Ui.Answers.Enqueue(DialogResult.No)
        Run(Sub() o.ToolStripMenuCancella.PerformClick())
        Assert.Equal(3, Db.Query("SELECT ID FROM EmailDoc").Rows.Count)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Run(Sub() o.ToolStripMenuCancella.PerformClick())
        Assert.Contains("Sollen wirklich 2 Emails unwiederruflich gelöscht werden?", Messages())
        Assert.Equal({"2-Rossi Srl (rossi@rossi.it) Offerta 8"}, Items(o))
        Assert.Equal("Offerta 8", Db.Query("SELECT Oggetto FROM EmailDoc").Rows.Cast(Of DataRow)().Single()(0))
    End Sub

    ' The outbox's button opens the template and settings form without a document: nothing to
    ' send, the templates listed, and the settings tab first while no PDF root folder is set.
    <Fact>
    Public Sub OpensTheTemplateAndSettingsFormFromTheOutbox()
        Db.Exec("DELETE FROM Control WHERE VarName = N'StrPdfRootDirectory'")
        Dim t As EmailTextForm = Templates()
        Run(Sub()
                Assert.True(t.Visible)
                Assert.False(t.butSelectOk.Enabled)
                Assert.False(t.txbIndirizzoA.Enabled)
                Assert.Equal(2, t.DataGridVEmailText.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                Assert.Equal(1, t.TabControl1.SelectedIndex)
                Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), t.txbPdfRootDirectory.Text)
            End Sub)
    End Sub

#End Region

#Region " Rules "

    ' Recipients: every ";"-separated address must have a valid form, so an empty recipient, a space
    ' after ";" or a missing domain ending keeps the send button off, in the e-mail form and the outbox.
    <Fact>
    Public Sub RefusesASendToAnInvalidOrEmptyRecipient()
        Logged("Clienti", 1, "FAT", 7, 1, "info@huber.de", "Rechnung 7", "C:\PDF\PDF_Rechnungen\a.pdf")
        Dim cases As New Dictionary(Of String, Boolean) From {
            {"info@huber.de", True}, {"a.b@mail.huber.de;c-d@rossi.co.uk", True}, {"", False},
            {"info@huber.de; c@rossi.it", False}, {"info@huber", False}, {"info huber@huber.de", False}}
        Dim o As EmailDocForm = Outbox()
        Choose(o, "Rechnung 7")
        Run(Sub()
                o.ToolStripMenuApri.PerformClick()
                For Each c In cases
                    o.txbIndirizzoA.Text = c.Key
                    Assert.True(c.Value = o.butEmailSend.Enabled, "outbox: " & c.Key)
                Next
            End Sub)
        Dim f As EmailTextForm = Doc("FAT", "Clienti", 1, MakePdf("PDF_Rechnungen", "Rechnung_2026-3-5_#7_KN1.pdf"))
        ShowDialog(f, Sub()
                          For Each c In cases
                              f.txbIndirizzoA.Text = c.Key
                              Assert.True(c.Value = f.butSelectOk.Enabled, "form: " & c.Key)
                          Next
                          f.butSelectOk.PerformClick()
                          Assert.True(f.Visible)
                      End Sub)
        Assert.Empty(Messages())
        Assert.Equal(1, Db.Query("SELECT ID FROM EmailDoc").Rows.Count)
    End Sub

    ' Template choice: the row of the document's type, the column of the recipient's language (German
    ' when the language is missing); a type without a template is reported.
    <Fact>
    Public Sub PicksTheTemplateByDocumentTypeAndLanguage()
        Db.Exec("INSERT INTO Clienti (RagioneSoc, EmailDitta) VALUES (N'Ohne Sprache', N'x@ohne.de')")
        Dim cases = {("OFF", "Clienti", 2, "Spettabile {Firma}, offerta."), ("FAT", "Fornitori", 1, "Madame {Firma}, facture."),
                     ("OFF", "Clienti", 3, "Sehr geehrte {Firma}, Angebot."), ("ORDCLI", "Clienti", 2, "")}
        For Each c In cases
            Dim f As EmailTextForm = Doc(c.Item1, c.Item2, c.Item3, MakePdf("PDF_x", "d.pdf"))
            ShowDialog(f, Sub() If c.Item4 <> "" Then Assert.Equal(c.Item4, f.txbCurrentText.Text))
        Next
        Assert.Equal("Für dieses Dokument konnte der geeignete Text nicht ausgewählt werden. Nehmen Sie die Auswahl selber vor!", Messages())
    End Sub

    ' After the PDFs were moved, the stored paths keep their part from the last
    ' "\PDF_" on behind the new root folder; paths without one stay; a folder that does not exist, or a
    ' No to the question, changes nothing.
    <Fact>
    Public Sub MovesThePdfRootFolderRewritingOnlyPdfFolderPaths()
        Logged("Clienti", 1, "FAT", 3, 1, "info@huber.de", "A", "C:\PDF_Archiv\2025\PDF_Rechnungen\a.pdf")
        Logged("Clienti", 1, "FAT", 4, 1, "info@huber.de", "B", "C:\Dokumente\b.pdf")
        Dim t As EmailTextForm = Templates()
        Run(Sub()
                t.TabControl1.SelectedIndex = 1
                t.txbPdfNewDirectory.Text = Dir & "\fehlt"
                t.butPdfNewDirOk.PerformClick()
                t.txbPdfNewDirectory.Text = Dir
                Ui.Answers.Enqueue(DialogResult.No)
                t.butPdfNewDirOk.PerformClick()
            End Sub)
        Assert.Equal("C:\PDF_Archiv\2025\PDF_Rechnungen\a.pdf", Db.Query("SELECT AllegatoPath FROM EmailDoc WHERE Oggetto = N'A'").Rows(0)(0))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Run(Sub() t.butPdfNewDirOk.PerformClick())
        Assert.Equal(Dir & "\PDF_Rechnungen\a.pdf", Db.Query("SELECT AllegatoPath FROM EmailDoc WHERE Oggetto = N'A'").Rows(0)(0))
        Assert.Equal("C:\Dokumente\b.pdf", Db.Query("SELECT AllegatoPath FROM EmailDoc WHERE Oggetto = N'B'").Rows(0)(0))
        Assert.StartsWith("Der neue Stammordner ist ungültig.", Messages())
    End Sub

#End Region

End Class
