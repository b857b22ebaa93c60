' Handles the invoice form's actions for opening generated XML files, attaching PDF copies and
' showing SDI receipts, as well as the settings checkboxes and the invoice XML archive loader.
' Grid clicks on the PDF and receipt columns read the current invoice row and build file paths
' from the XML name and the folder in txbFE_FileXmlEmesse or txbFE_FileXmlEsiti. The accountant
' mailing first runs ChkInvioCommercialista, which may reset the date range, reload invoices and
' create missing XML files, and only then calls MailCommfileXmlviaPEC. The archive loader scans
' the folder into the shared lists arrXmlFileInfo and arrXmlPdf and fills the year combos.
' butArchGo then hands the chosen year to BackgroundWorker1, whose completion handler refreshes
' the list view and the customer combo.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml
Imports System.IO
Imports System.Globalization
Imports System.Math
Imports System.Drawing.Printing
Imports System.Threading

Imports System.ComponentModel
Imports System.Collections.Generic

Imports System.Net.Mail
Imports E_Fattura

Imports Config
Imports PdfCreatorInterop = PDFCreator.ComWrapper.PDFCreatorInterop


Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    Private Sub VisualizzaContenutoXMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizzaContenutoXMLToolStripMenuItem.Click

        ' The current grid row supplies the XML file name, which is combined with the folder typed
        ' in txbFE_FileXmlEmesse.
        Dim drv As DataRowView
        drv = FattureBindingSource.Current

        ' INFO(0) stays empty on success and INFO(1) is the dialog title, so a message is shown
        ' only when one of the branches below set an error text.
        Dim [INFO] As String() = {"", "Visualizza contenuto file XML"}

        Dim fname As String
        fname = txbFE_FileXmlEmesse.Text & "\" & CStr(drv("FE_XmlNome"))

        If System.IO.File.Exists(fname) Then
            Try
                ' Opens the file with whatever program the shell associates with .xml; a failure
                ' is reported through INFO rather than raised.
                Process.Start(fname)
            Catch ex As Exception
                [INFO](0) = "Impossibile aprire '" & fname & "'." & vbCrLf & ex.Message
            End Try
        Else
            [INFO](0) = "File XML '" & fname & "' non trovato."
        End If

        If [INFO](0) <> "" Then
            MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub butAggiornaEsiti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAggiornaEsiti.Click
        Cursor.Current = Cursors.WaitCursor
        ' Switches the filter to transmitted invoices before reloading the outcomes, so the grid
        ' shows the rows the outcomes refer to.
        RadioFattTrasmesse.Checked = True
        LoadEsiti(True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DataGridVFatture_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridVFatture.CellClick
        ' si blocca se clicco sulla colonna 9 se non c'è il file XML
        ' 7= colonna Pdf
        ' 9= colonna ListaEsiti/Ricevute
        Dim col As Int32 = e.ColumnIndex

        ' The PDF column works as a toggle: an attachment already acquired (PdfStatus = 1) is
        ' opened, otherwise one is copied from the customer's PDF location.
        If col = 7 Then
            Dim [INFO] As String() = {"Vuoi acquisire un file PDF come allegato per la fattura selezionata?", "Salva allegato PDF per la fattura XML selezionata"}
            If AttivaAllegatiPdf Then
                Dim row As DataRow = CType(FattureBindingSource.Current, DataRowView).Row
                Dim AttStatus As Integer = CInt(row("PdfStatus"))

                If Not row("FE_XmlNome") Is DBNull.Value Then
                    ' The attachment name comes from the XML name, which is upper-cased first so
                    ' that Replace finds ".XML" in any casing, e.g. "it001.xml" becomes
                    ' "IT001.pdf" inside the Allegati subfolder.
                    Dim PdfFilename As String = CStr(row("FE_XmlNome")).ToUpper.Replace( _
                                                            ".XML", ".pdf")
                    Dim PdfPathFname As String = txbFE_FileXmlEmesse.Text & "\Allegati\" & PdfFilename


                    ' When the PDF is already acquired and the file has gone missing, nothing
                    ' happens and no message is shown.
                    If AttStatus = 1 Then
                        ' apro la fattura PDF già acquisita

                        If System.IO.File.Exists(PdfPathFname) Then
                            Try
                                Process.Start(PdfPathFname)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                        End If

                    Else
                        ' acquisisco la fattura PDF

                        ' mi recupero la ragione sociale del cliente per eventuale subDir 
                        DsFatture1.Clienti.Clear()
                        ' Loads only the customer of this invoice; the source path is built only
                        ' when exactly one customer row comes back.
                        SqlSelectCommand1.Parameters(0).Value = row("CliID")
                        daClienti.Fill(DsFatture1.Clienti)

                        If DsFatture1.Clienti.Count = 1 Then

                            ' CurrCliente is a form-level field, so this selection remains set for
                            ' later code that reads it.
                            CurrCliente = DsFatture1.Clienti.Rows(0)
                            Dim PdfFullPathFname As String
                            PdfFullPathFname = BuildPDFFileName(row, CurrCliente)

                            If System.IO.File.Exists(PdfFullPathFname) Then
                                Try
                                    ' Overwrites any older copy. PdfStatus is set to 1 and the
                                    ' icon refreshed only after the copy succeeds, so a failed
                                    ' copy leaves the row marked as not acquired.
                                    System.IO.File.Copy(PdfFullPathFname, PdfPathFname, True)
                                    row("PdfStatus") = 1
                                    SetAllegatoImage(row)
                                    [INFO](0) = "Allegato PDF '" & PdfFilename & "' acquisito."
                                    ListBoxResult.Items.Add("-> " & [INFO](0))
                                    ' Scrolls the result list so that the message just added is
                                    ' visible.
                                    ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                            Else
                                [INFO](0) = "Non trovata fattura PDF: '" & PdfFullPathFname & "'"
                                MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If
                    End If

                End If

            Else
                [INFO](0) = "Gli allegati PDF sono stati disabilitati (vedi Impostazioni)."
                MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        If col = 9 Then
            ' visualizzo la lista dei file ricevuta

            Dim row As DataGridViewRow = DataGridVFatture.CurrentRow
            ' The receipts cell holds a comma-separated list of receipt codes; a DBNull cell means
            ' none have arrived and only the detail list is cleared.
            Dim oRicevute As Object = row.Cells(col).Value

            ListViewRicevute.Items.Clear()

            If Not oRicevute Is DBNull.Value Then
                Cursor.Current = Cursors.WaitCursor

                Dim Efattu As New E_Fattura.EfatturaXml(Nothing)
                Dim RicevuteList As New List(Of Ricevute)
                ' Each code is mapped to its own file in the outcomes folder, e.g. codes "A,B" for
                ' XML "F1.xml" give "F1_A.xml" and "F1_B.xml".
                Dim arrRicevute() As String = CStr(oRicevute).Split(","c)
                ' Three columns to the left of the receipts column holds the XML file name of the
                ' invoice.
                Dim sFileXml As String = CStr(row.Cells(col - 3).Value)
                ' tolgo l'ext ".XML"
                sFileXml = sFileXml.Substring(0, sFileXml.IndexOf("."))

                For i As Int32 = 0 To arrRicevute.Length - 1
                    Dim fname As String = txbFE_FileXmlEsiti.Text & "\" & sFileXml & "_" & arrRicevute(i) & ".xml"
                    ' Every code produces one entry, because the reader is called for each name
                    ' without first checking whether the file exists.
                    Dim r As Ricevute = Efattu.ReadRicevutaXml(fname, arrRicevute(i))
                    RicevuteList.Add(r)
                Next

                If RicevuteList.Count > 0 Then
                    ShowRicevute(RicevuteList)
                End If

                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns each receipt into a block of rows in ListViewRicevute: a yellow, bold header with the
    ''' description, followed by label/value rows; optional fields are left out when they are
    ''' Nothing.
    ''' </summary>
    Private Sub ShowRicevute(ByVal RicevuteList As List(Of Ricevute))

        ' The list view is not cleared here, so callers have to clear it first or the rows are
        ' appended to the earlier ones.
        PanelEsito.Visible = True

        Dim lvItem As ListViewItem

        For Each Ricevuta In RicevuteList

            lvItem = New ListViewItem("")
            lvItem.SubItems.Add(Ricevuta.RicevutaDescrizione)
            lvItem.Font = New Font(ListViewRicevute.Font.FontFamily, 12, FontStyle.Bold)
            lvItem.BackColor = Color.Yellow
            ListViewRicevute.Items.Add(lvItem)

            lvItem = New ListViewItem("Identificativo SDI")
            lvItem.SubItems.Add(Ricevuta.IdentificativoSdI)
            ListViewRicevute.Items.Add(lvItem)


            lvItem = New ListViewItem("Nome file")
            lvItem.SubItems.Add(Ricevuta.NomeFile)
            ListViewRicevute.Items.Add(lvItem)

            If Not Ricevuta.DataOraRicezione Is Nothing Then
                lvItem = New ListViewItem("Data e ora ricezione")
                ' "g" in the it-IT culture gives the short date plus short time, e.g. 05/03/2023
                ' 14:30.
                lvItem.SubItems.Add(CDate(Ricevuta.DataOraRicezione).ToString("g", System.Globalization.CultureInfo.CreateSpecificCulture("it-IT")))
                ListViewRicevute.Items.Add(lvItem)
            End If


            If Not Ricevuta.DataOraConsegna Is Nothing Then
                lvItem = New ListViewItem("Data e ora consegna")
                lvItem.SubItems.Add(CDate(Ricevuta.DataOraConsegna).ToString("g", System.Globalization.CultureInfo.CreateSpecificCulture("it-IT")))
                ListViewRicevute.Items.Add(lvItem)
            End If

            If Not Ricevuta.MessageId Is Nothing Then
                lvItem = New ListViewItem("Messaggio Id")
                lvItem.SubItems.Add(Ricevuta.MessageId)
                ListViewRicevute.Items.Add(lvItem)
            End If

            If Not Ricevuta.PecMessageId Is Nothing Then
                lvItem = New ListViewItem("Messaggio PEC Id")
                lvItem.SubItems.Add(Ricevuta.PecMessageId)
                ListViewRicevute.Items.Add(lvItem)
            End If


            If Not Ricevuta.Note Is Nothing Then
                lvItem = New ListViewItem("Note")
                lvItem.SubItems.Add(Ricevuta.Note)
                ListViewRicevute.Items.Add(lvItem)
            End If

            ' Errors use three columns (code, description, suggestion) and are shown in red below
            ' a bold "Lista errori" header row.
            If Not Ricevuta.Errore Is Nothing Then
                If Ricevuta.Errore.Count > 0 Then
                    lvItem = New ListViewItem("Lista errori")
                    lvItem.Font = New Font(ListViewRicevute.Font, FontStyle.Bold)
                    ListViewRicevute.Items.Add(lvItem)

                    For Each sErr As E_Fattura.Errore In Ricevuta.Errore
                        lvItem = New ListViewItem(sErr.Codice)
                        lvItem.SubItems.Add(sErr.Descrizione)
                        lvItem.SubItems.Add(sErr.Suggerimento)
                        lvItem.ForeColor = Color.Red
                        ListViewRicevute.Items.Add(lvItem)
                    Next
                End If
            End If

        Next

    End Sub

    Private Sub butCloseEsiti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCloseEsiti.Click
        PanelEsito.Visible = False
    End Sub

    ''' <summary>
    ''' Returns True only when the period is accepted and every invoice in the binding source has an
    ''' XML file. It returns False on Cancel, when there are no invoices, when the user declines to
    ''' create missing files or when creating them fails.
    ''' </summary>
    Private Function ChkInvioCommercialista() As Boolean
        ' controlla se il periodo impostato rientra nei parametri x invio al commercialista contabile
        Dim [INFO] As String() = {"", "Controllo periodo di contabilizzazione"}     ' (1) serve come Title x popup msgbox
        Dim dt As Date = Date.Now
        Dim AnnoCorr As Int32 = dt.Year
        Dim Diff As Integer = 0
        Dim Month As Integer
        Dim lastDayPrevMonth As Date = Date.MinValue


        ' The expected period is the most recently completed month or quarter before today; Month
        ' and AnnoCorr end up as its first month and year.
        If ComboCommPeriodicita.Text = "mensile" Then
            Diff = 1

            Dim PrevMonth As Integer = dt.Month - 1

            ' In January the previous month is December of the year before, e.g. 15 January 2024
            ' gives 1 December 2023 to 31 December 2023 23:59:59.
            If PrevMonth = 0 Then
                Month = 12
                AnnoCorr = AnnoCorr - 1
                lastDayPrevMonth = New Date(AnnoCorr, 12, 31, 23, 59, 59)
            Else
                Month = dt.Month - 1
                ' For any other month the end is the first day of the current month minus one day,
                ' e.g. current month 5 gives 1 April to 30 April.
                lastDayPrevMonth = New Date(AnnoCorr, Month + Diff, 1).AddDays(-1)
            End If

        ElseIf ComboCommPeriodicita.Text = "trimestrale" Then
            Diff = 3
            Select Case dt.Month
                ' January to March looks back to October–December of the previous year.
                Case Is <= 3
                    Month = 10
                    AnnoCorr = AnnoCorr - 1
                    lastDayPrevMonth = New Date(AnnoCorr, 12, 31, 23, 59, 59)
                Case Is <= 6
                    Month = 1
                    ' For example, current month 6 falls in this case, so the period runs from 1
                    ' January to New Date(year, 4, 1) minus one day, which is 31 March.
                    lastDayPrevMonth = New Date(AnnoCorr, Month + Diff, 1).AddDays(-1)
                Case Is <= 9
                    Month = 4
                    lastDayPrevMonth = New Date(AnnoCorr, Month + Diff, 1).AddDays(-1)
                Case Else
                    Month = 7
                    lastDayPrevMonth = New Date(AnnoCorr, Month + Diff, 1).AddDays(-1)
            End Select

        End If

        Dim firstDayPrevMonth As New Date(AnnoCorr, Month, 1)

        ' The date pickers must match both ends exactly, including the time part, or the user is
        ' asked to switch.
        If Not (DateTimeDa.Value.Equals(firstDayPrevMonth) AndAlso DateTimeA.Value.Equals(lastDayPrevMonth)) Then
            ' l'utente vorrebbe caricare un altro periodo che non corrisponde a quello del mese precedente
            [INFO](0) = "Le date selezionate non corrispondono all'attuale periodo di contabilizzazione delle fatture." & vbCrLf & _
                            "Vuoi caricare il periodo dal " & firstDayPrevMonth.ToShortDateString & " al " & lastDayPrevMonth.ToShortDateString & "?"

            Dim Rispo As DialogResult = MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            ' Yes moves the pickers to the expected period and reloads; No keeps the user's dates
            ' and carries on with the checks; Cancel stops.
            If Rispo = Windows.Forms.DialogResult.Yes Then
                DateTimeDa.Value = firstDayPrevMonth
                DateTimeA.Value = lastDayPrevMonth
                LoadFatture()

            ElseIf Rispo = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
        End If

        ' forza il caricamento di TUTTE le fatture di quel periodo (quindi le trasmesse, ma non trasmesse e le scartate)
        ' mantiene la selezione dell'utente x ChkSoloSelez (o tutte oppure solo quelle selezionate)
        RadioFattAll.Checked = True

        ' ora controllo di avere tutte le fatture XML
        Dim MancaFileXml As Boolean = False

        If FattureBindingSource.Count = 0 Then
            [INFO](0) = "Non ci sono fatture nel periodo richiesto."
            MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            ' controllo file xml mancanti
            For Each drvRow As DataRowView In FattureBindingSource
                If drvRow("FE_XmlNome") Is DBNull.Value Then
                    MancaFileXml = True
                    Exit For
                End If
            Next
            If MancaFileXml Then
                [INFO](0) = "Manca il file XML di una o piú fatture." & vbCrLf & "Vuoi procedere con la creazione dei file XML mancanti?"
                Dim MsgRis As DialogResult = MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                If MsgRis = Windows.Forms.DialogResult.No Then
                    Return False
                Else
                    ' Creation of the missing XML files must succeed before any mail is sent.
                    If Not CreaFatturaElettronicaXML() Then
                        Return False
                    End If
                End If

            End If
        End If

        Return True

    End Function

    Private Sub butMailCommXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMailCommXML.Click

        Dim [INFO] As String() = {"", "Invio file XML al Commercialista Contabile"}
        [INFO](0) = "Con questa funzione verranno inviate al commercialista contabile " & _
                        "tutte le fatture elettroniche XML del periodo selezionato." & vbCrLf & _
                        "(Se ci fossero dei file XML mancanti, questi verrano creati sul momento)." & vbCrLf & _
                        "Continuare?"
        Dim Rispo As DialogResult = MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        If Rispo = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ListBoxResult.Items.Clear()

        ' The dates are saved because ChkInvioCommercialista may move the pickers to the expected
        ' period and reload before it returns False.
        Dim OldDateStart As Date = DateTimeDa.Value
        Dim OldDateEnd As Date = DateTimeA.Value

        If Not ChkInvioCommercialista() Then
            ' ricarico fatture controllando che non è già stato fatto
            If Not DateTimeDa.Value.Equals(OldDateStart) Or Not DateTimeA.Value.Equals(OldDateEnd) Then
                ' rimetto le vecchie date di ricerca
                DateTimeDa.Value = OldDateStart
                DateTimeA.Value = OldDateEnd
                LoadFatture()
            End If
            Exit Sub
        End If

        ' Invia le fatture del periodo con allegato XML
        Dim result As Int32 = MailCommfileXmlviaPEC()

        ' A negative result means that at least one send failed and a positive one means all
        ' succeeded; zero shows no message.
        If result < 0 Then
            [INFO](0) = "Invio fatture XML al Commercialista: una o piú fatture non sono state inviate."
            MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf result > 0 Then
            [INFO](0) = "Tutte le fatture XML sono state inviate correttamente al Commercialista Contabile"
            MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    Private Sub butPdfRootDirOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPdfRootDirOk.Click
        ' solo x il Package Elriren -> x cartelle clienti
        FolderBrowserDialog1.SelectedPath = txbPdfRootDirectory.Text
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txbPdfRootDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub CheckFE_CommXML_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFE_CommXML.CheckedChanged
        ' attiva se disattiva  GroupFE_CommercialistaPEC
        If CheckFE_CommXML.Checked Then
            ' Mailing XML to the accountant and the NoSdi option exclude each other: checking this
            ' one clears CheckFE_NoSdi.
            GroupFE_CommercialistaPEC.Enabled = True
            CheckFE_NoSdi.Checked = False
        Else
            GroupFE_CommercialistaPEC.Enabled = False
        End If

    End Sub

    Private Sub CheckFE_NoSdi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFE_NoSdi.CheckedChanged
        ' disattiva CheckFE_CommXML
        If CheckFE_NoSdi.Checked Then
            ' Clearing CheckFE_CommXML here raises its CheckedChanged handler, which also disables
            ' the accountant PEC group.
            CheckFE_CommXML.Checked = False
        End If
    End Sub

#Region "Importa Allegati email PEC"

    Private Sub butOutlookImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOutlookImport.Click
        Cursor.Current = Cursors.WaitCursor

        ' The import dialog runs modally; its count of imported attachments is read only after it
        ' closes.
        Dim OutImpForm As New OutlookImport.OutlookImpForm

        ' questi sono letti da un file di configurazione 
        ' ad es: <settings key="MailArchivePath" value="Posta in arrivo.ZIP" />
        ' quindi ognuno che usa questo pckage dovrà avere proprie impostazioni
        OutImpForm.PkgName = PKGNAME        ' permette al form chiamato di leggere dal .config giusto

        ' Auto-execution is the reverse of the "no auto execute" checkbox.
        OutImpForm.isAutoExecute = Not CheckNoAutoExecute.Checked
        OutImpForm.ShowDialog()

        Dim AllegatiImportatiCount As Int32 = OutImpForm.AllegatiImportatiCount

        If AllegatiImportatiCount > 0 Then
            ' Switches to transmitted invoices before reloading the outcomes, in the same way as
            ' the manual refresh button.
            RadioFattTrasmesse.Checked = True
            ' 2022.02.14 nella appena modificata LoadEsiti è già prevista (alla fine) una 
            ' chiamata a mboxAggiornaXmlAppEsito, quindi non sarebbe piú necessario richiamarla qui
            LoadEsiti(True)
            MessageBox.Show("Sono stati importati e aggiornati " & AllegatiImportatiCount.ToString & " nuovi esiti.", _
                                              "Aggiornamento esiti", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Cursor.Current = Cursors.Default
    End Sub

#End Region

    Private Sub CheckFattCreaPDFonSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFattCreaPDFonSave.CheckedChanged

        ' verifica anche che la versione di PDFCreator sia quella richiesta

        If CheckFattCreaPDFonSave.Checked Then
            ' The group is enabled first and disabled again when the installed PDFCreator version
            ' check fails, so it stays usable only with the required version.
            GroupImpostFE.Enabled = True
            If Not PdfVersionOK() Then
                GroupImpostFE.Enabled = False
            End If
        Else
            GroupImpostFE.Enabled = False
        End If
    End Sub

    Private Sub CheckAutoFattCreaPdf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoFattCreaPdf.CheckedChanged

        If CheckAutoFattCreaPdf.Checked Then
            GroupImpostAutoFatt.Enabled = True
            If Not PdfVersionOK() Then
                GroupImpostAutoFatt.Enabled = False
            End If
        Else
            GroupImpostAutoFatt.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Element 2 of the PDFCreator properties is shown to the user as the installed version, and
    ''' element 0 is what gets compared with PdfCreaRequiredVersion.
    ''' </summary>
    Private Function PdfVersionOK() As Boolean

        Dim CurrPDFCreaVersion As String() = Cfg.GetPDFCreatorProperties

        Dim [INFO] As String() = {"", "Check PDFCreator"}
        [INFO](0) = "Versione attuale di PDFCreator =" & CurrPDFCreaVersion(2) & _
                                ", versione richiesta = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf

        ' When some version is installed, the message also asks the user to uninstall it before
        ' the required one is put in place.
        If CurrPDFCreaVersion(2) <> "" Then
            ' PDFCreator esiste ... controllo la versione
            [INFO](0) &= "Disinstalla prima PDFCreator versione " & CurrPDFCreaVersion(2) & vbCrLf & vbCrLf
        End If

        If CurrPDFCreaVersion(0) <> PdfCreaRequiredVersion Then
            ' On a mismatch the tab at index 2 is brought forward before the error is shown.
            TabControl1.SelectedIndex = 2
            MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If

    End Function

#Region "Importa Allegati email PEC"

    Private Sub CheckAutoFatt_XmlPdf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoFatt_XmlPdf.CheckedChanged
        ' The two radio buttons for sending PDFs by email make sense only when the XML+PDF option
        ' is on.
        If CheckAutoFatt_XmlPdf.Checked Then
            RadioAutoFatt_PdfEmailPrivati.Enabled = True
            RadioAutoFatt_PdfEmailAll.Enabled = True
        Else
            RadioAutoFatt_PdfEmailPrivati.Enabled = False
            RadioAutoFatt_PdfEmailAll.Enabled = False
        End If
    End Sub

    Private Sub butXmlArchLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butXmlArchLoad.Click

        Dim [INFO] As String() = {"", "Analizza Archivio fatture XML"}

        ' Loading again throws away the rows already imported into ArchFattureXml, so the user
        ' must confirm.
        If DsFatture1.ArchFattureXml.Count > 0 Then
            [INFO](0) = "Sono giá state caricate " & DsFatture1.ArchFattureXml.Count.ToString & _
                            " righe dall'archivio. Se continui, andranno perse." & vbCrLf & _
                            "Continuare?"
            Dim Rispo As DialogResult = MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If Rispo = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Both lists are form-level and are rebuilt from scratch here: file entries as "full
        ' path|last write time" and bare PDF names.
        arrXmlFileInfo = New ArrayList
        arrXmlPdf = New ArrayList
        Dim sizeTot As Int64 = 0
        Dim NumXML As Integer = 0
        ' The list starts with 0, which stands for all years; the years of the files' last write
        ' times are added after it with no duplicates.
        Dim lstYear As New ArrayList            ' lista anni sempre rielaborata da cui togliere tutti gli anni giá caricati

        Dim di As New IO.DirectoryInfo(txbFE_FileXmlEmesse.Text)
        Dim aryFi As IO.FileSystemInfo() = di.GetFiles("*.xml")

        Dim fi As IO.FileSystemInfo

        ProgressBar2.Value = 0
        ProgressBar2.Maximum = aryFi.Length
        lstYear.Add(0)

        For Each fi In aryFi

            Dim dt As Date = fi.LastWriteTime

            arrXmlFileInfo.Add(fi.FullName & "|" & dt)

            ' raccolgo lista-anni disponibili
            Dim xa As Int32 = dt.Year
            If Not lstYear.Contains(xa) Then
                lstYear.Add(xa)
            End If

            ' The size total covers XML and, when attachments are enabled, the PDFs too; it is
            ' shown in MB as bytes / 1048576, e.g. 3145728 bytes gives "3.00".
            sizeTot += CType(fi, System.IO.FileInfo).Length
            NumXML += 1
            ProgressBar2.PerformStep()

        Next

        If AttivaAllegatiPdf Then

            Dim dirAll As New IO.DirectoryInfo(txbFE_FileXmlEmesse.Text & "\Allegati")
            aryFi = dirAll.GetFiles("*.pdf")
            ProgressBar2.Value = 0
            ProgressBar2.Maximum = aryFi.Length

            For Each fi In aryFi
                arrXmlPdf.Add(fi.Name)
                sizeTot += CType(fi, System.IO.FileInfo).Length
            Next

            ProgressBar2.PerformStep()

        End If

        LabProgess.Text = "Numero file XML analizzati: " & NumXML.ToString
        labArchSize.Text = "Occupazione: " & (sizeTot / 1048576).ToString("n2") & " MB - file XML: " & NumXML.ToString


        ' ordino e inverto l'ordine x avere prima l'anno + alto
        lstYear.Sort()
        ' Sorting in descending order puts the newest year first and the 0 entry last.
        lstYear.Reverse()

        ComboArcAnnoToLoad.Items.Clear()
        ComboArcAnnoLoaded.Items.Clear()

        For Each i As Int32 In lstYear
            ComboArcAnnoToLoad.Items.Add(i)
            ComboArcAnnoLoaded.Items.Add(i)
        Next

        ' se ho caricato pochi file posso caricarne tutti altrimenti solo l'anno selezionato
        Dim NumXmlSopportato As Int32 = 1000
        ' Below 1000 files the last entry, year 0, is chosen, i.e. all years; otherwise index 0,
        ' the newest year found.
        If NumXML < NumXmlSopportato Then
            ComboArcAnnoToLoad.SelectedIndex = ComboArcAnnoToLoad.Items.Count - 1
            [INFO](0) = "Trovati meno di " & NumXmlSopportato.ToString & " file XML: impostato caricamento di tutti gli anni."
        Else
            ComboArcAnnoToLoad.SelectedIndex = 0
            [INFO](0) = "Trovati più di " & NumXmlSopportato.ToString & " file XML: impostato caricamento anno corrente."
        End If

        MessageBox.Show([INFO](0), [INFO](1), MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' resetto le liste clienti+fornitori e il Binding DataSet
        arrXmlClienti = New ArrayList
        ' The customer list restarts with the ArchAllCliFilter entry, and the combo is unbound
        ' until the worker fills the list again.
        arrXmlClienti.Add(ArchAllCliFilter)
        ComboArchCliente.DataSource = Nothing
        DsFatture1.ArchFattureXml.Clear()

        ProgressBar2.Value = 0
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Starts the archive import for the chosen year on BackgroundWorker1; the year travels as the
    ''' worker's argument.
    ''' </summary>
    Private Sub butArchGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butArchGo.Click
        ' Importa i dati degli fatture XML letti in precedenza

        If ComboArcAnnoToLoad.Text <> "" Then
            Dim Year As Int32 = CInt(ComboArcAnnoToLoad.Text)

            LabProgess.Text = "Carico file XML ..."
            LabProgess.Refresh()

            ' The loading group stays disabled until RunWorkerCompleted, so RunWorkerAsync cannot
            ' be called a second time while the worker is still busy.
            GroupArcCaricamento.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            ProgressBar2.Style = ProgressBarStyle.Marquee
            ' questa cosa lancia il thread che richiama l'aggiornamento Progress
            BackgroundWorker1.RunWorkerAsync(Year)
        Else
            MessageBox.Show("Seleziona l'anno da caricare!", "Carica file-XML", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Runs once the worker has finished: it fills the list view, marks the loaded year and
    ''' re-enables the loading controls.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        LoadListViewArchXml()
        Dim AnnoCaricato As String = ComboArcAnnoToLoad.Text
        ComboArcAnnoLoaded.SelectedIndex = ComboArcAnnoLoaded.FindStringExact(AnnoCaricato)
        ' A year that has been loaded is removed from the to-load combo so it cannot be imported
        ' twice; year 0 covers everything, so the whole combo is cleared.
        If AnnoCaricato = "0" Then
            ComboArcAnnoToLoad.Items.Clear()
        Else
            ComboArcAnnoToLoad.Items.RemoveAt(ComboArcAnnoToLoad.SelectedIndex)
        End If

        ' Setting DataSource to Nothing first makes the combo rebind, so it shows the list sorted
        ' in place.
        ComboArchCliente.DataSource = Nothing
        arrXmlClienti.Sort()
        ComboArchCliente.DataSource = arrXmlClienti

        ' Tooltips follow the checkbox state as it was before it is cleared on the next line.
        If CheckFatture_fileXML.Checked Then
            ListViewArchXml.ShowItemToolTips = True
        Else
            ListViewArchXml.ShowItemToolTips = False
        End If
        ' Unchecking raises CheckedChanged only if the box was checked, so the XML files are
        ' re-read only in that case.
        CheckFatture_fileXML.Checked = False        ' questo lancia un evento per rileggere .XML

        LabProgess.Text = "Caricamento concluso!"
        LabProgess.Refresh()

        GroupArcCaricamento.Enabled = True
        ProgressBar2.Style = ProgressBarStyle.Blocks
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
