' Sends invoices by email and drives the invoice grid's context menu. Electronic XML invoices,
' optionally with their outcome files, go to the accountant's PEC address in blocks of
' attachments, while PDF invoices go to each customer in a separate message. Both bulk routines
' walk the rows of FattureBindingSource and hand each send to a Sub… helper. The helper returns a
' pair of string lists (successes, errors), and the bulk routine copies those lines into
' ListBoxResult. The bulk routines return a signed count: minus the number of error lines, else
' the number of success lines, else 0, and -999 when settings are incomplete. The routines share
' form state (CurrFattura, CurrCliente, and Cfg, whose attachment list and culture are set just
' before each Cfg.SendEASendMail call). The menu handlers narrow the binding source filter to the
' selected invoice's ID, call the bulk routines, and then restore filter, position and grid
' selection.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports PDFCreator.ComWrapper

Partial Public Class E_FatturaForm
    Inherits Form

    ''' <summary>
    ''' Gathers attachments into blocks and sends a block only when the next invoice with an XML
    ''' name arrives and the block already holds NumericCommMaxAttachments files or more. The test
    ''' runs before that invoice's files are added, so a block holds everything gathered so far,
    ''' outcome files included. Example: with a limit of 3 and one outcome file per invoice, the
    ''' count reaches 2 and then 4, and at the third invoice a block of 4 files is sent. Once any
    ''' error line exists, no further block is sent.
    ''' </summary>
    Private Function MailCommfileXmlviaPEC() As Integer
        Dim ChkInvioFatture As Integer = 0
        Dim FattAttachList As New List(Of String)
        Dim FattInvioInfo As New List(Of String)

        Dim Caption() As String = {"", "Invio file XML al Commercialista Contabile"}
        Dim ResultLinesBefore As Integer = ListBoxResult.Items.Count

        'Imposta dati Email di invio
        If txbDittaPECServerSMTP.Text = "" Or txbDittaPECUsername.Text = "" Or txbDittaPECPassword.Text = "" Or txbDittaPECEmail.Text = "" Or txbFE_CommPEC.Text = "" Then
            Caption(0) = "Impostazioni incomplete. Controlla impostazioni per l'invio fatture tramite PEC e impostazioni Commercialista."
            MessageBox.Show(Caption(0), Caption(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' -999 lies outside the range of the count-based results, so callers can tell a
            ' settings failure from send results.
            Return -999
        End If

        Cursor.Current = Cursors.WaitCursor
        ' The bar's maximum is the number of visible rows, and every row steps it once, including
        ' rows without an XML file.
        ProgressBar1.Maximum = FattureBindingSource.Count
        ProgressBar1.Value = 0

        Dim MaxNoOfAttachments As Integer = NumericCommMaxAttachments.Value
        Dim CurrAttachmentList As New List(Of String)
        Dim CurrAttachmentCount As Integer = 0
        Dim CurrInvioInfoList As New List(Of String)

        'Elenco fatture elettroniche
        For Each CurrRowView As DataRowView In FattureBindingSource
            ' Rows with no FE_XmlNome have no electronic invoice and are skipped, apart from the
            ' progress step.
            If CurrRowView("FE_XmlNome") IsNot DBNull.Value Then
                'Invio del blocco di file Xml
                If CurrAttachmentCount >= MaxNoOfAttachments AndAlso FattInvioInfo.Count = 0 Then
                    ' The FattInvioInfo.Count = 0 guard stops sending after the first recorded
                    ' error, whether it came from a failed block or a missing file. The loop still
                    ' goes on, so later missing files are still listed.
                    Dim CurrFeedbackInfo = SubMailCommfileXmlviaPEC(CurrAttachmentList, CurrInvioInfoList)
                    'reinizializza
                    CurrAttachmentList = New List(Of String)
                    CurrInvioInfoList = New List(Of String)
                    CurrAttachmentCount = 0
                    ' Element 0 of the helper's result holds success lines and element 1 holds
                    ' error lines. Successes feed the positive return count.
                    For Each FeedbackRow In CurrFeedbackInfo(0)
                        FattAttachList.Add(FeedbackRow)
                        ListBoxResult.Items.Add(FeedbackRow)
                    Next
                    For Each FeedbackRow In CurrFeedbackInfo(1)
                        FattInvioInfo.Add(FeedbackRow)
                        ListBoxResult.Items.Add(FeedbackRow)
                    Next
                    ListBoxResult.Refresh()
                    ' Scrolls the list box so the newest line is visible.
                    ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
                End If

                CurrFattura = CurrRowView.Row
                ' Prefers the signed copy: the last four characters of the stored name (for
                ' example ".xml") are dropped and ".xml.p7m" is appended. "IT123_00001.xml"
                ' becomes "IT123_00001.xml.p7m" in the emitted-files folder. The plain name is
                ' tried when that file is absent.
                Dim FileName = TxbFE_FileXmlEmesse.Text & "\" & CStr(CurrFattura("FE_XmlNome")).Substring(0, CStr(CurrFattura("FE_XmlNome")).Length - 4) & ".xml.p7m"
                If Not File.Exists(FileName) Then FileName = TxbFE_FileXmlEmesse.Text & "\" & CStr(CurrFattura("FE_XmlNome"))
                If File.Exists(FileName) Then
                    CurrAttachmentList.Add(FileName)
                    ' This line goes into the mail body, and the number of such lines is the
                    ' invoice count shown in the subject. Outcome files add attachments but no
                    ' info lines.
                    CurrInvioInfoList.Add("n. " & CStr(CurrFattura("Numero")) & " del " & CDate(CurrFattura("Data")).ToShortDateString)
                    CurrAttachmentCount += 1

                    'Invio dei file esiti
                    If CheckFE_CommXMLEsiti.Checked Then
                        For Each CurrEsitoName As String In arrFileEsitiXml
                            ' The base is everything before the three characters that precede the
                            ' last underscore. For "IT123_00001_RC_001.xml" the last underscore is
                            ' at index 14, so the base is the first 11 characters, "IT123_00001".
                            ' A name whose last underscore sits before index 3 makes Substring
                            ' throw.
                            Dim CurrEsitoBase As String = CurrEsitoName.Substring(0, CurrEsitoName.LastIndexOf("_") - 3)
                            ' A match anywhere inside the chosen invoice path attaches the outcome
                            ' file to the same block.
                            If FileName.IndexOf(CurrEsitoBase) > -1 Then
                                CurrAttachmentList.Add(TxbFE_FileXmlEsiti.Text & "\" & CurrEsitoName)
                                CurrAttachmentCount += 1
                            End If
                        Next
                    End If
                Else
                    ' A missing file counts as an error, which both makes the final result
                    ' negative and blocks every later send.
                    Dim CurrResultMsg As String = "! Errore: " & FileName & " inesistente!"
                    FattInvioInfo.Add(CurrResultMsg)
                    ListBoxResult.Items.Add(CurrResultMsg)
                End If
            End If
            ProgressBar1.PerformStep()
        Next

        'Ultimo invio
        If CurrAttachmentCount > 0 AndAlso FattInvioInfo.Count = 0 Then
            Dim CurrFeedbackInfo = SubMailCommfileXmlviaPEC(CurrAttachmentList, CurrInvioInfoList)
            For Each FeedbackRow In CurrFeedbackInfo(0)
                FattAttachList.Add(FeedbackRow)
                ListBoxResult.Items.Add(FeedbackRow)
            Next
            For Each FeedbackRow In CurrFeedbackInfo(1)
                FattInvioInfo.Add(FeedbackRow)
                ListBoxResult.Items.Add(FeedbackRow)
            Next
        End If
        ListBoxResult.Refresh()
        ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1

        Cursor.Current = Cursors.Default

        ' Any error outweighs successes. Example: 3 success lines and 2 error lines return -2.
        If FattInvioInfo.Count > 0 Then
            Return FattInvioInfo.Count * -1
        ElseIf FattAttachList.Count > 0 Then
            Return FattAttachList.Count
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Builds and sends one PEC message for one block. The attachment paths go through the shared
    ''' Cfg.EmailAttachPath rather than as an argument, so it must be set before SendEASendMail. The
    ''' returned pair always has exactly two lists, and at most one of them is filled.
    ''' </summary>
    Private Function SubMailCommfileXmlviaPEC(ByVal EmailAttachPath As List(Of String), ByVal InvioInfo As List(Of String)) As List(Of List(Of String))
        Dim ReturnListList As New List(Of List(Of String))
        Dim ReturnList As New List(Of String)
        Dim ErrorList As New List(Of String)
        ReturnListList.Add(ReturnList)
        ReturnListList.Add(ErrorList)

        Dim EmailTo As String = txbFE_CommPEC.Text
        ' The subject carries the company name from DittaAnagrafe(1), the number of invoices in
        ' the block and the current time, so repeated blocks get distinct subjects.
        Dim Oggetto As String = DittaAnagrafe(1) & ": invio " & InvioInfo.Count.ToString & " fatture elettroniche al Commercialista del " & Date.Now.ToString
        Dim NL = vbCrLf
        Dim BodyBuilder As New StringBuilder
        BodyBuilder.Append("Invio fatture elettroniche:")
        BodyBuilder.Append(NL)
        For Each InvioInfoRow In InvioInfo
            BodyBuilder.Append(NL)
            BodyBuilder.Append(InvioInfoRow)
        Next
        Dim MessaggioEmail = BodyBuilder.ToString

        Dim account() As String = EmailAttachPath.ToArray
        Cfg.EmailAttachPath = account

        ' Seven slots in the order SendEASendMail reads them: server, user, password, port, SSL
        ' type, verified flag, priority. SubMailCustomerPDF builds the same layout.
        Dim UtenteMittente(6) As String
        UtenteMittente(0) = txbDittaPECServerSMTP.Text
        UtenteMittente(1) = txbDittaPECUsername.Text
        UtenteMittente(2) = txbDittaPECPassword.Text
        UtenteMittente(3) = txbDittaPECPortNbr.Text
        UtenteMittente(4) = ComboSslType.Text
        UtenteMittente(5) = "0" '0 = not verified, 1 = verified
        UtenteMittente(6) = "0" '0 = normal, >0 = priority

        ' Five slots: sender, recipient, subject, body, preview.
        Dim DatiEmail(4) As String
        DatiEmail(0) = txbDittaPECEmail.Text 'Sender email address
        DatiEmail(1) = EmailTo      'Recipient
        DatiEmail(2) = Oggetto      'Subject
        DatiEmail(3) = MessaggioEmail 'Body
        DatiEmail(4) = Nothing      'Preview

        'Invio-----------------------------------------------------------------------------
        Cfg.CfgCulture = "Ita"
        ' An empty result means success. Any other text is the error message and is reported on
        ' two error lines.
        Dim ResultMsg = Cfg.SendEASendMail(DatiEmail, UtenteMittente)
        If ResultMsg = "" Then
            ReturnList.Add("-> " & Oggetto & " eseguito con successo.")
        Else
            ErrorList.Add("! " & Oggetto & ": errore nell'invio:")
            ErrorList.Add("! " & Oggetto & ": " & ResultMsg)
        End If

        Return ReturnListList

    End Function

    ''' <summary>
    ''' Language codes "Ita" and "Deu" get Italian and German subjects, and any other value,
    ''' including an empty one, gets English. Example: "Deu" with invoice 12 gives "Übermittlung
    ''' Ihrer Rechnung Nr. 12 vom " followed by the short date.
    ''' </summary>
    Private Function SubjectCustomerPDF(ByVal CliForLingua As String, ByVal CurrFattura As DataRow) As String
        'Lingua
        Select Case CliForLingua
            Case "Ita"
                Return "Invio vostra fattura n. " & CStr(CurrFattura("Numero")) & " del " & CDate(CurrFattura("Data")).ToShortDateString
            Case "Deu"
                Return "Übermittlung Ihrer Rechnung Nr. " & CStr(CurrFattura("Numero")) & " vom " & CDate(CurrFattura("Data")).ToShortDateString
            Case Else
                Return "Notification of your invoice n. " & CStr(CurrFattura("Numero")) & " at " & CDate(CurrFattura("Data")).ToShortDateString
        End Select
    End Function

    ''' <summary>
    ''' Same language choice as the subject. Each variant ends with the company name from
    ''' DittaAnagrafe(1).
    ''' </summary>
    Private Function MailBodyCustomerPDF(ByVal CliForLingua As String) As String
        Dim MsgBody As String = ""
        'Lingua
        Select Case CliForLingua
            Case "Ita"
                MsgBody &= "In allegato trasmettiamo la vostra fattura in formato PDF." & vbCrLf
                MsgBody &= vbCrLf
                MsgBody &= "Cordiali saluti," & vbCrLf
                MsgBody &= DittaAnagrafe(1)
            Case "Deu"
                MsgBody &= "In der Anlage übermitteln wir Ihnen Ihre Rechnung im PDF Format." & vbCrLf
                MsgBody &= vbCrLf
                MsgBody &= "Mit freundlichen Grüßen," & vbCrLf
                MsgBody &= DittaAnagrafe(1)
            Case Else
                MsgBody &= "Attached we will send your invoice in PDF format." & vbCrLf
                MsgBody &= vbCrLf
                MsgBody &= "Best regards," & vbCrLf
                MsgBody &= DittaAnagrafe(1)
        End Select
        Return MsgBody
    End Function

    ''' <summary>
    ''' Sends each filtered invoice's PDF to its customer. isOverwrite True resends invoices already
    ''' marked FA_trasmesso. The PEC fields are required even when SubMailCustomerPDF will use the
    ''' ordinary account. The binding source filter is replaced by CurrFilterFatture and restored in
    ''' Finally, so callers get their view back even after an exception.
    ''' </summary>
    Private Function MailCustomerPDF(ByVal isOverwrite As Boolean, ByVal CurrFilterFatture As String) As Integer
        Dim ChkInvioFatture As Integer = 0

        Dim Caption() = {"", "Invio fatture in formato PDF ai Clienti tramite PEC"}
        Dim FattAttachList As New List(Of String)
        Dim FattInvioInfo As New List(Of String)

        'Imposta dati Email di invio
        If txbDittaPECServerSMTP.Text = "" Or txbDittaPECUsername.Text = "" Or txbDittaPECPassword.Text = "" Or txbDittaPECEmail.Text = "" Then
            Caption(0) = "Impostazioni incomplete. Controlla impostazioni per l'invio fatture tramite PEC."
            MessageBox.Show(Caption(0), Caption(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -999
        End If

        ' When the filter is date-based, "already sent" lines mention the NumericPdfCaricaPeriodo
        ' window.
        Dim InfoVerifyPeriod As String = ""
        If CurrFilterFatture.StartsWith("Data") Then
            InfoVerifyPeriod = " (Kontrolle der letzten " & NumericPdfCaricaPeriodo.Value.ToString & " Tage)"
        End If

        'preserva il source
        Dim OldFilter As String = FattureBindingSource.Filter
        Dim OldRowPosition As Integer = FattureBindingSource.Position
        FattureBindingSource.Filter = CurrFilterFatture

        Try
            Cursor.Current = Cursors.WaitCursor
            ProgressBar1.Maximum = FattureBindingSource.Count
            ProgressBar1.Value = 0

            ' Counts successful sends since the last pause, for throttling.
            Dim currEmailInvio As Integer = 0   'gestione invio email per blocchi

            For Each CurrRowView As DataRowView In FattureBindingSource
                CurrFattura = CurrRowView.Row
                ' A null flag is written as False in the row itself. It is saved with the next
                ' table update.
                If CurrFattura("FA_trasmesso") Is DBNull.Value Then CurrFattura("FA_trasmesso") = False
                If isOverwrite OrElse CBool(CurrFattura("FA_trasmesso")) = False Then
                    'Verifica Cliente
                    DsFatture1.Clienti.Clear()
                    Me.SqlSelectCommand1.Parameters(0).Value = CurrFattura("CliID")
                    Me.daClienti.Fill(DsFatture1.Clienti)
                    If DsFatture1.Clienti.Count <> 1 Then
                        CurrCliente = Nothing
                        Dim CurrResult As String = "! Cliente con codice " & CStr(CurrFattura("CliID")) & ": non trovato."
                        ListBoxResult.Items.Add(CurrResult)
                        FattInvioInfo.Add(CurrResult)
                    Else
                        CurrCliente = DsFatture1.Clienti.Rows(0)
                        'Verifica Condizioni per l'invio (Privato/azienda da configurazioni)
                        Dim SonoCondizioniOk As Boolean = False
                        Dim SonoCondizioniKo As String = Nothing

                        ' In automatic invoicing a customer qualifies when "send to all" is
                        ' selected or its Piva starts with "PRIVAT". In manual invoicing the
                        ' PDF-to-customer checkbox decides for every customer.
                        If isFatturaAutomatica Then
                            'in fatturazione automatica
                            If RadioAutoFatt_PdfEmailAll.Checked OrElse CStr(CurrCliente("Piva")).StartsWith("PRIVAT") Then SonoCondizioniOk = True Else SonoCondizioniKo = "-  kein privater Kunde."
                        Else
                            'in Fatturazione manuale
                            If CheckFE_ClientePdf.Checked Then SonoCondizioniOk = True Else SonoCondizioniKo = "-  'PDF-Datei direkt an den Kunden' senden nicht aktiviert."
                        End If
                        'Verifica Cliente-EmailDitta
                        If SonoCondizioniOk Then
                            ' Unlike SubMailCustomerPDF, this check also runs Cfg.IsValidEmail, so
                            ' malformed addresses are reported here as missing.
                            If CurrCliente("EmailDitta") Is DBNull.Value OrElse Not Cfg.IsValidEmail(CStr(CurrCliente("EmailDitta"))) Then
                                SonoCondizioniOk = False
                                SonoCondizioniKo = "!  Kunde ohne Email-Adresse."
                            End If
                        End If

                        If SonoCondizioniOk Then
                            'Verifica File 
                            Dim currPDFFileName = BuildPDFFileName(CurrFattura, CurrCliente)

                            'Invio email
                            If File.Exists(currPDFFileName) Then
                                ' Throttling. Example: count 10 and pause 30 means that after the
                                ' 10th successful send the loop sleeps 30 s before the 11th and
                                ' restarts the count. A count of 0 disables it. The sleep blocks
                                ' the UI thread.
                                If NumericMassiveEmailCount.Value > 0 AndAlso currEmailInvio >= NumericMassiveEmailCount.Value Then
                                    Threading.Thread.Sleep(NumericMassiveEmailPause.Value * 1000)
                                    currEmailInvio = 0
                                End If
                                'Invio della fattura al Cliente formato PDF
                                Dim CurrFeedbackInfo = SubMailCustomerPDF(currPDFFileName, CurrFattura, CurrCliente)
                                ' Only sends without error lines count toward the pause threshold.
                                If CurrFeedbackInfo(1).Count = 0 Then
                                    currEmailInvio += 1
                                End If
                                For Each FeedbackRow In CurrFeedbackInfo(0)
                                    FattAttachList.Add(FeedbackRow)
                                    ListBoxResult.Items.Add(FeedbackRow)
                                Next
                                For Each FeedbackRow In CurrFeedbackInfo(1)
                                    FattInvioInfo.Add(FeedbackRow)
                                    ListBoxResult.Items.Add(FeedbackRow)
                                Next
                            Else
                                Dim CurrResult As String = "! " & CStr(CurrFattura("RagioneSoc")) & ": PDF-Datei nicht gefunden:"
                                ListBoxResult.Items.Add(CurrResult)
                                FattInvioInfo.Add(CurrResult)
                                CurrResult = "! " & currPDFFileName
                                ListBoxResult.Items.Add(CurrResult)
                                FattInvioInfo.Add(CurrResult)
                            End If
                        Else
                            If SonoCondizioniKo IsNot Nothing Then
                                ' Each reason starts with a two-character marker ("- " or "! "),
                                ' and the company name is inserted after it. "-  kein privater
                                ' Kunde." becomes "- " + name + " kein privater Kunde.".
                                Dim CurrResult As String = SonoCondizioniKo.Substring(0, 2) & CStr(CurrFattura("RagioneSoc")) & SonoCondizioniKo.Substring(2)
                                ListBoxResult.Items.Add(CurrResult)
                                FattInvioInfo.Add(CurrResult)
                            End If
                        End If
                    End If
                Else
                    ' Already-sent invoices are listed but count neither as success nor as error.
                    Dim CurrResult As String = "- " & CStr(CurrFattura("RagioneSoc")) & ": PDF-Datei bereits übermittelt." & InfoVerifyPeriod
                    ListBoxResult.Items.Add(CurrResult)
                End If
                ListBoxResult.Refresh()
                ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1

                ProgressBar1.PerformStep()
            Next

        Catch ex As Exception
            ' An exception ends the whole loop. The message names the invoice being processed and
            ' appears only in the list box.
            Dim CurrResult = "! " & CStr(CurrFattura("RagioneSoc")) & ": Fehler in der Übermittlung der PDF-Datei:" & ex.Message
            ListBoxResult.Items.Add(CurrResult)
        Finally
            'ripristina source
            FattureBindingSource.Filter = OldFilter
            FattureBindingSource.Position = OldRowPosition
            Cursor.Current = Cursors.Default
        End Try

        If FattInvioInfo.Count > 0 Then
            Return FattInvioInfo.Count * -1
        ElseIf FattAttachList.Count > 0 Then
            Return FattAttachList.Count
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Sends one PDF to one customer and, when no error line results, marks the invoice as sent. If
    ''' the customer has no address or the chosen account has an empty field, nothing is sent and
    ''' both lists stay empty.
    ''' </summary>
    Private Function SubMailCustomerPDF(ByVal PDFFilePath As String, ByVal CurrFattura As DataRow, ByVal CurrCliente As DataRow) As List(Of List(Of String))
        Dim ReturnListList As New List(Of List(Of String))
        Dim ReturnList As New List(Of String)
        Dim ErrorList As New List(Of String)
        ReturnListList.Add(ReturnList)
        ReturnListList.Add(ErrorList)

        'Verifica Cliente-EmailDitta
        If CurrCliente("EmailDitta") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(CStr(CurrCliente("EmailDitta"))) Then

            Dim EmailTo = CStr(CurrCliente("EmailDitta"))
            Dim CliRagioneSoc = CStr(CurrCliente("RagioneSoc"))
            ' Short name for messages: the file name without directory, cut at its last
            ' underscore. "FAT_<date>_#12_KN57.pdf" gives "FAT_<date>_#12".
            Dim PDFShortName = PDFFilePath.Substring(PDFFilePath.LastIndexOf("\") + 1)
            PDFShortName = PDFShortName.Substring(0, PDFShortName.LastIndexOf("_"))
            'Lingua
            Dim CliLang As String = "Deu"
            ' A customer without a language gets German, matching BuildPDFFileName.
            If CurrCliente("Lingua") IsNot DBNull.Value Then CliLang = CStr(CurrCliente("Lingua"))

            Cfg.EmailAttachPath = {PDFFilePath}
            Dim IsEmailVerified As String = "0"
            Dim UtenteMittente() As String
            ' The PEC or the ordinary mail account is chosen by the radio button. The array layout
            ' is the one SubMailCommfileXmlviaPEC uses.
            If RadioSendPdf_PEC.Checked Then
                UtenteMittente = {txbDittaPECServerSMTP.Text, txbDittaPECUsername.Text, txbDittaPECPassword.Text, txbDittaPECPortNbr.Text, ComboSslType.Text, IsEmailVerified, "0"}
            Else
                UtenteMittente = {txbEmailAccountServer.Text, txbEmailAccountUser.Text, txbEmailAccountPwd.Text, txbEmailPort.Text, ComboSslTypeOrdinaria.Text, IsEmailVerified, "0"}
            End If
            ' The five connection fields must all be filled. The verified and priority slots are
            ' fixed.
            If UtenteMittente(0) <> "" AndAlso UtenteMittente(1) <> "" AndAlso UtenteMittente(2) <> "" AndAlso UtenteMittente(3) <> "" AndAlso UtenteMittente(4) <> "" Then

                Dim EmailFrom As String
                If RadioSendPdf_PEC.Checked Then
                    EmailFrom = txbDittaPECEmail.Text  'Sender email address
                Else
                    EmailFrom = txbEmailAccountAddress.Text
                End If
                Dim EmailData() = {EmailFrom, EmailTo, SubjectCustomerPDF(CliLang, CurrFattura), MailBodyCustomerPDF(CliLang), Nothing}

                ' The culture is set to the customer's language before sending, and the success
                ' line appends Cfg.CfgMessage as set after the call.
                Cfg.CfgCulture = CliLang
                Dim ResultMsg = Cfg.SendEASendMail(EmailData, UtenteMittente)
                If ResultMsg = "" Then
                    ReturnList.Add("-> " & CliRagioneSoc & ": " & PDFShortName & " " & Cfg.CfgMessage)

                Else
                    ErrorList.Add("! " & CliRagioneSoc & ": " & PDFShortName & " send error:")
                    ErrorList.Add("! " & CliRagioneSoc & ": " & ResultMsg)
                End If

                'se non ci sono errori - Aggiorna campo 'FA_trasmesso'
                If ErrorList.Count = 0 Then
                    ' Update pushes every pending change in DsFatture1.Fatture, not just this
                    ' flag. That includes the False values written for null flags during the loop.
                    CurrFattura("FA_trasmesso") = True
                    FattureTableAdapter1.Update(DsFatture1.Fatture)
                End If

            End If
        End If
        Return ReturnListList

    End Function

    ''' <summary>
    ''' Builds the expected PDF path under txbPdfRootDirectory. The document prefix defaults to
    ''' "FAT". When TabCauParti has the invoice's cause, the prefix becomes the first word of that
    ''' cause's text in the customer's language.
    ''' </summary>
    Private Function BuildPDFFileName(ByVal CurrFattura As DataRow, ByVal CurrCliente As DataRow) As String
        Dim PdfDirName As String = ""
        Dim FatturaTipoDoc As String = "FAT"
        Dim FatturaNumero As String = CStr(CurrFattura("Numero"))
        Dim FatturaData As Date = CDate(CurrFattura("Data"))
        Dim DocSuff As String() = {FatturaTipoDoc, ""}

        'verifica la lingua del cliente
        Dim cliLang As String = "Deu"
        If CurrCliente("Lingua") IsNot DBNull.Value Then cliLang = CStr(CurrCliente("Lingua"))
        Dim CausPartiID As String = CStr(CurrFattura("CauPartiID"))

        ' A negative total marks a credit note and forces the cause "TXTFATACR" for the prefix
        ' lookup.
        If CDec(CurrFattura("TotFattura")) < 0 Then
            'è una nota di credito --> contropartita "TXTFATACR"
            CausPartiID = "TXTFATACR"
        End If

        Dim CurrCausParti As DataRow = DsFatture1.TabCauParti.FindByID(CausPartiID)
        If CurrCausParti IsNot Nothing Then
            ' The column name is "Cau" plus the language code, for example "CauDeu". If that
            ' column held "Rechnung Nr." the prefix would be "Rechnung".
            FatturaTipoDoc = CStr(CurrCausParti("Cau" & cliLang))
            Dim TipoDocParts As String() = FatturaTipoDoc.Split(" "c)
            DocSuff(0) = TipoDocParts(0)
        End If

        'Verifica Cliente-Pool 
        Dim PdfCliId As Integer = CInt(CurrCliente("ID"))
        ' A non-zero pool customer ID replaces the customer's own ID in the file name.
        If CurrFattura("PoolCliID") IsNot DBNull.Value AndAlso CurrFattura("PoolCliID") <> 0 Then
            PdfCliId = CInt(CurrFattura("PoolCliID"))
        End If

        ' The language suffix is added to every file name, not only to credit notes.
        Select Case cliLang
            Case "Ita"
                DocSuff(1) = "_NC"
            Case "Deu"
                DocSuff(1) = "_KN"
            Case Else
                DocSuff(1) = "_CN"
        End Select

        ' The folder depends on the program culture VarCulture, not on the customer's language.
        Select Case VarCulture
            Case "Ita"
                PdfDirName = "PDF_fatture"
            Case Else
                PdfDirName = "PDF_Rechnungen"
        End Select

        ' Date parts are not zero-padded, so a day-5 invoice yields "-5" rather than "-05". The
        ' names must match exactly how the PDFs were saved.
        Dim strDate As String = FatturaData.Year.ToString & "-" & FatturaData.Month.ToString & "-" & FatturaData.Day.ToString
        ' Example: prefix "FAT", invoice 12, German customer 57 gives "FAT_<date>_#12_KN57.pdf".
        Dim PDFFullFileName As String = DocSuff(0) & "_" & strDate & "_#" & FatturaNumero & DocSuff(1) & CStr(PdfCliId) & ".pdf"
        Return txbPdfRootDirectory.Text & "\" & PdfDirName & "\" & PDFFullFileName
    End Function

#Region "UserGrid RowMenu"
    ''' <summary>
    ''' Enables the row menu items from the current invoice. Without an XML name every item is
    ''' disabled. If FE_esito contains "RC_" or "MC_", regeneration and resending to SDI are
    ''' disabled. Sending the PDF follows the same condition as manual or automatic invoicing.
    ''' </summary>
    Private Sub ContextFatture_Opened(sender As Object, e As EventArgs) Handles ContextFatture.Opened
        Dim CurrRowView = CType(Me.FattureBindingSource.Current, DataRowView)
        Dim isCommXML As Boolean = False
        If CurrRowView("FE_esito") IsNot DBNull.Value AndAlso
            (CStr(CurrRowView("FE_esito")).IndexOf("RC_") > -1 _
            Or CStr(CurrRowView("FE_esito")).IndexOf("MC_") > -1) Then
            isCommXML = True
        End If

        If CurrRowView("FE_XmlNome") IsNot DBNull.Value Then
            If isCommXML Then
                'Menu Ricrea Xml disabilitato
                RicreaFileXMLToolStripMenuItem.Enabled = False
                'Menu Invio Xml al Sdi disabilitato
                InviaXmlSDIToolStripMenuItem.Enabled = False
            Else
                'Menu Ricrea Xml abilitato
                RicreaFileXMLToolStripMenuItem.Enabled = True
                'Menu Invio Xml al Sdi abilitato
                InviaXmlSDIToolStripMenuItem.Enabled = True
            End If
            'Menu Invio fattura PDF al Cliente
            If isFatturaAutomatica Or CheckFE_ClientePdf.Checked Then
                InviaPDFClienteToolStripMenuItem.Enabled = True
            Else
                InviaPDFClienteToolStripMenuItem.Enabled = False
            End If
            'Menu Visualizza Xml abilitato
            VisualizzaContenutoXMLToolStripMenuItem.Enabled = True
        Else
            'Menu Ricrea Xml disabilitato
            RicreaFileXMLToolStripMenuItem.Enabled = False
            'Menu Invio Xml al Sdi disabilitato
            InviaXmlSDIToolStripMenuItem.Enabled = False
            'Menu Invio fattura PDF al Cliente disabilitato
            InviaPDFClienteToolStripMenuItem.Enabled = False
            'Menu Visualizza Xml disabilitato
            VisualizzaContenutoXMLToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Narrows the binding source to the selected invoice's ID and clears isTest before calling
    ''' CreaFatturaElettronica. Afterwards it restores the previous filter and position, reselects
    ''' the grid row by its saved index and recolors the outcomes.
    ''' </summary>
    Private Sub RicreaFileXMLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicreaFileXMLToolStripMenuItem.Click
        Dim CurrRowView = CType(Me.FattureBindingSource.Current, DataRowView)

        'preserva il source
        Dim OldFilter As String = FattureBindingSource.Filter
        Dim OldRowPosition As Integer = FattureBindingSource.Position
        Dim ActiveRow As Integer = DataGridVFatture.CurrentCell.RowIndex
        DataGridVFatture.SuspendLayout()
        FattureBindingSource.Filter = "ID = " & CStr(CurrRowView("ID"))

        ListBoxResult.Items.Clear()

        isTest = False
        CreaFatturaElettronica(True)

        'ripristina source
        FattureBindingSource.Filter = OldFilter
        FattureBindingSource.Position = OldRowPosition
        DataGridVFatture.ResumeLayout()
        DataGridVFatture.Rows(ActiveRow).Selected = True
        ColoraEsiti()
    End Sub

    ''' <summary>
    ''' Same narrow-and-restore pattern around MailSDIfileXmlviaPEC. The sign of its result picks an
    ''' error or information box, and 0 shows nothing.
    ''' </summary>
    Private Sub InviaXmlSDIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InviaXmlSDIToolStripMenuItem.Click
        Dim CurrRowView = CType(Me.FattureBindingSource.Current, DataRowView)

        'preserva il source
        Dim OldFilter As String = FattureBindingSource.Filter
        Dim OldRowPosition As Integer = FattureBindingSource.Position
        Dim ActiveRow As Integer = DataGridVFatture.CurrentCell.RowIndex

        Dim Caption() As String = {"", "Invio fatture XML al SDI"}
        DataGridVFatture.SuspendLayout()
        FattureBindingSource.Filter = "ID = " & CStr(CurrRowView("ID"))

        ListBoxResult.Items.Clear()
        Dim ChkInvioFatture As Integer = MailSDIfileXmlviaPEC(True)

        'ripristina source
        FattureBindingSource.Filter = OldFilter
        FattureBindingSource.Position = OldRowPosition
        DataGridVFatture.ResumeLayout()
        DataGridVFatture.Rows(ActiveRow).Selected = True
        ColoraEsiti()

        If ChkInvioFatture < 0 Then
            Caption(0) = "Invio fatture al SDI: una o piú fatture non sono state inviate."
            MessageBox.Show(Caption(0), Caption(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf ChkInvioFatture > 0 Then
            Caption(0) = "Tutte le fatture XML sono state inviate correttamente al SDI"
            MessageBox.Show(Caption(0), Caption(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Passes isOverwrite True, so the selected invoice is sent even if it is already marked as
    ''' transmitted. MailCustomerPDF applies the ID filter itself and restores it, and this handler
    ''' restores filter, position and selection again.
    ''' </summary>
    Private Sub InviaPDFClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InviaPDFClienteToolStripMenuItem.Click
        Dim CurrRowView = CType(Me.FattureBindingSource.Current, DataRowView)

        'preserva il source
        Dim OldFilter As String = FattureBindingSource.Filter
        Dim OldRowPosition As Integer = FattureBindingSource.Position
        Dim ActiveRow As Integer = DataGridVFatture.CurrentCell.RowIndex

        Dim Caption() As String = {"", "Invio fatture PDF al Cliente"}
        DataGridVFatture.SuspendLayout()
        ListBoxResult.Items.Clear()
        Dim CurrFilter As String = "ID = " & CStr(CurrRowView("ID"))
        Dim ChkInvioFatture As Integer = MailCustomerPDF(True, CurrFilter)

        'ripristina source
        FattureBindingSource.Filter = OldFilter
        FattureBindingSource.Position = OldRowPosition
        DataGridVFatture.ResumeLayout()
        DataGridVFatture.Rows(ActiveRow).Selected = True
        ColoraEsiti()

        If ChkInvioFatture < 0 Then
            Caption(0) = "Invio fatture PDF al Cliente: una o piú fatture non sono state inviate."
            MessageBox.Show(Caption(0), Caption(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf ChkInvioFatture > 0 Then
            Caption(0) = "Tutte le fatture in PDF sono state inviate correttamente ai Clienti"
            MessageBox.Show(Caption(0), Caption(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

End Class
