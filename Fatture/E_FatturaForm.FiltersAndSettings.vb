' Handles the invoice list's filtering, the enabling of its action buttons and the loading and
' saving of electronic-invoice and e-mail settings, plus a few lookup helpers for invoice data.
' The client check box, the invoice-number box and the three status radios all lead into
' FilterChanged, which rebuilds the BindingSource filter and then refreshes the count caption and
' the button states. These handlers switch one another's controls on and off, and setting Checked
' or Text from code raises the other handlers again, so the order of assignments matters.
' LoadTxbFromControl and butSalvaImpostazioni_Click read and write the same Config.Control keys,
' some of them per CurrInsegna. The SQL helpers share SqlConn and open and close it around each
' query.
Imports System.Globalization

Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking the box opens the client picker. A chosen ID becomes a filter clause on PoolCliID
    ''' when the picker reports a distributor, and on CliID otherwise. The number box and status
    ''' radios are then cleared and locked, because FilterChanged lets a client clause replace the
    ''' status clause. Cancelling, or getting a zero ID, unchecks the box, which raises this handler
    ''' again through its Else branch.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        ' -----------------------------------------------------------
        Dim fteClienteID As Integer = 0
        Dim fteFilter As String = ""

        If CheckCliente.Checked Then
            Dim Client As New CliForQuery.CliForQ1(PKGNAME)
            Client.ChkLingua = True
            Client.ChkListino = True
            Client.ShowQueryPoolCli = QueryPoolCli Or IsDistributor
            Client.ShowDialog()
            fteClienteID = Client.CliForID
            If fteClienteID > 0 Then
                If (Client.DistributorID <> 0) Then
                    fteFilter = "PoolCliID =" & fteClienteID
                Else
                    fteFilter = "CliID =" & fteClienteID
                End If
                ' Clearing the text raises txbSelFatNum_TextChanged, and checking RadioFattAll can
                ' raise the radio handler. Both call FilterChanged without the client clause, so
                ' the call at the end must come last for the client filter to stick.
                txbSelFatNum.Text = ""
                txbSelFatNum.Enabled = False
                RadioFattAll.Checked = True
                RadioFattAll.Enabled = False
                RadioFattDaTrasmettere.Enabled = False
                RadioFattTrasmesse.Enabled = False
            Else
                ' This raises CheckedChanged again with Checked False, which re-enables the
                ' controls and refreshes the filter before this call returns.
                CheckCliente.Checked = False
                txbSelFatNum.Enabled = True
                RadioFattAll.Enabled = True
                RadioFattDaTrasmettere.Enabled = True
                RadioFattTrasmesse.Enabled = True
            End If
        Else
            fteFilter = ""
            CheckCliente.Checked = False
            txbSelFatNum.Enabled = True
            RadioFattAll.Enabled = True
            RadioFattDaTrasmettere.Enabled = True
            RadioFattTrasmesse.Enabled = True
        End If

        ' For example, client 42 picked without a distributor passes "CliID =42". An empty string
        ' leaves only the status or number filter.
        FilterChanged(fteFilter)

    End Sub

    ''' <summary>
    ''' Any number typed here takes over the filter. Unchecking CheckCliente raises its handler,
    ''' which re-enables the radios, so the lines after it must disable them again.
    ''' </summary>
    Private Sub txbSelFatNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbSelFatNum.TextChanged
        ' --------------------------------------------------------------------------------------
        If txbSelFatNum.Text <> "" Then
            CheckCliente.Checked = False
            CheckCliente.Enabled = False
            RadioFattAll.Checked = True
            RadioFattAll.Enabled = False
            RadioFattDaTrasmettere.Enabled = False
            RadioFattTrasmesse.Enabled = False
        Else
            CheckCliente.Enabled = True
            RadioFattAll.Enabled = True
            RadioFattDaTrasmettere.Enabled = True
            RadioFattTrasmesse.Enabled = True
        End If

        ' An empty client clause drops any client filter. FilterChanged reads the number itself
        ' from the text box.
        FilterChanged("")

    End Sub

    ''' <summary>
    ''' One handler serves all three status radios. It passes an empty client clause, so changing
    ''' the status also drops any client filter; this is why the radios are locked while a client is
    ''' selected.
    ''' </summary>
    Private Sub RadioFattAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        RadioFattAll.CheckedChanged, RadioFattDaTrasmettere.CheckedChanged, RadioFattTrasmesse.CheckedChanged
        ' ------------------------------------------------------------------------------------------------------------------------
        FilterChanged("")
    End Sub

    ''' <summary>
    ''' Builds the BindingSource filter with a fixed precedence: the invoice number overrides the
    ''' client clause, and the client clause overrides the status clause. Each one replaces the
    ''' previous clause rather than extending it, and "OSS is NULL" is always kept. For example,
    ''' status "to transmit" plus number 15 gives "OSS is NULL AND Numero = 15".
    ''' </summary>
    Private Sub FilterChanged(ByVal CliFilter As String)
        ' ------------------------------------------------------------------------------
        Dim FilterBase As String = "OSS is NULL"
        Dim Filter As String = FilterBase

        If RadioFattDaTrasmettere.Checked Then
            Filter = FilterBase & " AND FE_trasmesso = False"
        ElseIf RadioFattTrasmesse.Checked Then
            Filter = FilterBase & " AND FE_trasmesso = True"
        End If

        ' CliFilter comes ready-made from CheckCliente_CheckedChanged, for example "PoolCliID =7".
        If CliFilter <> "" Then Filter = FilterBase & " AND " & CliFilter

        If txbSelFatNum.Text <> "" Then
            Filter = FilterBase & " AND Numero = " & txbSelFatNum.Text
        End If

        ' Setting Filter re-evaluates the view at once, so the count, position and button checks
        ' below all see the filtered rows.
        Me.FattureBindingSource.Filter = Filter

        ColoraEsiti()

        ' Moves the current row to the last invoice in the filtered view.
        Me.FattureBindingSource.Position = Me.FattureBindingSource.Count - 1
        Me.labCaptionFatture.Text = "Numero fatture: " & FattureBindingSource.Count.ToString

        ' This must follow the filter, because it scans the filtered rows.
        SetButtonsEnableState()

    End Sub

    ''' <summary>
    ''' Sets the action buttons from the filtered rows. XML creation is offered if any row lacks an
    ''' XML file name, and the comm-XML mail if any row has one. The XML file mail is offered if a
    ''' row has an XML file name and FE_trasmesso is false. The two checks at the end then override
    ''' these results from the settings check boxes.
    ''' </summary>
    Private Sub SetButtonsEnableState()
        ' ------------------------------------------------------
        If FattureBindingSource.Count > 0 Then

            butCreaFattureXml.Enabled = False
            butMailFileXml.Enabled = False
            butMailPDF.Enabled = True
            butMailCommXML.Enabled = False

            ' Stops at the first row without FE_XmlNome, because one such row is enough to enable
            ' creation.
            For Each Row As DataRowView In FattureBindingSource
                If Row("FE_XmlNome") Is DBNull.Value Then
                    butCreaFattureXml.Enabled = True
                    Exit For
                End If
            Next

            ' Exit For only fires on a row that has XML and is not yet transmitted. By then
            ' butMailCommXML is already on, so stopping early loses nothing.
            For Each Row As DataRowView In FattureBindingSource
                If Not Row("FE_XmlNome") Is DBNull.Value Then
                    butMailCommXML.Enabled = True
                    If Not CBool(Row("FE_trasmesso")) Then
                        butMailFileXml.Enabled = True
                        Exit For
                    End If
                End If
            Next
        Else
            butCreaFattureXml.Enabled = False
            butMailFileXml.Enabled = False
            butMailPDF.Enabled = False
            butMailCommXML.Enabled = False
        End If

        ' With FE_NoSdi checked, both XML mail buttons stay off whatever the rows hold.
        If CheckFE_NoSdi.Checked Then
            butMailFileXml.Enabled = False
            butMailCommXML.Enabled = False
        End If

        ' The PDF mail button needs either automatic invoicing or the FE_ClientePdf setting.
        If isFatturaAutomatica = False AndAlso CheckFE_ClientePdf.Checked = False Then
            butMailPDF.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Owner-draw handler that colours each result line by its prefix: "! " red, "-&gt;" green, "-
    ''' " gray, "* " orange, and anything else black. The prefix stays part of the drawn text.
    ''' </summary>
    Private Sub ListBoxResult_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxResult.DrawItem
        ' ------------------------------------------------------
        If e.Index > -1 Then
            e.DrawBackground()
            Dim ItemBrush As Brush = Brushes.Black

            If CStr(ListBoxResult.Items(e.Index)).StartsWith("! ") Then
                ItemBrush = Brushes.Red
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("->") Then
                ItemBrush = Brushes.Green
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("- ") Then
                ItemBrush = Brushes.Gray
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("* ") Then
                ItemBrush = Brushes.Orange
            End If

            e.Graphics.DrawString(CStr(ListBoxResult.Items(e.Index)), e.Font, ItemBrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            e.DrawFocusRectangle()
        End If

    End Sub

    ''' <summary>
    ''' Fills the settings controls: the PDF-on-save flag comes from Cfg and everything else from
    ''' Config.Control keys. Empty values fall back to defaults: "IT" for the sender country,
    ''' DittaAnagrafe(10) for the sender code, port "465" for PEC, and the user's Personal folder
    ''' for PDFs. The keys must match those written by butSalvaImpostazioni_Click.
    ''' </summary>
    Private Sub LoadTxbFromControl()
        ' -------------------------------------------
        CheckFattCreaPDFonSave.Checked = CBool(Cfg.ReadCfg("FattCreatePDFonSave"))
        Dim ctl As New Config.Control(SqlConn.ConnectionString)

        ' The auto-PDF option applies only to automatic invoicing. Otherwise it is forced off and
        ' locked.
        If isFatturaAutomatica Then
            CheckAutoFattCreaPdf.Checked = CBool(ctl.CtlRead("BoolAutoFattCreaPdf"))
        Else
            CheckAutoFattCreaPdf.Enabled = False
            CheckAutoFattCreaPdf.Checked = False
        End If

        ' Only a non-empty stored value replaces the text box's current content.
        If String.IsNullOrEmpty(ctl.CtlRead("StrFE_SitoAgenziaEntrate")) = False Then txbFE_SitoAgenziaEntrate.Text = ctl.CtlRead("StrFE_SitoAgenziaEntrate")

        txbFE_FileXmlIdentificativo.Text = ctl.CtlRead("StrFE_FileXmlIdentificativo")
        ' The default identifier is "IT" followed by DittaAnagrafe(0).
        If txbFE_FileXmlIdentificativo.Text = "" Then txbFE_FileXmlIdentificativo.Text = "IT" & DittaAnagrafe(0)

        If String.IsNullOrEmpty(ctl.CtlRead("StrFE_PecSdi")) = False Then txbFE_PecSdi.Text = ctl.CtlRead("StrFE_PecSdi")

        txbFE_CommPEC.Text = ctl.CtlRead("StrFE_CommPEC")
        txbFE_TrasmittentePaese.Text = ctl.CtlRead("StrFE_TrasmittentePaese")
        If txbFE_TrasmittentePaese.Text = "" Then txbFE_TrasmittentePaese.Text = "IT"
        txbFE_TrasmittenteCodice.Text = ctl.CtlRead("StrFE_TrasmittenteCodice")
        If txbFE_TrasmittenteCodice.Text = "" Then txbFE_TrasmittenteCodice.Text = DittaAnagrafe(10)
        txbFE_TrasmittenteTel.Text = ctl.CtlRead("StrFE_TrasmittenteTel")
        txbFE_TrasmittenteEmail.Text = ctl.CtlRead("StrFE_TrasmittenteEmail")
        ' Int32 keys are applied only when present. A missing progressive defaults to 1, while the
        ' two attachment limits keep the control's current value. NumericUpDown.Value throws if
        ' the stored number lies outside the control's Minimum to Maximum range.
        If ctl.CtlRead("Int32FE_ProgInvio") IsNot Nothing Then NumericProgInvio.Value = CDec(ctl.CtlRead("Int32FE_ProgInvio")) Else NumericProgInvio.Value = 1
        If ctl.CtlRead("Int32FE_MaxAttachments") IsNot Nothing Then NumericMaxAttachments.Value = CDec(ctl.CtlRead("Int32FE_MaxAttachments"))
        If ctl.CtlRead("Int32FE_CommMaxAttachments") IsNot Nothing Then NumericCommMaxAttachments.Value = CDec(ctl.CtlRead("Int32FE_CommMaxAttachments"))

        txbDittaPECDesc.Text = ctl.CtlRead("StrDittaPECDesc")
        txbDittaPECEmail.Text = ctl.CtlRead("StrDittaPECEmail")
        txbDittaPECServerSMTP.Text = ctl.CtlRead("StrDittaPECServerSMTP")
        txbDittaPECUsername.Text = ctl.CtlRead("StrDittaPECUsername")
        txbDittaPECPassword.Text = ctl.CtlRead("StrDittaPECPassword")
        txbDittaPECPortNbr.Text = ctl.CtlRead("StrDittaPECPortNbr")
        If txbDittaPECPortNbr.Text = "" Then txbDittaPECPortNbr.Text = "465"

        ' FindString matches the stored text as a case-insensitive prefix. A value that matches no
        ' item gives -1, which falls back to item 1.
        ComboSslType.SelectedIndex = ComboSslType.FindString(ctl.CtlRead("StrDittaPECSslType"))

        If ComboSslType.SelectedIndex = -1 Then ComboSslType.SelectedIndex = 1

        Dim DefaultAccountPort As String = Cfg.ReadCfg("CompanyEmailPort")

        ' Account settings are stored per CurrInsegna, so each key is EmailAccountName(I) with
        ' CurrInsegna appended. Slots 0 to 6 of EmailAccountData hold, in order, the description,
        ' address, server, user, password, port and SSL type.
        For I As Integer = 0 To EmailAccountName.Length - 1
            EmailAccountData(I) = ctl.CtlRead(EmailAccountName(I) & CurrInsegna)
        Next
        txbEmailAccountDesc.Text = EmailAccountData(0)
        txbEmailAccountAddress.Text = EmailAccountData(1)
        txbEmailAccountServer.Text = EmailAccountData(2)
        txbEmailAccountUser.Text = EmailAccountData(3)
        txbEmailAccountPwd.Text = EmailAccountData(4)
        txbEmailPort.Text = EmailAccountData(5)

        ' The SSL type first needs an exact, case-insensitive item match. If there is none, "SSL"
        ' maps to item 1, "TLS" to item 2, and anything else to item 0.
        If EmailAccountData(6) IsNot Nothing Then
            ComboSslTypeOrdinaria.SelectedIndex = ComboSslTypeOrdinaria.FindStringExact(EmailAccountData(6))
        Else
            ComboSslTypeOrdinaria.SelectedIndex = 0
        End If
        If ComboSslTypeOrdinaria.SelectedIndex = -1 Then
            If EmailAccountData(6) = "SSL" Then
                ComboSslTypeOrdinaria.SelectedIndex = 1
            ElseIf EmailAccountData(6) = "TLS" Then
                ComboSslTypeOrdinaria.SelectedIndex = 2
            Else
                ComboSslTypeOrdinaria.SelectedIndex = 0
            End If
        End If

        ' An account without its own port takes CompanyEmailPort from Cfg.
        If txbEmailPort.Text = "" Then txbEmailPort.Text = DefaultAccountPort

        txbCurrInsegna.Text = CurrInsegna
        ComboCommPeriodicita.Text = ctl.CtlRead("StrFE_CommPeriodicita")
        CheckFE_ClientePdf.Checked = CBool(ctl.CtlRead("BoolFE_ClientePdf"))
        CheckFE_XmlPdf.Checked = CBool(ctl.CtlRead("BoolFE_XmlPdf"))
        CheckAutoFatt_XmlPdf.Checked = CBool(ctl.CtlRead("BoolAutoFatt_XmlPdf"))
        CheckFE_CommXML.Checked = CBool(ctl.CtlRead("BoolFE_CommXML"))
        CheckFE_CommXMLEsiti.Checked = CBool(ctl.CtlRead("BoolFE_CommXMLEsiti"))
        CheckFE_NoSdi.Checked = CBool(ctl.CtlRead("BoolFE_NoSdi"))

        Dim RadioAutoFatt_PdfEmailPEC As Boolean = CBool(ctl.CtlRead("BoolAutoFatt_PdfEmailPec"))
        Dim RadioAutoFatt_PdfEmailNormal As Boolean = CBool(ctl.CtlRead("BoolAutoFatt_PdfEmailNormal"))

        ' The two radios are set only when at least one stored flag is true. With both flags
        ' false, the radios keep their current state instead of both ending up unchecked.
        If RadioAutoFatt_PdfEmailPEC Or RadioAutoFatt_PdfEmailNormal Then
            RadioAutoFatt_PdfEmailPrivati.Checked = RadioAutoFatt_PdfEmailPEC
            RadioAutoFatt_PdfEmailAll.Checked = RadioAutoFatt_PdfEmailNormal
        End If

        If ctl.CtlRead("Int32AutoFattMassiveEmailCount") IsNot Nothing Then NumericMassiveEmailCount.Value = CDec(ctl.CtlRead("Int32AutoFattMassiveEmailCount"))
        If ctl.CtlRead("Int32AutoFattMassiveEmailPause") IsNot Nothing Then NumericMassiveEmailPause.Value = CDec(ctl.CtlRead("Int32AutoFattMassiveEmailPause"))

        If ctl.CtlRead("BoolFE_SendPdf_Ordinaria") IsNot Nothing Then RadioSendPdf_Ordinaria.Checked = CBool(ctl.CtlRead("BoolFE_SendPdf_Ordinaria"))
        If ctl.CtlRead("BoolFE_SendPdf_PEC") IsNot Nothing Then RadioSendPdf_PEC.Checked = CBool(ctl.CtlRead("BoolFE_SendPdf_PEC"))

        If ctl.CtlRead("BoolFE_MassiveIncludeSdi") IsNot Nothing Then CheckMassiveIncludeSdi.Checked = CBool(ctl.CtlRead("BoolFE_MassiveIncludeSdi"))

        txbPdfRootDirectory.Text = ctl.CtlRead("StrPdfRootDirectory")
        ' Personal resolves to the current user's documents folder.
        If txbPdfRootDirectory.Text = "" Then txbPdfRootDirectory.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)

    End Sub

    ''' <summary>
    ''' Saves to two stores. FattCreatePDFonSave goes to the client config and, for keys marked
    ''' "server", also to the server config. All other settings go to Config.Control in the
    ''' database.
    ''' </summary>
    Private Sub butSalvaImpostazioni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSalvaImpostazioni.Click, butSalvaImpostazioniPdf.Click
        ' --------------------------
        Dim msg() As String = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen speichern".Split("|"c)
        Dim DittaPECSslType As String = ComboSslType.Text

        Dim cfgarray() As Hashtable = Cfg.ReadClientServerCfgItem()
        Dim AttributeHash As Hashtable = Cfg.xItemAttr
        Dim Key() As String = {"FattCreatePDFonSave"}
        ' Convert.ToInt32 turns the check state into "1" or "0", so the empty-value check below
        ' never skips it.
        Dim Values() As String = {Convert.ToInt32(CheckFattCreaPDFonSave.Checked).ToString}

        Try
            For i As Int16 = 0 To Key.Length - 1
                If Values(i) <> "" Then
                    cfgarray(0)(Key(i)) = Values(i)
                    ' cfgarray(1) may be Nothing, so a server-scoped key is copied there only when
                    ' a server table was returned.
                    If CStr(AttributeHash(Key(i))) = "server" Then
                        If cfgarray(1) IsNot Nothing Then
                            cfgarray(1)(Key(i)) = Values(i)
                        End If
                    End If
                End If
            Next
            Cfg.WriteClientServerConfigItem(cfgarray)
            ' A non-empty CfgMessage, or an exception, replaces the success text. The final dialog
            ' can therefore show a config problem even when the database writes succeed.
            If Cfg.CfgMessage <> "" Then
                msg(0) = Cfg.CfgMessage
            End If
        Catch ex As Exception
            msg(0) = ex.Message
        End Try

        ' -------------------
        Dim ctl As New Config.Control(SqlConn.ConnectionString)
        ' ---------- local database update
        If _
        ctl.CtlUpdate("StrFE_SitoAgenziaEntrate", txbFE_SitoAgenziaEntrate.Text) And _
        ctl.CtlUpdate("StrFE_FileXmlIdentificativo", txbFE_FileXmlIdentificativo.Text) And _
        ctl.CtlUpdate("StrFE_PecSdi", txbFE_PecSdi.Text) And _
        ctl.CtlUpdate("StrFE_CommPEC", txbFE_CommPEC.Text) And _
        ctl.CtlUpdate("StrFE_TrasmittentePaese", txbFE_TrasmittentePaese.Text) And _
        ctl.CtlUpdate("StrFE_TrasmittenteCodice", txbFE_TrasmittenteCodice.Text) And _
        ctl.CtlUpdate("StrFE_TrasmittenteTel", txbFE_TrasmittenteTel.Text) And _
        ctl.CtlUpdate("StrFE_TrasmittenteEmail", txbFE_TrasmittenteEmail.Text) And _
        ctl.CtlUpdate("StrFE_CommPeriodicita", ComboCommPeriodicita.Text) And _
        ctl.CtlUpdate("Int32FE_ProgInvio", NumericProgInvio.Value) And _
        ctl.CtlUpdate("Int32FE_MaxAttachments", NumericMaxAttachments.Value) And _
        ctl.CtlUpdate("Int32FE_CommMaxAttachments", NumericCommMaxAttachments.Value) And _
        ctl.CtlUpdate("Int32_PdfCaricaPeriodo", NumericPdfCaricaPeriodo.Value) And _
        ctl.CtlUpdate("StrDittaPECDesc", txbDittaPECDesc.Text) And _
        ctl.CtlUpdate("StrDittaPECEmail", txbDittaPECEmail.Text) And _
        ctl.CtlUpdate("StrDittaPECServerSMTP", txbDittaPECServerSMTP.Text) And _
        ctl.CtlUpdate("StrDittaPECUsername", txbDittaPECUsername.Text) And _
        ctl.CtlUpdate("StrDittaPECPassword", txbDittaPECPassword.Text) And _
        ctl.CtlUpdate("StrDittaPECPortNbr", txbDittaPECPortNbr.Text) And _
        ctl.CtlUpdate(EmailAccountName(0) & CurrInsegna, txbEmailAccountDesc.Text) And _
        ctl.CtlUpdate(EmailAccountName(1) & CurrInsegna, txbEmailAccountAddress.Text) And _
        ctl.CtlUpdate(EmailAccountName(2) & CurrInsegna, txbEmailAccountServer.Text) And _
        ctl.CtlUpdate(EmailAccountName(3) & CurrInsegna, txbEmailAccountUser.Text) And _
        ctl.CtlUpdate(EmailAccountName(4) & CurrInsegna, txbEmailAccountPwd.Text) And _
        ctl.CtlUpdate(EmailAccountName(5) & CurrInsegna, txbEmailPort.Text) And _
        ctl.CtlUpdate(EmailAccountName(6) & CurrInsegna, ComboSslTypeOrdinaria.Text) And _
        ctl.CtlUpdate("StrDittaPECSslType", DittaPECSslType) And _
        ctl.CtlUpdate("BoolFE_ClientePdf", CheckFE_ClientePdf.Checked) And _
        ctl.CtlUpdate("BoolFE_XmlPdf", CheckFE_XmlPdf.Checked) And _
        ctl.CtlUpdate("BoolAutoFatt_XmlPdf", CheckAutoFatt_XmlPdf.Checked) And _
        ctl.CtlUpdate("BoolFE_CommXML", CheckFE_CommXML.Checked) And _
        ctl.CtlUpdate("BoolFE_CommXMLEsiti", CheckFE_CommXMLEsiti.Checked) And _
        ctl.CtlUpdate("BoolFE_NoSdi", CheckFE_NoSdi.Checked) And _
        ctl.CtlUpdate("BoolFE_DisattivaAllegatiPdf", CheckDisattivaAllegatiPdf.Checked) And _
        ctl.CtlUpdate("BoolAutoFatt_PdfEmailPec", RadioAutoFatt_PdfEmailPrivati.Checked) And _
        ctl.CtlUpdate("BoolAutoFatt_PdfEmailNormal", RadioAutoFatt_PdfEmailAll.Checked) And _
        ctl.CtlUpdate("BoolAutoFattCreaPdf", CheckAutoFattCreaPdf.Checked) And _
        ctl.CtlUpdate("BoolFE_SendPdf_Ordinaria", RadioSendPdf_Ordinaria.Checked) And _
        ctl.CtlUpdate("BoolFE_SendPdf_PEC", RadioSendPdf_PEC.Checked) And _
        ctl.CtlUpdate("Int32AutoFattMassiveEmailCount", NumericMassiveEmailCount.Value) And _
        ctl.CtlUpdate("Int32AutoFattMassiveEmailPause", NumericMassiveEmailPause.Value) And _
        ctl.CtlUpdate("BoolFE_MassiveIncludeSdi", CheckMassiveIncludeSdi.Checked) And _
        ctl.CtlUpdate("StrPdfRootDirectory", txbPdfRootDirectory.Text) Then
            ' The condition joins the updates with And, not AndAlso, so every key is written even
            ' after one fails. The information box appears only if all of them returned True.
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            msg(0) = "Es ist ein Fehler beim Speichern der Einstellungen aufgetreten"
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Builds a yyyy-MM-dd style string that does not depend on the culture. Month and day are
    ''' zero-padded, so month 3 and day 9 give "-03-09", but the year is not padded.
    ''' </summary>
    Private Function DataYYYYMMDD(ByVal Data As DateTime) As String
        ' ---------------------------------------------------------------
        DataYYYYMMDD = Data.Year.ToString & "-" & Data.Month.ToString("00") & "-" & Data.Day.ToString("00")
    End Function

    ''' <summary>
    ''' Looks up Tipo in Modelli by ID. It returns Nothing when no row matches or an error occurs,
    ''' and errors are shown in a message box. A Nothing ModID is sent as an empty string.
    ''' </summary>
    Private Function GetTipoModello(ByVal ModID As String) As String
        ' ---------------------------------------------------------------
        GetTipoModello = Nothing
        Dim CmdText As String

        CmdText = "SELECT  Tipo " & _
        "FROM Modelli " & _
        "WHERE ID = @ModID"

        Dim cmd As New SqlClient.SqlCommand(CmdText, SqlConn)
        cmd.Parameters.AddWithValue("@ModID", If(ModID, ""))
        ' ------------------------------------------------------------------

        Try

            ' SqlConn is shared, so it must be closed on entry, since Open on an already open
            ' connection throws. Finally closes it again for the next helper.
            SqlConn.Open()
            Dim Reader As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)

            Reader.Read()
            ' With CommandBehavior.SingleRow only the first matching row is read. A DBNull Tipo
            ' makes CStr throw, which lands in the Catch.
            If Reader.HasRows Then
                GetTipoModello = CStr(Reader("Tipo"))
            End If
            Reader.Close()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            SqlConn.Close()

        End Try

    End Function

    ''' <summary>
    ''' Returns the currency code and the IsPrezziIvati flag of the current client's price list,
    ''' using CurrCliente("Listino") as the TabListePrezzi ID. Both entries stay "" when the client
    ''' has no price list or no row is found.
    ''' </summary>
    Private Function GetValuta() As String()
        ' ---------------------------------
        ' The result is built in Valuta: inside the function, GetValuta(0) would call it again.
        Dim Valuta() As String = {"", ""}

        Dim ValutaCliente As String = ""
        If CurrCliente("Listino") IsNot DBNull.Value Then
            ValutaCliente = CStr(CurrCliente("Listino"))
        End If

        Dim CmdText As String

        CmdText = "SELECT  Valuta, IsPrezziIvati " & _
        "FROM TabListePrezzi " & _
        "WHERE ID = @ID"

        Dim cmd As New SqlClient.SqlCommand(CmdText, SqlConn)
        cmd.Parameters.AddWithValue("@ID", If(ValutaCliente, ""))
        ' ------------------------------------------------------------------

        Try

            SqlConn.Open()
            Dim Reader As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)

            Reader.Read()
            If Reader.HasRows Then
                Valuta(0) = CStr(Reader("Valuta"))
                ' ToString keeps the flag as text, for example "True" or "False" for a bit column;
                ' a DBNull gives "".
                Valuta(1) = Reader("IsPrezziIvati").ToString
            End If
            Reader.Close()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            SqlConn.Close()

        End Try

        ' Known symbols map to codes: "€" to EUR, "$" to USD, "SFr" to CHF. "" stays "". Any other
        ' symbol gives Nothing, so callers must handle a null code.
        Select Case Valuta(0)
            Case ""
            Case "€"
                Valuta(0) = "EUR"
            Case "$"
                Valuta(0) = "USD"
            Case "SFr"
                Valuta(0) = "CHF"
            Case Else
                Valuta(0) = Nothing
        End Select
        Return Valuta

    End Function

    ''' <summary>
    ''' Builds the carrier's identity from CurrVettore: IdPaese is hashNazioni's entry for Nazione,
    ''' IdCodice is the trimmed Piva, and Denominazione is the trimmed RagioneSoc. A missing Nazione
    ''' or Piva, an unknown nation or a blank Piva adds two messages and sets ErroreBlocco, leaving
    ''' the identity fields unset.
    ''' </summary>
    Private Function DatiAnagraficiVettore() As E_Fattura.DatiAnagrafici
        ' -------------------------------------------------------
        DatiAnagraficiVettore = New E_Fattura.DatiAnagrafici
        DatiAnagraficiVettore.Msg = New List(Of String)
        DatiAnagraficiVettore.ErroreBlocco = False

        If CurrVettore("Nazione") IsNot DBNull.Value AndAlso CurrVettore("Piva") IsNot DBNull.Value Then
            If hashNazioni(CurrVettore("Nazione")) IsNot Nothing AndAlso CStr(CurrVettore("Piva")).Trim <> "" Then
                DatiAnagraficiVettore.IdPaese = CStr(hashNazioni(CurrVettore("Nazione")))
                DatiAnagraficiVettore.IdCodice = CStr(CurrVettore("Piva")).Trim
                DatiAnagraficiVettore.Denominazione = CStr(CurrVettore("RagioneSoc")).Trim
            Else
                DatiAnagraficiVettore.Msg.Add(CStr(CurrVettore("RagioneSoc")) & ": Codice Fiscale vettore o Nazione non corretti/mancanti.")
                DatiAnagraficiVettore.Msg.Add(CStr(CurrVettore("RagioneSoc")) & ": vettore ommesso.")
                DatiAnagraficiVettore.ErroreBlocco = True
            End If
        Else
            DatiAnagraficiVettore.Msg.Add(CStr(CurrVettore("RagioneSoc")) & ": manca Codice Fiscale vettore (per i residenti in Italia, corrisponde al numero di partita IVA).")
            DatiAnagraficiVettore.Msg.Add(CStr(CurrVettore("RagioneSoc")) & ": vettore ommesso.")
            DatiAnagraficiVettore.ErroreBlocco = True
        End If

    End Function

    ''' <summary>
    ''' Returns the Importo of a detail row whose ModID is "BOLLO" in any case, whose CodControl has
    ''' CodNoQtyPrezzo set, and whose Importo is positive. It scans every FattureDetail row, so the
    ''' last match wins, and no match gives "".
    ''' </summary>
    Private Function GetDatiBollo() As String
        ' -------------------------------------
        GetDatiBollo = ""
        For Each Cliente As DataRow In DsFatture1.FattureDetail.Rows
            Dim CodControl As String = CStr(Cliente("CodControl"))
            If CStr(Cliente("ModID")).ToUpper = "BOLLO" AndAlso New Config.CodControl(CodControl).CodNoQtyPrezzo AndAlso CDec(Cliente("Importo")) > 0 Then
                ' en-US formatting forces a dot separator and two decimals whatever the system
                ' culture; for example, 2 gives "2.00".
                GetDatiBollo = CDec(Cliente("Importo")).ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
            End If
        Next

    End Function

End Class
