' Drives the electronic-invoice workflow from this form: it builds the XML files for invoices that
' lack one, sends them by certified mail in batches, offers the PDF mailing to customers, and lets
' the user test both mail accounts. Creation runs twice over the bound invoice rows, first with
' isTest set as a dry run that only gathers warnings and blocking messages, then for real once the
' user accepts the warnings. Sending groups files into batches capped by attachment count and
' total size. Each queued row is marked as transmitted before its batch goes out, and its old flag
' is put back if a send fails. Counts come back as signed integers: negative means blocking
' errors, positive means warnings only, and zero means nothing to report.
Imports System
Imports System.Data
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography.Pkcs
Imports System.Text
Imports SoftReport
Imports System.Diagnostics
Imports System.Linq
Imports DocProperty
Imports System.Math
Imports System.Data.Common
Imports System.Data.SqlClient


Partial Public Class E_FatturaForm
    Inherits Form

    ''' <summary>
    ''' Sends a test message through the certified-mail account typed on the form. Port and SSL type
    ''' are passed along but are not among the required fields.
    ''' </summary>
    Private Sub butEmailTest_Click(sender As Object, e As EventArgs) Handles butEmailTest.Click
        Dim msg() As String = {"", "Test trasmissione Email di posta elettronica certificata"}
        ' And, not AndAlso, so all four checks run, which is harmless because Text never throws
        ' here.
        If txbDittaPECServerSMTP.Text <> "" And txbDittaPECUsername.Text <> "" And txbDittaPECPassword.Text <> "" And txbDittaPECEmail.Text <> "" Then
            Dim mailTo As String = "support@vendor.example"
            ' The order of the settings array is server, user, password, port, SSL type and two
            ' literal flags. The order of the data array is sender, recipient, subject, body and
            ' no attachment, the same layout SubMailSDIfileXmlviaPEC uses for the real send.
            Dim emailSettings() As String = {txbDittaPECServerSMTP.Text, txbDittaPECUsername.Text, txbDittaPECPassword.Text, txbDittaPECPortNbr.Text, ComboSslType.Text, "0", "0"}
            Dim emailData() As String = {txbDittaPECEmail.Text, mailTo, "EASendMail Test", MailBodyTest(), Nothing}
            ' The culture is set before every send, just as in SubMailSDIfileXmlviaPEC, so Cfg's
            ' messages follow the Italian setting.
            Cfg.CfgCulture = "Ita"
            Cursor.Current = Cursors.WaitCursor
            Dim sendResult As String = Cfg.SendEASendMail(emailData, emailSettings)
            Cursor.Current = Cursors.Default
            ' An empty return string from the send routine means success, and Cfg.CfgMessage then
            ' carries the detail shown to the user.
            If sendResult = "" Then
                MessageBox.Show("Email test success: " & vbCrLf & Cfg.CfgMessage, msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Email test error: " & vbCrLf & sendResult, msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            msg(0) = "Inserire i campi Indirizzo PEC, Server SMTP PEC, Username PEC e Password PEC."
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Same test as the certified-mail one, but it uses the ordinary mail account fields and their
    ''' own port and SSL controls.
    ''' </summary>
    Private Sub butEmailTestOrdinaria_Click(sender As Object, e As EventArgs) Handles butEmailTestOrdinaria.Click
        Dim msg() As String = {"", "Test trasmissione Email di posta elettronica ordinaria"}
        If txbEmailAccountServer.Text <> "" And txbEmailAccountUser.Text <> "" And txbEmailAccountPwd.Text <> "" And txbEmailAccountAddress.Text <> "" Then
            Dim mailTo As String = "support@vendor.example"
            Dim emailSettings() As String = {txbEmailAccountServer.Text, txbEmailAccountUser.Text, txbEmailAccountPwd.Text, txbEmailPort.Text, ComboSslTypeOrdinaria.Text, "0", "0"}
            Dim emailData() As String = {txbEmailAccountAddress.Text, mailTo, "EASendMail Test", MailBodyTest(), Nothing}
            Cfg.CfgCulture = "Ita"
            Cursor.Current = Cursors.WaitCursor
            Dim sendResult As String = Cfg.SendEASendMail(emailData, emailSettings)
            Cursor.Current = Cursors.Default
            If sendResult = "" Then
                MessageBox.Show("Email test success: " & vbCrLf & Cfg.CfgMessage, msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Email test error: " & vbCrLf & sendResult, msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            msg(0) = "Inserire i campi Indirizzo email, Server SMTP, Username e Password."
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Joins every result line with CRLF. When the list is empty nothing is copied and no message
    ''' appears.
    ''' </summary>
    Private Sub butCopiaClipboard_Click(sender As Object, e As EventArgs) Handles butCopiaClipboard.Click
        Dim sb As New StringBuilder()
        For Each item As Object In ListBoxResult.Items
            sb.Append(item.ToString() & vbCrLf)
        Next
        If sb.Length > 0 Then
            Clipboard.SetText(sb.ToString())
            MessageBox.Show("Messaggi copiati nella clipboard!", "Copia nella clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Hands the text of the site field to the shell. Any failure, including an empty field, is
    ''' caught and shown in a message box.
    ''' </summary>
    Private Sub butApriSitoAgenzia_Click(sender As Object, e As EventArgs) Handles butApriSitoAgenzia.Click
        Dim sitoUrl As String = txbFE_SitoAgenziaEntrate.Text
        Try
            Process.Start(sitoUrl)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub butCreaFattureXml_Click(sender As Object, e As EventArgs) Handles butCreaFattureXml.Click
        Dim msg() As String = {"", "Crea fatture elettroniche XML"}
        msg(0) = "Con questa funzione verranno creati i file XML di tutte le fatture che ne sono ancora prive." & vbCrLf & "Continuare?"
        ' Anything other than No counts as consent, so with YesNo buttons only Yes gets through.
        If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> DialogResult.No Then
            Dim isCreated As Boolean = CreaFatturaElettronicaXML()
            SetButtonsEnableState()
            ' Sending is only offered when creation actually ran and the no-SDI option is off. The
            ' PDF step below is offered only after the send was chosen.
            If isCreated AndAlso Not CheckFE_NoSdi.Checked Then
                msg(0) = "Vuoi passare direttamente all'invio delle fatture appena create?"
                If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> DialogResult.No Then
                    InviaFatturaElettronicaXML()
                    If CheckAutoFatt_XmlPdf.Checked Or CheckFE_ClientePdf.Checked Then
                        msg(0) = "Vuoi passare direttamente all'invio dei file PDF ai Clienti delle fatture appena create?" & vbCrLf & "(puoi sempre inviarli anche in seguito)"
                        If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> DialogResult.No Then
                            Dim filter As String
                            ' Builds a row filter such as "Data >= #m/d/yyyy#". The date uses the
                            ' ciEnUs culture because the '#' date literal in a filter expression
                            ' is read in month/day/year order. Example: a period of 30 keeps
                            ' invoices dated within the last 30 days.
                            filter = "Data >= #" & Now.AddDays(NumericPdfCaricaPeriodo.Value * -1).ToString("d", ciEnUs) & "#"
                            MailCustomerPDF(False, filter)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the real creation pass has run. It returns False for a changed
    ''' progressive number, for any blocking error, or when the user declines after warnings.
    ''' </summary>
    Private Function CreaFatturaElettronicaXML() As Boolean
        Dim msg() As String = {"", "Fatture elettroniche XML"}
        ListBoxResult.Items.Clear()
        Dim result As Integer
        Dim ctl As New Config.Control(SqlConn.ConnectionString)
        ' The stored progressive number must still equal the one loaded into NumericProgInvio.
        ' Otherwise another session has advanced it, and creating files would reuse or skip
        ' numbers.
        If ctl.CtlRead("Int32FE_ProgInvio") IsNot Nothing Then
            Dim progInvio As Integer = CInt(ctl.CtlRead("Int32FE_ProgInvio"))
            If NumericProgInvio.Value <> progInvio Then
                MessageBox.Show("Creazione file XML: il progressivo invio è stato modificato dopo il caricamento del programma. Chiudere e ricaricare il programma.", "Creazione file XML", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        ' First pass as a dry run. CreaFatturaElettronica skips saving the dataset and the
        ' progressive number while isTest is True.
        isTest = True
        ' Its return value comes from BuildResult. Example: 2 blocking messages and 5 warnings
        ' give -2, which stops here with "2 errori bloccanti".
        result = CreaFatturaElettronica(False)
        If result < 0 Then
            MessageBox.Show("Creazione file XML: una o piú fatture elettroniche non sono state create per " & Math.Abs(result).ToString() & " errori bloccanti.", "Creazione file XML", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            If result > 0 Then
                msg(0) = "Tutte le fatture elettroniche posso essere create. Tuttavia sono stati prodotti " & result.ToString() & " messaggi di avviso." & vbCrLf & "Continuare comunque?"
                ' The default button is No, so pressing Enter at the warning prompt aborts.
                If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Return False
                End If
            End If
            ' The list is cleared and the second pass runs with isTest False. This pass saves the
            ' rows and the progressive number, and its return value is not checked again.
            ListBoxResult.Items.Clear()
            isTest = False
            CreaFatturaElettronica(False)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reports the signed result of MailSDIfileXmlviaPEC and passes it through. Zero, meaning
    ''' nothing was queued and no messages came up, shows no dialog at all.
    ''' </summary>
    Private Function InviaFatturaElettronicaXML() As Integer
        Dim msg() As String = {"", "Invio fatture elettroniche XML"}
        Dim result As Integer = MailSDIfileXmlviaPEC(False)
        ' Negative covers the -999 settings sentinel, failed batches, missing files and files
        ' skipped as blocking.
        If result < 0 Then
            msg(0) = "Invio fatture al SDI: una o piú fatture non sono state inviate."
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf result > 0 Then
            msg(0) = "Tutte le fatture XML sono state inviate correttamente al SDI"
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return result
    End Function

    Private Sub butMailFileXml_Click(sender As Object, e As EventArgs) Handles butMailFileXml.Click
        Dim msg() As String = {"", "Invio fatture elettroniche XML"}
        Dim extraInfo As String = ""
        ' extraInfo is always empty here, so the prompt reads the same every time.
        msg(0) = "Con questa funzione verranno inviate al SDI tutte le fatture XML non ancora tramesse. " & extraInfo & vbCrLf & "Continuare?"
        If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> DialogResult.No Then
            InviaFatturaElettronicaXML()
        End If
    End Sub

    Private Sub butMailPDF_Click(sender As Object, e As EventArgs) Handles butMailPDF.Click
        Dim msg() As String = {"", "Invio fatture in formato PDF ai Clienti"}
        Dim isSenzaXml As Boolean = False
        Dim isNonTrasmessa As Boolean = False
        Dim msgIcon As MessageBoxIcon = MessageBoxIcon.Information
        msg(0) = "Invia file PDF ai Clienti a cui non sono ancora stati inviati a partire dal: " & Now.AddDays(NumericPdfCaricaPeriodo.Value * -1).ToString()
        Dim filter As String
        msg(0) &= vbCrLf & "(Per inviare i file PDF una seconda volta, usa il Menu di contesto sulla riga della fattura interessata)"
        ' Scans every bound row, not only those inside the date period, so the warnings may refer
        ' to invoices the filter will later exclude.
        For Each row As DataRowView In FattureBindingSource
            ' Each warning is appended once. The flag stops it from being repeated for later rows.
            If Not isSenzaXml AndAlso row("FE_XmlNome") Is DBNull.Value Then
                isSenzaXml = True
                msg(0) &= vbCrLf & "Ci sono una o più fatture senza file XML!"
                msgIcon = MessageBoxIcon.Exclamation
            End If
            ' CBool on FE_trasmesso assumes the column is never DBNull for bound rows.
            If Not isNonTrasmessa AndAlso Not CBool(row("FE_trasmesso")) Then
                isNonTrasmessa = True
                msg(0) &= vbCrLf & "Ci sono una o più fatture ancora da trasmettere!"
                msgIcon = MessageBoxIcon.Exclamation
            End If
        Next
        msg(0) &= vbCrLf & vbCrLf & "Continuare?"
        If MessageBox.Show(msg(0), msg(1), MessageBoxButtons.YesNo, msgIcon, MessageBoxDefaultButton.Button2) <> DialogResult.No Then
            ListBoxResult.Items.Clear()
            filter = "Data >= #" & Now.AddDays(NumericPdfCaricaPeriodo.Value * -1).ToString("d", ciEnUs) & "#"
            MailCustomerPDF(False, filter)
        End If
    End Sub

    ''' <summary>
    ''' Walks the bound invoice rows. It builds the XML only where FE_XmlNome is empty or
    ''' isOverwrite is set, and returns BuildResult's signed count.
    ''' </summary>
    Private Function CreaFatturaElettronica(isOverwrite As Boolean) As Integer
        Dim msgAvviso As New List(Of String)
        Dim msgBlocco As New List(Of String)
        ' Layout is suspended while the rows change so the grid does not redraw for every invoice.
        ' ResumeLayout at the end restores it.
        DataGridVFatture.SuspendLayout()
        Cursor.Current = Cursors.WaitCursor
        For Each row As DataRowView In FattureBindingSource
            ' Rows with a value in OSS are never processed here, whatever isOverwrite says.
            If row("OSS") Is DBNull.Value Then
                If row("FE_XmlNome") Is DBNull.Value OrElse isOverwrite Then
                    ' CurrFattura, CurrCliente and CurrVettore are shared form fields, and
                    ' BuildFatturaElettronica reads them, so they must be set before that call.
                    CurrFattura = row.Row
                    FattureDetailTableAdapter1.FillByFatturaID(DsFatture1.FattureDetail, CInt(CurrFattura("ID")))
                    ' The customer table is cleared and refilled through the parameterised select,
                    ' so it holds only this invoice's customer.
                    DsFatture1.Clienti.Clear()
                    SqlSelectCommand1.Parameters(0).Value = CurrFattura("CliID")
                    daClienti.Fill(DsFatture1.Clienti)
                    ' Exactly one customer row is required. Zero or several rows show a message,
                    ' and the invoice is skipped without adding to either message list.
                    If DsFatture1.Clienti.Count <> 1 Then
                        MsgBox("error: no Cliente")
                        CurrCliente = Nothing
                    Else
                        CurrCliente = DsFatture1.Clienti.Rows(0)
                        ' A carrier is loaded only when VettoreID is present and not "-". If the
                        ' lookup does not return exactly one row, CurrVettore is set to Nothing.
                        If CurrFattura("VettoreID") IsNot DBNull.Value AndAlso CStr(CurrFattura("VettoreID")).Trim() <> "-" Then
                            DsFatture1.TabVettori.Clear()
                            SqlSelectCommand2.Parameters(0).Value = CurrFattura("VettoreID")
                            daTabVettori.Fill(DsFatture1.TabVettori)
                            If DsFatture1.TabVettori.Count = 1 Then
                                CurrVettore = DsFatture1.TabVettori.Rows(0)
                            Else
                                CurrVettore = Nothing
                            End If
                        End If
                        If CurrCliente IsNot Nothing Then
                            ' The returned pair holds warnings at index 0 and blocking messages at
                            ' index 1. Both are added to the totals for the whole run.
                            Dim msgLists As List(Of List(Of String)) = BuildFatturaElettronica(isOverwrite)
                            For Each msgA As String In msgLists(0)
                                msgAvviso.Add(msgA)
                            Next
                            For Each msgB As String In msgLists(1)
                                msgBlocco.Add(msgB)
                            Next
                        End If
                    End If
                End If
            End If
        Next
        ' Nothing is saved during the dry run or when no row changed.
        If Not isTest AndAlso DsFatture1.Fatture.GetChanges() IsNot Nothing Then
            Try
                ' The progressive number is saved only for new creation, before the invoice rows.
                ' An overwrite reuses existing numbering and leaves the counter alone.
                If Not isOverwrite Then
                    Dim ctl As New Config.Control(SqlConn.ConnectionString)
                    ctl.CtlUpdate("Int32FE_ProgInvio", NumericProgInvio.Value)
                End If
                FattureTableAdapter1.Update(DsFatture1.Fatture)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Aggiornamento fatture", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        DataGridVFatture.ResumeLayout()
        Cursor.Current = Cursors.Default
        Return BuildResult(msgAvviso, msgBlocco)
    End Function

    ''' <summary>
    ''' Blocking messages take precedence. Example: 1 blocking and 3 warnings give -1, 0 blocking
    ''' and 3 warnings give 3, and empty lists give 0.
    ''' </summary>
    Private Function BuildResult(msgAvviso As List(Of String), msgBlocco As List(Of String)) As Integer
        Dim result As Integer
        If msgBlocco.Count > 0 Then
            result = msgBlocco.Count * -1
        ElseIf msgAvviso.Count > 0 Then
            result = msgAvviso.Count
        Else
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' Sends every row that has an XML name and is not yet transmitted (all such rows when
    ''' isOverwrite is set). Files are grouped into batched mails to the SDI address and the result
    ''' is signed.
    ''' </summary>
    Private Function MailSDIfileXmlviaPEC(isOverwrite As Boolean) As Integer
        Dim result As Integer = 0
        Dim msgAvviso As New List(Of String)
        Dim msgErrore As New List(Of String)
        Dim msg() As String = {"", "Invio file XML al SDI"}
        Dim isBloccante As Boolean = False
        ' All four certified-mail fields and the SDI address are required. Without them it returns
        ' -999 so callers treat the case as an error.
        If txbDittaPECServerSMTP.Text = "" Or txbDittaPECUsername.Text = "" Or txbDittaPECPassword.Text = "" Or txbDittaPECEmail.Text = "" Or txbFE_PecSdi.Text = "" Then
            msg(0) = "Impostazioni incomplete. Controlla impostazioni per l'invio fatture tramite PEC e PEC del SDI."
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -999
        Else
            Cursor.Current = Cursors.WaitCursor
            ProgressBar1.Maximum = FattureBindingSource.Count
            ProgressBar1.Value = 0
            Dim maxAttachments As Integer = CInt(NumericMaxAttachments.Value)
            Dim attachPaths As New List(Of String)
            Dim attachCount As Integer = 0
            Dim invioInfo As New List(Of String)
            ' The per-file limit is 1,000,000 bytes and the batch limit is 25,000,000 bytes. The
            ' batch total is checked before the next file is added, so a batch can end up slightly
            ' above the limit.
            Dim maxFileSize As Integer = 1000000
            Dim maxTotalSize As Integer = 25000000
            Dim totalSize As Integer = 0
            Dim emailCount As Integer = 0
            ' queuedRows and queuedFlags run in parallel: index i holds a row and its FE_trasmesso
            ' value from before queuing, which RestoreFlags needs.
            Dim queuedRows As New List(Of DataRow)
            Dim queuedFlags As New List(Of Object)
            For Each row As DataRowView In FattureBindingSource
                If row("FE_XmlNome") IsNot DBNull.Value Then
                    If Not CBool(row("FE_trasmesso")) OrElse isOverwrite Then
                        ' A full batch is flushed before the current row is handled. Example: with
                        ' 3 attachments allowed and 5 valid files, rows 1 to 3 go out when row 4
                        ' arrives, and rows 4 and 5 go out after the loop. After any error no
                        ' further batch is sent.
                        If (attachCount = maxAttachments Or totalSize > maxTotalSize) AndAlso msgErrore.Count = 0 Then
                            ' Throttling: when enabled, every NumericMassiveEmailCount successful
                            ' batches the thread sleeps NumericMassiveEmailPause seconds before
                            ' the next one. Example: 5 and 10 means a 10000 ms pause before the
                            ' sixth batch. The final send after the loop is not throttled.
                            If CheckMassiveIncludeSdi.Checked AndAlso NumericMassiveEmailCount.Value > 0 AndAlso emailCount >= NumericMassiveEmailCount.Value Then
                                System.Threading.Thread.Sleep(CInt(NumericMassiveEmailPause.Value * 1000))
                                emailCount = 0
                            End If
                            Dim subResult As List(Of List(Of String)) = SubMailSDIfileXmlviaPEC(attachPaths, invioInfo)
                            If subResult(1).Count > 0 Then
                                ' A failed batch puts back the flags of exactly the rows it
                                ' carried before the queues are reset.
                                RestoreFlags(queuedRows, queuedFlags)
                            End If
                            If CheckMassiveIncludeSdi.Checked AndAlso subResult(1).Count = 0 Then
                                emailCount += 1
                            End If
                            attachPaths = New List(Of String)
                            queuedRows = New List(Of DataRow)
                            queuedFlags = New List(Of Object)
                            invioInfo = New List(Of String)
                            attachCount = 0
                            totalSize = 0
                            For Each msgA As String In subResult(0)
                                msgAvviso.Add(msgA)
                                ListBoxResult.Items.Add(msgA)
                            Next
                            For Each msgB As String In subResult(1)
                                msgErrore.Add(msgB)
                                ListBoxResult.Items.Add(msgB)
                            Next
                            ListBoxResult.Refresh()
                            ' Scrolls the list so the newest message stays visible.
                            ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
                        End If
                        CurrFattura = row.Row
                        ' Prefers the signed copy. The last four characters of the stored name are
                        ' dropped and ".xml.p7m" is appended, so "ABC.xml" becomes "ABC.xml.p7m".
                        ' If that file does not exist, the plain stored name is used.
                        Dim filePath As String = txbFE_FileXmlEmesse.Text & "\" & CStr(CurrFattura("FE_XmlNome")).Substring(0, CStr(CurrFattura("FE_XmlNome")).Length - 4) & ".xml.p7m"
                        If Not File.Exists(filePath) Then
                            filePath = txbFE_FileXmlEmesse.Text & "\" & CStr(CurrFattura("FE_XmlNome"))
                        End If
                        If File.Exists(filePath) Then
                            Dim xmlPath As String = filePath
                            ' The signed file cannot be parsed as XML, so the recipient code is
                            ' read from the unsigned file next to it.
                            If xmlPath.ToLower().EndsWith(".p7m") Then
                                xmlPath = txbFE_FileXmlEmesse.Text & "\" & CStr(CurrFattura("FE_XmlNome"))
                            End If
                            Dim efXml As New E_Fattura.EfatturaXml(Nothing)
                            F_Elettronica = efXml.ReadFatturaXml(xmlPath)
                            Dim codiceDestinatario As String = F_Elettronica.DatiTrasmissione.CodiceDestinatario
                            Dim fi As New FileInfo(filePath)
                            Dim msgScarto As String = Nothing
                            ' An oversized file is skipped and recorded as a warning. isBloccante
                            ' later turns the whole result negative.
                            If fi.Length > maxFileSize Then
                                msgScarto = "! Fattura elettronica " & fi.Name & " n. " & CStr(CurrFattura("Numero")) & " del " & CDate(CurrFattura("Data")).ToShortDateString() & ": non trasmessa perché dimensione file supera 1 MB."
                                msgAvviso.Add(msgScarto)
                                ListBoxResult.Items.Add(msgScarto)
                                isBloccante = True
                            End If
                            ' A six-character recipient code combined with an unsigned file is
                            ' also skipped as blocking. Both checks can fire for the same file.
                            If codiceDestinatario IsNot Nothing AndAlso (codiceDestinatario.Length = 6 And fi.Extension.ToLower() <> ".p7m") Then
                                msgScarto = "! Fattura elettronica " & fi.Name & " n. " & CStr(CurrFattura("Numero")) & " del " & CDate(CurrFattura("Data")).ToShortDateString() & ": non trasmessa perché manca la firma digitale."
                                msgAvviso.Add(msgScarto)
                                ListBoxResult.Items.Add(msgScarto)
                                isBloccante = True
                            End If
                            ' Only files that passed both checks are queued. Their flag is set to
                            ' True now, so the table adapter save in SubMailSDIfileXmlviaPEC
                            ' persists it once the batch is sent.
                            If msgScarto Is Nothing Then
                                attachPaths.Add(filePath)
                                queuedRows.Add(CurrFattura)
                                queuedFlags.Add(CurrFattura("FE_trasmesso"))
                                CurrFattura("FE_trasmesso") = True
                                invioInfo.Add("n. " & CStr(CurrFattura("Numero")) & " del " & CDate(CurrFattura("Data")).ToShortDateString())
                                attachCount += 1
                                totalSize = CInt(totalSize + fi.Length)
                            End If
                        Else
                            ' A missing file counts as an error, which blocks every later batch
                            ' and the final send.
                            Dim msgErr As String = "! Errore: " & filePath & " inesistente!"
                            msgErrore.Add(msgErr)
                            ListBoxResult.Items.Add(msgErr)
                        End If
                    End If
                End If
                ProgressBar1.PerformStep()
            Next
            ' The remainder is sent only when no error has occurred so far.
            If attachCount > 0 AndAlso msgErrore.Count = 0 Then
                Dim lastResult As List(Of List(Of String)) = SubMailSDIfileXmlviaPEC(attachPaths, invioInfo)
                For Each msgA As String In lastResult(0)
                    msgAvviso.Add(msgA)
                    ListBoxResult.Items.Add(msgA)
                Next
                For Each msgB As String In lastResult(1)
                    msgErrore.Add(msgB)
                    ListBoxResult.Items.Add(msgB)
                Next
            End If
            ' After any error, the rows still queued (never sent, or sent in the failed final
            ' batch) get their old flags back. Batches already sent keep theirs.
            If msgErrore.Count > 0 Then
                RestoreFlags(queuedRows, queuedFlags)
            End If
            ListBoxResult.Refresh()
            ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
            Cursor.Current = Cursors.Default
            If msgErrore.Count > 0 Then
                result = msgErrore.Count * -1
            ElseIf msgAvviso.Count > 0 Then
                result = msgAvviso.Count
                ' When files were skipped as blocking, the warnings count comes back negated so
                ' callers report failure.
                If isBloccante Then
                    result = msgAvviso.Count * -1
                End If
            Else
                result = 0
            End If
            Return result
        End If
    End Function

    ''' <summary>
    ''' Sends one mail carrying the given files to the SDI address and returns warnings at index 0
    ''' and errors at index 1. The invoice table is saved only on success.
    ''' </summary>
    Private Function SubMailSDIfileXmlviaPEC(EmailAttachPath As List(Of String), InvioInfo As List(Of String)) As List(Of List(Of String))
        Dim result As New List(Of List(Of String))
        Dim msgAvviso As New List(Of String)
        Dim msgErrore As New List(Of String)
        result.Add(msgAvviso)
        result.Add(msgErrore)
        Dim pecSdi As String = txbFE_PecSdi.Text
        Dim subject As String
        Dim sb As StringBuilder
        Dim body As String
        Dim emailSettings() As String
        Dim emailData() As String
        Dim sendResult As String
        ' The subject joins DittaAnagrafe(1), the number of invoices and the current time. It is
        ' repeated in every result line.
        subject = DittaAnagrafe(1) & ": invio " & InvioInfo.Count.ToString() & " fatture elettroniche al SDI del " & Now.ToString()
        sb = New StringBuilder()
        sb.Append("Invio fatture elettroniche:")
        sb.Append(vbCrLf)
        For Each info As String In InvioInfo
            sb.Append(vbCrLf)
            sb.Append(info)
        Next
        body = sb.ToString()
        ' The attachments are passed through Cfg.EmailAttachPath, which is shared state. It has to
        ' be assigned before SendEASendMail and is replaced on each batch.
        Cfg.EmailAttachPath = EmailAttachPath.ToArray()
        emailSettings = {txbDittaPECServerSMTP.Text, txbDittaPECUsername.Text, txbDittaPECPassword.Text, txbDittaPECPortNbr.Text, ComboSslType.Text, "0", "0"}
        emailData = {txbDittaPECEmail.Text, pecSdi, subject, body, Nothing}
        Cfg.CfgCulture = "Ita"
        sendResult = Cfg.SendEASendMail(emailData, emailSettings)
        ' As in the test buttons, an empty return string means the send succeeded.
        If sendResult = "" Then
            msgAvviso.Add("-> " & subject & " eseguito con successo.")
        Else
            msgErrore.Add("! " & subject & ": errore nell'invio:")
            msgErrore.Add("! " & subject & ": " & sendResult)
        End If
        If msgErrore.Count = 0 Then
            ' Saving here persists the FE_trasmesso flags set for this batch, plus any other
            ' pending changes in the Fatture table. On failure the caller reverts the flags
            ' instead.
            FattureTableAdapter1.Update(DsFatture1.Fatture)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Restores each row's FE_trasmesso to the value recorded at the same index. Both lists must
    ''' have the same length, and empty lists do nothing.
    ''' </summary>
    Private Sub RestoreFlags(rows As List(Of DataRow), flags As List(Of Object))
        For i As Integer = 0 To rows.Count - 1
            rows(i)("FE_trasmesso") = flags(i)
        Next
    End Sub

End Class
