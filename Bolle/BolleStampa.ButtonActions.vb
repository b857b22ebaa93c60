' Handles the button actions of the delivery-note form: printing or previewing one selected
' document, exporting it to PDF and optionally emailing it, saving the "prepared" flags, and
' opening the address, label and package-list forms. Each action first collects document IDs from
' the selected rows of DataGridBolle into the shared DocsIdToPrint list or a local table, then
' works on the matching rows of DsBolle1.Bolle through the shared drM row variable. Printing and
' PDF export both use the shared PrintDoc, so printer settings changed by one carry over to the
' next. After a successful print or PDF, SaveBolleTraspData writes the Bolle table back through
' daBolle and puts the grid back on the row the user had.
Imports Config.Status
Imports Config
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports pdfforge.PDFCreator.UI.ComWrapper
Imports System.IO

Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

    Private Sub butSelData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelData.Click
        SetupControlsEnableState(False)
    End Sub
    Private Sub butSelDataOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelDataOk.Click
        LoadData()
    End Sub

    ''' <summary>
    ''' Replaces the document's default page settings with whatever Config.Printing.SimoSetupPagina
    ''' returns for them, so later previews and prints use that layout.
    ''' </summary>
    Private Sub butPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPageSetup.Click
        Dim Printing As New Config.Printing
        PrintDoc.DefaultPageSettings = Printing.SimoSetupPagina(PrintDoc.DefaultPageSettings)
    End Sub
    ''' <summary>
    ''' Opens the font dialog preset to the current standard font and brush colour. A chosen font
    ''' larger than 13 points is silently ignored, and then its colour is ignored as well.
    ''' </summary>
    Private Sub butFontSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFontSetup.Click
        FontDialog1.ShowColor = True
        FontDialog1.Font = FontStd
        FontDialog1.Color = BrushStd.Color
        If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            If FontDialog1.Font.Size <= 13 Then
                FontStd = FontDialog1.Font
                BrushStd.Color = FontDialog1.Color
            End If
        End If
    End Sub

    Private Sub butPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPDF.Click
        CreaPDFAndMail()
    End Sub

    Private Sub butPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreview.Click
        StampaBolle("Preview")
    End Sub

    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        StampaBolle("Print")
    End Sub
    ''' <summary>
    ''' Mode is either "Preview" or "Print". Exactly one document must be targeted. If no rows are
    ''' selected, the grid's current row is selected and used. If several rows are selected, only a
    ''' message is shown. The table is saved only when a real print setup succeeds, so a preview
    ''' alone never marks anything.
    ''' </summary>
    Private Sub StampaBolle(ByVal Mode As String)
        Dim ComCfg As Impostazioni.ComCfg
        Dim PrintSetupOK As Boolean
        Dim i As Integer
        Dim SavePosition As Integer

        ' The grid position is remembered here so that SaveBolleTraspData can return the user to
        ' the same row after the table has been saved.
        SavePosition = bmTblMain.Position
        DocsIdToPrint.Clear()

        ' Column 0 of each grid row holds the document ID, which is the primary key later used
        ' with Bolle.Rows.Find.
        For i = 0 To bmTblMain.Count - 1
            If DataGridBolle.IsSelected(i) Then
                DocsIdToPrint.Add(DataGridBolle.Item(i, 0))
            End If
        Next
        If DocsIdToPrint.Count = 0 And DataGridBolle.CurrentRowIndex > -1 Then
            i = DataGridBolle.CurrentRowIndex
            DataGridBolle.Select(i)
            DocsIdToPrint.Add(DataGridBolle.Item(i, 0))
        End If

        If DocsIdToPrint.Count > 0 Then
            If DocsIdToPrint.Count = 1 Then
                PrintSetupOK = False
                ' A paper size other than A4 only triggers a warning. Printing still goes on with
                ' the changed format.
                If PrintDoc.DefaultPageSettings.PaperSize.Kind <> PaperKind.A4 Then
                    MsgBox("Standard Papierformat wurde geändert!" & vbNewLine & "Aktuelle Einstellung:  """ & PrintDoc.DefaultPageSettings.PaperSize.Kind.ToString & """")
                End If
                'Don't show printing dialog if we are only previewing
                If Mode = "Preview" Then
                    Dim PrintPreviewDialog1 As New PrintPreviewDialog
                    PrintPreviewDialog1.Document = PrintDoc
                    'modyfied from exact A4 since the control creates too large area 
                    '(PrintedAreaMeasuredInInches * .CurrentZoom * .VerticalResolution) > ActualControlRectInPixels, 
                    'in that case you get ugly scrollbars, the app Is a bit off view,
                    'so we make some margin on each size of the document
                    PrintPreviewDialog1.Size = New Point(768, 1024)
                    ' The preview is shown without blocking, and PrintSetupOK stays False, so a
                    ' preview never leads to a save.
                    PrintPreviewDialog1.Show()
                End If

                If Mode = "Print" Then
                    ' The copy count depends on the document's cause. "PRETRASP" documents take
                    ' their count from NumericTraspNbrOfCopies, and all others from
                    ' NumericNbrOfCopies.
                    drM = DsBolle1.Bolle.Rows.Find(DocsIdToPrint(0))
                    If drM("CauPartiID") = "PRETRASP" Then
                        PrintDoc.PrinterSettings.Copies = Convert.ToInt16(NumericTraspNbrOfCopies.Value)
                    Else
                        PrintDoc.PrinterSettings.Copies = Convert.ToInt16(NumericNbrOfCopies.Value)
                    End If
                    PrintDialog1.Document = PrintDoc
                    ' The dialog shares PrintDoc's printer settings, so whatever printer a
                    ' previous PDF export set on PrintDoc is preselected here.
                    PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
                    ' The default printer override is keyed on the form-level TipoBollaID, not on
                    ' the cause of the row being printed, and only applies when a printer name is
                    ' configured.
                    If FattDefPrinterName <> "" And TipoBollaID = "PRETRASP" Then
                        PrintDialog1.PrinterSettings.PrinterName = FattDefPrinterName
                    End If
                    If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim Printing As New Config.Printing
                        ' PrintIncludeUnprintableBorders does the printing, and its Boolean result
                        ' alone decides whether the document data is saved afterwards.
                        PrintSetupOK = Printing.PrintIncludeUnprintableBorders(PrintDoc, VarCulture)
                    End If
                End If

                If PrintSetupOK Then
                    'mentre stampo setto come preparata la bolla
                    SaveBolleTraspData(SavePosition)
                End If
            Else
                MessageBox.Show("es wurde mehr als ein  Dokument gewählt! (wähle nur einen)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("bitte ein Dokumente wählen(clicke links auf den Dokumentkopf)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Writes pending edits in the Bolle table to the database, then restores the grid's scroll
    ''' bars and current row. It is called after a successful print or PDF export.
    ''' </summary>
    Private Sub SaveBolleTraspData(ByVal SavePosition As Integer)

        ' TotBolla is a computed column. It is removed while the adapter updates the table, then
        ' rebuilt from TotBollaExpression, so the grid shows totals again after the save.
        DsBolle1.Bolle.Columns.Remove("TotBolla")
        ' EndCurrentEdit commits the edit still open on the bound row; otherwise that value would
        ' not be in the table when Update runs.
        BindingContext.Item(DsBolle1, "Bolle").EndCurrentEdit()
        daBolle.Update(DsBolle1.Bolle)
        DsBolle1.Bolle.Columns.Add("TotBolla", GetType(System.Decimal), TotBollaExpression)

        SetScrollBarEnable(DataGridBolle)
        ' Moving to row 0 first makes the move to SavePosition a real change of the current cell.
        ' The grid then scrolls back to the row the user was on.
        DataGridBolle.CurrentCell = New DataGridCell(0, 0)
        DataGridBolle.CurrentCell = New DataGridCell(SavePosition, 0)

    End Sub

    ''' <summary>
    ''' Exports exactly one selected document to PDF, then either opens the email form for the
    ''' client or reports where the file was saved. Unlike printing, this uses selected rows only
    ''' and does not fall back to the current row. Only documents with cause "PRECOMM" or "PRETRASP"
    ''' can be exported.
    ''' </summary>
    Private Sub CreaPDFAndMail()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim Msg() As String = {"", "PDF Ausagbe"}

        Dim i As Integer
        Dim SavePosition As Integer

        SavePosition = bmTblMain.Position
        DocsIdToPrint.Clear()

        For i = 0 To bmTblMain.Count - 1
            If DataGridBolle.IsSelected(i) Then
                DocsIdToPrint.Add(DataGridBolle.Item(i, 0))
            End If
        Next

        If DocsIdToPrint.Count = 1 Then
            i = 0
            drM = DsBolle1.Bolle.Rows.Find(DocsIdToPrint(i))
            If drM Is Nothing Then
                ' The ID came from the grid's own key column, so a missing row means the grid and
                ' the dataset disagree. The export stops here.
                MsgBox("Assertion failed: DocsIdToPrint returns an invalid Bolle row!")
                Exit Sub    'un row nel gridview non è valido, deve esistere sicuramente un record con tale id
            End If

            Dim CauPartiID As String = drM("CauPartiID")

            Dim CliForID As Integer

            'Creazione dei PDF
            If CauPartiID = "PRECOMM" Or CauPartiID = "PRETRASP" Then
                ' The recipient is the document's client, unless a pool client is set to a
                ' non-zero ID; in that case the pool client receives the PDF and its ID goes into
                ' the file name.
                CliForID = drM("CliID")

                Dim Intestazione As String = ""
                Dim CliRagioneSoc As String = ""

                If Not drM("PoolCliID") Is System.DBNull.Value Then
                    If drM("PoolCliID") <> 0 Then
                        CliForID = drM("PoolCliID")
                    End If
                End If

                'parametri per leggere/creare path e nomi file
                SqlSelectCommand3.Parameters(0).Value = CliForID
                DsBolle1.Clienti.Clear()
                ' Clienti is refilled for the single client selected by the parameter above, and
                ' row 0 is taken as that client.
                daClienti.Fill(DsBolle1.Clienti)

                drCli = DsBolle1.Clienti.Rows(0)
                If Not drCli("Intestazione") Is DBNull.Value Then
                    Intestazione = drCli("Intestazione")
                End If
                CliRagioneSoc = drCli("RagioneSoc")

                If Not drCli("Lingua") Is DBNull.Value Then
                    CliForLingua = drCli("Lingua")
                Else
                    ' Without a stored language the client is treated as German ("Deu"). The
                    ' language picks the TabCauParti caption column, the subject wording and the
                    ' file-name suffix.
                    CliForLingua = "Deu"
                End If

                Dim EmailDitta As String = ""
                If Not drCli("EmailDitta") Is System.DBNull.Value Then
                    If CStr(drCli("EmailDitta")) <> "" Then
                        EmailDitta = drCli("EmailDitta")
                    End If
                End If

                Dim ID As Integer = drM("ID")
                Dim tbBolle_Data As Date = drM("Data")
                Dim tbBolleNumero As String = ""

                If Not drM("Numero") Is DBNull.Value Then
                    tbBolleNumero = drM("Numero")
                End If

                Dim t As String = ""
                Dim SubDir As String = ""

                ' "PRETRASP" is only the fallback caption. When the cause is found in TabCauParti,
                ' the caption becomes the "Cau" column for the client's language, for example
                ' "CauIta", and its first word is used as the file-name prefix.
                Dim CauDescr As String = "PRETRASP"
                Dim DocNumView As String
                DocNumView = CStr(ID)
                Dim CauDoc() As String
                CauDoc = New String(1) {CauDescr, ""}
                Dim cp As DataRow = DsBolle1.TabCauParti.FindByID(CauPartiID)
                If Not cp Is Nothing Then
                    CauDescr = cp("Cau" & CliForLingua)
                    Dim CauWords() As String = CauDescr.Split(" "c)
                    CauDoc(0) = CauWords(0)
                End If
                ' Builds the email subject from the caption, the short date and the document
                ' number, using a connecting word in the client's language. Unknown languages fall
                ' back to English wording.
                Select Case CliForLingua
                    Case "Ita"
                        t = CauDescr & " del " & tbBolle_Data.ToShortDateString() & " n. " & tbBolleNumero
                    Case "Deu"
                        t = CauDescr & " vom " & tbBolle_Data.ToShortDateString() & " Nr. " & tbBolleNumero
                    Case "Esp"
                        t = CauDescr & " del " & tbBolle_Data.ToShortDateString() & " n. " & tbBolleNumero
                    Case "Fra"
                        t = CauDescr & " du " & tbBolle_Data.ToShortDateString() & " n. " & tbBolleNumero
                    Case Else
                        t = CauDescr & " on " & tbBolle_Data.ToShortDateString() & " no. " & tbBolleNumero
                End Select

                Select Case CliForLingua
                    Case "Ita"
                        CauDoc(1) = "_NC"
                    Case "Deu"
                        CauDoc(1) = "_KN"
                    Case Else
                        CauDoc(1) = "_CN"
                End Select

                ' The subfolder depends on the program culture VarCulture, not on the client's
                ' language. "PRECOMM" documents are named by their ID, and "PRETRASP" documents by
                ' their printed number.
                If CauPartiID = "PRECOMM" Then
                    Select Case VarCulture
                        Case "Ita"
                            SubDir = "PDF_Commissioni"
                        Case Else
                            SubDir = "PDF_Aftraege"
                    End Select
                ElseIf CauPartiID = "PRETRASP" Then
                    DocNumView = tbBolleNumero
                    Select Case VarCulture
                        Case "Ita"
                            SubDir = "PDF_DocumentiTrasporto"
                        Case Else
                            SubDir = "PDF_Transportdokumente"
                    End Select
                End If
                ' Year, month and day are not zero-padded, so a document dated the fifth day of
                ' the third month gets "-3-5" in its name.
                Dim DataString As String = tbBolle_Data.Year.ToString() & "-" & tbBolle_Data.Month.ToString() & "-" & tbBolle_Data.Day.ToString()
                ' For example, document number 12 of a German client 345 is saved as "<caption
                ' word>_<year>-3-5_#12_KN345.pdf". The client ID follows the language suffix
                ' directly.
                Dim PdfFileName As String = CauDoc(0) & "_" & DataString & "_#" & DocNumView & CauDoc(1) & CliForID & ".pdf"
                Dim PdfPathName() As String = {PdfRootDirectory & "\" & SubDir, PdfFileName}
                Dim PdfFullPath As String = Path.Combine(PdfRootDirectory & "\" & SubDir, PdfFileName)

                If Not Directory.Exists(PdfPathName(0)) Then
                    Directory.CreateDirectory(PdfPathName(0))
                End If

                ' StampaPDF reports its own errors. A False result skips the email step and the
                ' save.
                If StampaPDF(PdfFullPath, PrintDoc) Then

                    If IsPdfEmailActive Then
                        If EmailDitta <> "" Then
                            ' The email form is modal, so the save below runs only after the user
                            ' has closed it.
                            Dim EmailTextForm As New EmailPdfDoc.EmailTextForm("Elriren")
                            EmailTextForm.CauPartiID = CauPartiID
                            EmailTextForm.DocID = ID
                            EmailTextForm.DocInsegna = CurrInsegna
                            EmailTextForm.CliForTable = "Clienti"
                            EmailTextForm.CliForID = CliForID
                            EmailTextForm.Subject = t
                            EmailTextForm.PdfFileName = PdfPathName(1)
                            EmailTextForm.PdfFilePath = PdfPathName(0) & "\" & PdfPathName(1)
                            EmailTextForm.ShowDialog()
                        Else
                            Msg(0) = CliRagioneSoc & ": ungültige oder fehlende Emailadresse!"
                            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        Msg(0) = PdfPathName(1) & " in " & PdfPathName(0) & " gespeichert!"
                        MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    'This code is to forced to write data in DsBolle1.Bolle while PrintPageRange events fired normally is fired two time(when doing print preview that
                    'fire PrintPageRange and (following a change in visualization if necessary)and twice when by printing the document
                    SaveBolleTraspData(SavePosition)

                End If

            Else
                Msg(0) = "Für dieses Dokumenttyp ist keine PDF-Ausgabe vorgesehen"
                MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            Msg(0) = "es wurde mehr als ein  Dokument gewählt! (wähle nur einen)"
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Prints StampaDoc to the PDFCreator printer and converts the captured job to PdfFullPath
    ''' through the PDFCreator COM job queue. Returns True only when the job is converted and
    ''' finished successfully. Every failure shows its own localized message, and the early exits
    ''' return False because Ok is never set on those paths.
    ''' </summary>
    Private Function StampaPDF(ByVal PdfFullPath As String, _
                               ByVal StampaDoc As PrintDocument) As Boolean
        Dim Ok As Boolean = False

        ' Index 0 of the returned properties is compared with the required version, index 1 with
        ' the required printer name, and index 2 is shown to the user as the installed version.
        Dim PdfCreatorProperties() As String = Cfg.GetPDFCreatorProperties
        '  Controllo versione Pdfcreator incompatibile 
        ' oppure errore durante la conversione di stampa in Pdf file
        'di conseguenza stampaDoc.Print() non funziona e manda (inspiegabilmente) 
        'un messaggio di errore anche se lavora in background
        Dim Msg() As String = {"Check PDFCreator", "", "", "", ""}
        Select Case VarCulture
            Case "Ita"
                Msg(1) = "Versione attuale di PDFCreator =" & PdfCreatorProperties(2) & ", versione richiesta = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PdfCreatorProperties(2) <> "" Then
                    Msg(1) &= "Disinstalla prima PDFCreator versione " & PdfCreatorProperties(2) & vbCrLf & vbCrLf
                End If
                Msg(1) &= "Installare la versione richiesta da ""www.download.example"" sezione Download. Per informazioni piú dettagliate, utilizza l'aiuto con la parola chiave ""PDFCreator""."
                Msg(2) = "Nome stampante richiesto per PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Rinomina il nome stampante di PDFCreator."
                Msg(3) = "Non è stato possibile convertire il file di stampa in PDF."
                Msg(4) = "Errore nella creazione del file PDF: "
            Case Else
                Msg(1) = "Aktuelle PDFCreator Version =" & PdfCreatorProperties(2) & ", benötigte Version = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PdfCreatorProperties(2) <> "" Then
                    Msg(1) &= "Deinstallieren Sie zuerst PDFCreator Version " & PdfCreatorProperties(2) & vbCrLf & vbCrLf
                End If
                Msg(1) &= "Installieren Sie die benötigte Version von ""www.download.example"" Abschnitt Download. " & _
                          "Genauere Infos zur Installation finden Sie in der Hilfe unter dem Schlagwort ""PDFCreator""."
                Msg(2) = "Erforderter Druckername für PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & _
                                                      "Versuchen Sie den PDFCreator Druckername umzubenennen (Start -> Geräte und Drucker)."
                Msg(3) = "Die Druckdatei konnte nicht in PDF konvertiert werden."
                Msg(4) = "Fehler in der Erstellung der PDF Datei: "
        End Select

        If PdfCreatorProperties(0) <> PdfCreaRequiredVersion Then
            System.Windows.Forms.MessageBox.Show(Msg(1), Msg(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End If

        If PdfCreatorProperties(1) <> PdfCreaRequiredPrinterName Then
            System.Windows.Forms.MessageBox.Show(Msg(2), Msg(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End If

        ' Any existing file of the same name is deleted first, so a leftover PDF cannot be
        ' mistaken for the result of this conversion.
        If IO.File.Exists(PdfFullPath) Then
            IO.File.Delete(PdfFullPath)
        End If

        Dim oJQ As JobQueue
        Dim oJob As Object
        oJQ = New JobQueue
        Dim ErrorString As String = ""
        Try
            ' The queue is initialized before Print is called, so the job produced by the print
            ' can be picked up.
            oJQ.Initialize()
            ' These settings are changed on the shared PrintDoc itself. After an export, its
            ' printer stays "PDFCreator" and its copy count stays 1 until something resets them.
            StampaDoc.PrinterSettings.Copies = 1
            StampaDoc.PrinterSettings.PrinterName = "PDFCreator"
            StampaDoc.Print()
            ' If no job reaches the queue within the wait, the printer-name message is reported.
            If Not oJQ.WaitForJob(10) Then
                ErrorString = Msg(2)
            Else
                oJob = oJQ.NextJob
                oJob.SetProfileByGuidOrName("DefaultGuid")
                oJob.ConvertTo(PdfFullPath)
                If (Not oJob.IsFinished) Or (Not oJob.IsSuccessful) Then
                    ErrorString = Msg(3)
                End If
            End If
        Catch ex As Exception
            ErrorString = Msg(4) & ex.Message
        Finally
            ' The COM queue is released on every path, and success is decided only by whether any
            ' step recorded an error message.
            oJQ.ReleaseCom()
            Ok = (ErrorString = "")
        End Try

        If ErrorString <> "" Then
            MessageBox.Show(ErrorString, Msg(0), _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return Ok
    End Function

    ''' <summary>
    ''' Saves all "prepared" flags set through SetPreparato and closes the form. TotBolla is removed
    ''' for the update but never added back, because the form closes immediately afterwards.
    ''' </summary>
    Private Sub ButSavePreparato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSavePreparato.Click
        DsBolle1.Bolle.Columns.Remove("TotBolla")
        BindingContext.Item(DsBolle1, "Bolle").EndCurrentEdit()
        daBolle.Update(DsBolle1.Bolle)
        MessageBox.Show("Auftragseinstellungen wurden gespeichert; das Programm wird nun geschlossen", "Auftragseinstellungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-enables the vertical and horizontal scroll bars found among the control's direct child
    ''' controls.
    ''' </summary>
    Private Sub SetScrollBarEnable(ByVal aControl As System.Windows.Forms.Control)
        For Each c As Windows.Forms.Control In aControl.Controls
            If c.GetType Is GetType(VScrollBar) Or c.GetType Is GetType(HScrollBar) Then
                c.Enabled = True
            End If
        Next
    End Sub

    Private Sub butStampaIndirizzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampaIndirizzi.Click
        StampaIndirizzi()
    End Sub

    Private Sub butStampaEtichette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampaEtichette.Click
        StampaEtichette()
    End Sub

    ''' <summary>
    ''' Builds a table of shipping addresses from the selected documents and passes it to the client
    ''' print form. The table is keyed by client ID, taken from grid column 4, so each client can
    ''' appear only once.
    ''' </summary>
    Private Sub StampaIndirizzi()
        Dim SavePosition As Integer
        Dim i As Integer

        SavePosition = bmTblMain.Position
        Dim tblIndirizzi As New DataTable

        tblIndirizzi.Columns.Add("CliForID", GetType(System.Int32))
        tblIndirizzi.Columns.Add("SpedNome", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedInd", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedLoc", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedCap", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedProv", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedNaz", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedTel", GetType(System.String))
        tblIndirizzi.Columns.Add("SpedEmail", GetType(System.String))
        tblIndirizzi.PrimaryKey = New DataColumn() {tblIndirizzi.Columns("CliForID")}

        For i = 0 To bmTblMain.Count - 1
            If DataGridBolle.IsSelected(i) Then
                drM = DsBolle1.Bolle.Rows.Find(CInt(DataGridBolle.Item(i, 0)))
                If Not drM Is Nothing Then
                    Dim myRiga As DataRow
                    myRiga = tblIndirizzi.NewRow()
                    myRiga("CliForID") = DataGridBolle.Item(i, 4)
                    myRiga("SpedNome") = drM("SpedNome")
                    myRiga("SpedInd") = drM("SpedInd")
                    myRiga("SpedLoc") = drM("SpedLOc")
                    myRiga("SpedCap") = drM("SpedCap")
                    myRiga("SpedProv") = drM("SpedProv")
                    myRiga("SpedNaz") = drM("SpedNaz")
                    myRiga("SpedTel") = drM("SpedTel")
                    myRiga("SpedEmail") = drM("SpedEmail")
                    Try
                        ' Adding a second address for the same client breaks the primary key and
                        ' throws. The row is skipped and the user is told, and the remaining rows
                        ' are still processed.
                        tblIndirizzi.Rows.Add(myRiga)
                    Catch ex As Exception
                        MsgBox("Kunde Nr. " & CStr(myRiga("CliForID")) & " bereits in der Liste:" & vbNewLine & _
                               "Es können nicht mehrere Adressen desselben Kunden gedruckt werden!")
                    End Try
                End If
            End If
        Next
        If tblIndirizzi.Rows.Count > 0 Then
            Dim CliFor As New ClientiFornitori.CliForStampa("Elriren")
            CliFor.CliForCaption = ""
            CliFor.CliForTyp = "Clienti"
            CliFor.CliForDescrizione = ""
            CliFor.CallingInsegna = CurrInsegna
            CliFor.TblIndirizzi = tblIndirizzi
            CliFor.Show()
        Else
            MessageBox.Show("bitte ein oder mehere Dokumente wählen(clicke links auf den Dokumentkopf)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Collects the IDs of the selected documents into a keyed table for the label form, leaving
    ''' out "PRECASH" documents. If nothing remains, the method does nothing and shows no message.
    ''' </summary>
    Private Sub StampaEtichette()
        Dim i As Integer
        Dim tbl As New DataTable

        tbl.Columns.Add("DocID", GetType(System.Int32))
        tbl.Columns.Add("Listino", GetType(System.String))
        tbl.PrimaryKey = New DataColumn() {tbl.Columns("DocID")}

        For i = 0 To bmTblMain.Count - 1
            If DataGridBolle.IsSelected(i) Then
                drM = DsBolle1.Bolle.Rows.Find(CInt(DataGridBolle.Item(i, 0)))
                If Not drM Is Nothing Then
                    If CStr(drM("CauPartiID")) <> "PRECASH" Then
                        Dim Riga As DataRow
                        Riga = tbl.NewRow()
                        Riga("DocID") = CInt(DataGridBolle.Item(i, 0))
                        Riga("Listino") = ""
                        tbl.Rows.Add(Riga)
                    End If
                End If
            End If
        Next

        If tbl.Rows.Count > 0 Then
            Dim StampaEti As New Global.StampaEtichette.StampaEtiForm()
            StampaEti.DocumentoTipo = "Bolle"
            StampaEti.TblDocumenti = tbl
            StampaEti.Show()
        End If
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set. Testing
    ''' Checked makes SetPreparato run once, for the newly chosen option only.
    ''' </summary>
    Private Sub RadioPreparatoSetAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPreparatoSetAll.CheckedChanged
        If RadioPreparatoSetAll.Checked Then SetPreparato(True)
    End Sub
    Private Sub RadioPreparatoSetNoFatt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPreparatoSetNoFatt.CheckedChanged
        If RadioPreparatoSetNoFatt.Checked Then SetPreparato(True)
    End Sub
    Private Sub RadioPreparatoUnset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPreparatoUnset.CheckedChanged
        If RadioPreparatoUnset.Checked Then SetPreparato(False)
    End Sub
    ''' <summary>
    ''' Sets the Preparato flag on every document in DataViewBolle whose date falls inclusively
    ''' between the two pickers. In the "no invoice" mode Setta is ignored: invoiced documents
    ''' (FatturaID &gt; 0) are cleared and all others are set. Changes stay in memory until
    ''' ButSavePreparato writes them.
    ''' </summary>
    Private Sub SetPreparato(ByVal Setta As Boolean)
        Dim tbBolleRow As DataRow
        For Each dv As DataRowView In DataViewBolle
            tbBolleRow = dv.Row
            Dim tbBolle_Data As Date = tbBolleRow("Data")
            If tbBolle_Data >= DateTimePreparatoDa.Value And tbBolle_Data <= DateTimePreparatoA.Value Then
                If RadioPreparatoSetNoFatt.Checked Then
                    If CInt(tbBolleRow("FatturaID")) > 0 Then      'Bolla fatturata
                        tbBolleRow("Preparato") = False
                    Else
                        tbBolleRow("Preparato") = True
                    End If
                Else
                    tbBolleRow("Preparato") = Setta
                End If
            End If
        Next
        ButSavePreparato.Enabled = True
    End Sub

    Private Sub butPackageList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPackageList.Click
        Dim PackListForm As PackageList.PackageListForm
        PackListForm = New PackageList.PackageListForm
        PackListForm.Show()

    End Sub

    ''' <summary>
    ''' A grid text column that selects the whole row instead of opening a cell editor when the cell
    ''' gets focus. SelectedRow remembers the last row it highlighted, so that row can be unselected
    ''' first.
    ''' </summary>
    Public Class DataGridNoActiveCellColumn
        Inherits DataGridTextBoxColumn

        Private SelectedRow As Integer

        Public Sub New()
            MyBase.New()
        End Sub
        'This method is called when the cell receives the input focus. 
        Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, _
                        ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, _
                        ByVal [readOnly] As Boolean, ByVal instantText As String, _
                        ByVal cellIsVisible As Boolean)

            ' SelectedRow starts at 0, so the first edit unselects row 0. The bounds check skips
            ' rows that no longer exist in the bound list.
            If SelectedRow > -1 And SelectedRow < source.List.Count + 1 Then
                Me.DataGridTableStyle.DataGrid.UnSelect(SelectedRow)
            End If

            SelectedRow = rowNum

            ' The base Edit is never called, so no text box appears and the cell cannot be typed
            ' into through this column.
            Me.DataGridTableStyle.DataGrid.Select(SelectedRow)

        End Sub

    End Class


End Class
