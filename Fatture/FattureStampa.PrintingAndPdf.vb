' Prints, previews and exports to PDF the invoices selected in DataGridFatture, and passes
' selected documents on to separate address and label forms. StampaFatture gathers the selected
' grid positions into the form-level DocPosition list, prints or previews PrintDoc, calls
' CreaPDFAndMail when a single document is chosen, and then writes transport changes back through
' SaveDatiTrasporto. CreaPDFAndMail takes the selected rows one at a time, moving bmTblMain and
' the shared drM row to each, and builds a file name from the customer's language and the causal
' code. It then calls StampaPDF, which prints the document to the PDFCreator printer and converts
' the queued job. When isFattDiretta is set, messages go into msgAvvisoFattDiretta and, for
' errors, msgBloccoFattDiretta instead of message boxes; the nested DataGridNoActiveCellColumn
' turns cell editing into whole-row selection.
Imports System.Data.SqlClient
Imports System.Threading
Imports pdfforge.PDFCreator.UI.ComWrapper
Imports System.IO

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


#Region " Private Variables "

#End Region

    ''' <summary>
    ''' Builds one address row per customer from the selected invoices and opens
    ''' ClientiFornitori.CliForStampa with that table; it neither prints nor saves anything itself.
    ''' </summary>
    Private Sub StampaIndirizzi()
        'Emailtext/spedsreites direct print from Fatture programm
        'the printing orientation is set an PrintDoc_BeginPrint
        Dim RowPos As Int32
        ' Keyed on CliForID, so each customer can appear only once in the table passed to the
        ' address form.
        Dim TblIndirizzi As New DataTable()
        Dim RowInsert As DataRow
        Dim currDocID As Int32

        RowPos = bmTblMain.Position

        'create the customer table to be printed
        TblIndirizzi.Columns.Add("CliForID", GetType(System.Int32))
        TblIndirizzi.Columns.Add("SpedNome", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedInd", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedLoc", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedCap", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedProv", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedNaz", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedTel", GetType(System.String))
        TblIndirizzi.Columns.Add("SpedEmail", GetType(System.String))
        TblIndirizzi.PrimaryKey = New DataColumn() {TblIndirizzi.Columns("CliForID")}

        ' Walks every position in bmTblMain and keeps only the rows marked as selected in the
        ' grid; grid column 0 holds the invoice ID used as the Fatture primary key.
        For CurrPos As Integer = 0 To bmTblMain.Count - 1
            If DataGridFatture.IsSelected(CurrPos) Then
                currDocID = CInt(DataGridFatture.Item(CurrPos, 0))
            Else
                Continue For
            End If

            'we try to find the current selected row using currDocID
            drM = DsFatture1.Fatture.Rows.Find(currDocID)

            ' drM is the form-level current-row field that CreaPDFAndMail also sets; a selected ID
            ' with no matching Fatture row is skipped silently.
            If IsNothing(drM) Then Continue For

            'check if there are sped adress informations inserted
            RowInsert = TblIndirizzi.NewRow
            With RowInsert
                ' The customer number comes from grid column 6, not from drM, so it matches what
                ' the grid shows for that row.
                .Item("CliForID") = DataGridFatture.Item(CurrPos, 6)
                ' Shipping columns are copied only when SpedNome is non-null and non-empty;
                ' otherwise the row carries just CliForID and every Sped column stays DBNull.
                If drM("SpedNome") IsNot DBNull.Value AndAlso CStr(drM("SpedNome")) > "" Then
                    .Item("SpedNome") = drM("SpedNome")
                    .Item("SpedInd") = drM("SpedInd")
                    .Item("SpedLoc") = drM("SpedLOc")
                    .Item("SpedCap") = drM("SpedCap")
                    .Item("SpedProv") = drM("SpedProv")
                    .Item("SpedNaz") = drM("SpedNaz")
                    .Item("SpedTel") = drM("SpedTel")
                    .Item("SpedEmail") = drM("SpedEmail")
                End If
            End With

            ' A second invoice of the same customer breaks the CliForID primary key and throws;
            ' the message explains this and the row is left out, while the loop goes on with the
            ' next selection.
            Try
                TblIndirizzi.Rows.Add(RowInsert)
            Catch ex As Exception
                MsgBox("Kunde Nr. " & CStr(RowInsert("CliForID")) & " bereits in der Liste:" & vbCrLf & "Es können nicht mehrere Adressen desselben Kunden gedruckt werden!")
            End Try
        Next

        ' The address form opens only if at least one row made it in; with no selection, or only
        ' unmatched or duplicate rows, the user is told to select documents.
        If TblIndirizzi.Rows.Count > 0 Then
            Dim indirizzi As ClientiFornitori.CliForStampa
            indirizzi = New ClientiFornitori.CliForStampa("Elriren")
            indirizzi.CliForCaption = ""
            indirizzi.CliForTyp = "Clienti"
            indirizzi.CliForDescrizione = ""
            ' NumColli is set only for a numeric entry, so an empty or non-numeric txbColli leaves
            ' the address form's own value unchanged.
            If Me.txbColli.Text <> "" AndAlso IsNumeric(Me.txbColli.Text) Then
                indirizzi.NumColli = CInt(Me.txbColli.Text)
            End If
            indirizzi.CallingInsegna = Me.CurrInsegna
            indirizzi.TblIndirizzi = TblIndirizzi
            indirizzi.Show()
        Else
            MessageBox.Show("bitte ein oder mehere Dokumente wählen(clicke links auf den Dokumentkopf)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    ''' <summary>
    ''' Collects the IDs of the selected invoices into a DocID/Listino table and hands it to
    ''' StampaEtichette.StampaEtiForm with document type "Fatture"; nothing opens when no row is
    ''' selected.
    ''' </summary>
    Private Sub StampaEtichette()

        'richiamo una vista indirizzi di spedozione per modificare o stampare
        'definisce tabella gestione indirizzi di spedizione
        Dim TblDocumenti As DataTable
        Dim RowInsert As DataRow

        TblDocumenti = New DataTable()
        TblDocumenti.Columns.Add("DocID", GetType(System.Int32))
        TblDocumenti.Columns.Add("Listino", GetType(System.String))
        TblDocumenti.PrimaryKey = New DataColumn() {TblDocumenti.Columns("DocID")}

        For CurrPos As Integer = 0 To bmTblMain.Count - 1
            If Me.DataGridFatture.IsSelected(CurrPos) Then
                RowInsert = TblDocumenti.NewRow
                RowInsert.Item("DocID") = DataGridFatture.Item(CurrPos, 0)
                ' Listino is always filled with an empty string for invoices.
                RowInsert.Item("Listino") = ""
                TblDocumenti.Rows.Add(RowInsert)
            End If
        Next

        If TblDocumenti.Rows.Count > 0 Then

            Dim StmpEtich As StampaEtichette.StampaEtiForm
            StmpEtich = New StampaEtichette.StampaEtiForm() With {.DocumentoTipo = "Fatture", .TblDocumenti = TblDocumenti}
            StmpEtich.Show()

        End If

    End Sub

    ''' <summary>
    ''' Ends the pending edit on the Fatture binding, saves the table through daFatture, then
    ''' restores the grid selection to SavePosition.
    ''' </summary>
    Private Sub SaveDatiTrasporto(SavePosition As Integer)
        ' The TotFattura expression column is taken out for the duration of the update and
        ' re-added in Finally with TotFatturaExpression, so it is restored even if Update throws.
        Me.DsFatture1.Fatture.Columns.Remove("TotFattura")
        Try
            Me.BindingContext(DsFatture1, "Fatture").EndCurrentEdit()
            'let's save the changes about trasporto
            Me.daFatture.Update(Me.DsFatture1.Fatture)
        Finally
            Me.DsFatture1.Fatture.Columns.Add("TotFattura", GetType(System.Decimal), Me.TotFatturaExpression)
        End Try

        ' Re-enables the grid's scroll bars after the update.
        SetScrollBarEnable(Me.DataGridFatture)
        ' Moving the current cell to row 0 first and then to SavePosition brings the grid back to
        ' the saved row after the save; Select then highlights that row as well.
        Me.DataGridFatture.CurrentCell = New DataGridCell(0, 0)
        Me.DataGridFatture.CurrentCell = New DataGridCell(SavePosition, 0)
        Me.DataGridFatture.Select(SavePosition)
    End Sub

    ''' <summary>
    ''' Mode "Preview" opens a non-modal preview and "Print" shows the printer dialog; any other
    ''' value only collects the selection and shows neither.
    ''' </summary>
    Private Sub StampaFatture(Mode As String)


        Dim RowPos As Int32
        Dim currDocPos As Integer
        Dim HasPrint As Boolean

        'save the current row position to restore it after update of Trasp row
        RowPos = Me.bmTblMain.Position

        ' DocPosition is form-level state holding grid positions; it is rebuilt here on each call
        ' and overwritten again by CreaPDFAndMail.
        Me.DocPosition.Clear()
        For currDocPos = 0 To Me.bmTblMain.Count - 1
            If Me.DataGridFatture.IsSelected(currDocPos) Then
                Me.DocPosition.Add(currDocPos)
            End If
        Next

        ' With nothing selected but a current row present, that row is selected and used, so a
        ' simple click on a row is enough to print it.
        If Me.DocPosition.Count = 0 And Me.DataGridFatture.CurrentRowIndex > -1 Then
            'let's substitute a DataGridFatture.IsSelected()
            currDocPos = Me.DataGridFatture.CurrentRowIndex
            Me.DataGridFatture.Select(currDocPos)
            Me.DocPosition.Add(currDocPos)
        End If

        If Me.DocPosition.Count > 0 Then

            HasPrint = False
            ' Only a warning: printing goes on with whatever paper size is set, and in
            ' direct-invoice mode the check is skipped.
            If Me.PrintDoc.DefaultPageSettings.PaperSize.Kind <> Printing.PaperKind.A4 AndAlso Me.isFattDiretta = False Then
                'bug when print A5 because it use the default porinter without consider the settings (margin?) of the default printer settings assigned to the programm.
                'Perche e impostato a A4 per le fatture rispetto al valore anteriore che era A5
                'But it works without any change...
                MsgBox("Standard Papierformat wurde geändert!" & vbCrLf &
                       "Aktuelle Einstellung:  """ & Me.PrintDoc.DefaultPageSettings.PaperSize.Kind.ToString & """")
            End If

            ' Showing the preview counts as printed, so transport data is saved even if the user
            ' closes the preview without printing.
            If Mode = "Preview" Then
                Dim objPreview As PrintPreviewDialog = New PrintPreviewDialog
                MonoCompat.PreviewController.Release(PrintDoc)
                objPreview.Document = PrintDoc
                objPreview.Size = New Point(768, 1024)
                objPreview.Show()

                HasPrint = True
                'createpdf
                If CBool(Cfg.ReadCfg("FattCreatePDFonSave")) AndAlso DocPosition.Count = 1 Then
                    CreaPDFAndMail(SkipEmailPDF:=True, NotifyCreaPdf:=False)
                End If
            End If

            If Mode = "Print" Then
                'set the print range and query the user for printer settings
                Me.PrintDoc.PrinterSettings.Copies = Convert.ToInt16(Me.NumericNbrOfCopies.Value)

                Me.PrintDialog1.Document = Me.PrintDoc
                Me.PrintDialog1.PrinterSettings = Me.PrintDoc.PrinterSettings
                ' A configured default invoice printer replaces the printer preselected in the
                ' dialog; an empty FattDefPrinterName keeps the current one.
                If FattDefPrinterName <> "" Then
                    Me.PrintDialog1.PrinterSettings.PrinterName = Me.FattDefPrinterName
                End If

                If Me.PrintDialog1.ShowDialog() = DialogResult.OK Then
                    Dim prn As Config.Printing = New Config.Printing
                    ' HasPrint takes the printing helper's result, so a cancelled dialog or a
                    ' failed print skips both the PDF and the save.
                    HasPrint = prn.PrintIncludeUnprintableBorders(PrintDoc, VarCulture)

                    'createpdf
                    If CBool(Cfg.ReadCfg("FattCreatePDFonSave")) AndAlso DocPosition.Count = 1 Then
                        CreaPDFAndMail(SkipEmailPDF:=True, NotifyCreaPdf:=False)
                    End If
                End If
            End If

            ' RowPos was captured before the selection was changed, so the grid returns to the row
            ' the user was on.
            If HasPrint Then
                'let's save the changes about trasporto
                SaveDatiTrasporto(RowPos)
            End If

        Else
            MessageBox.Show("bitte ein oder mehere Dokumente wählen(clicke links auf den Dokumentkopf)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Me.DataGridFatture.Focus()

    End Sub

    ''' <summary>
    ''' Produces one PDF per selected grid row through StampaPDF and, if enabled, opens the email
    ''' form with that PDF; NotifyCreaPdf counts the PDFs saved without an email.
    ''' </summary>
    Private Sub CreaPDFAndMail(SkipEmailPDF As Boolean, NotifyCreaPdf As Boolean)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim currFattDocPos As ArrayList
        Dim currDocPos As Integer
        Dim msgBoxPdfCaption() As String = {"", "PDF Ausagbe"}
        currFattDocPos = New ArrayList()
        For currDocPos = 0 To Me.bmTblMain.Count - 1
            If Me.DataGridFatture.IsSelected(currDocPos) Then
                currFattDocPos.Add(currDocPos)
            End If
        Next
        ' Each document is handled on its own: DocPosition is reset to that single position and
        ' bmTblMain is moved to it, so PrintDoc renders only that invoice.
        For Each currFattDocPos_Elem As Integer In currFattDocPos
            'save the current row position to restore it after end of PDF creation row
            Dim RowPos = Me.bmTblMain.Position
            Me.DocPosition.Clear()
            Me.DocPosition.Add(currFattDocPos_Elem)
            If Me.DocPosition.Count = 1 Then

                currDocPos = 0
                'ATTENTION: in this point there is a change of printing order: print by rowpos intead of docPosition array order
                Me.bmTblMain.Position = CInt(Me.DocPosition.Item(currDocPos))

                'record that generate the print preview
                drM = CType(Me.bmTblMain.Current, DataRowView).Row
                ' An invalid row ends the whole method, so the selected rows after it get no PDF
                ' either.
                If drM Is Nothing Then
                    Dim msgPDFBugFattDir As String

                    msgPDFBugFattDir = "PrintDoc_PDF: DocPosition returns an invalid Fatture row! Exiting ..."

                    If Me.isFattDiretta Then
                        Me.msgAvvisoFattDiretta.Add("! " & msgPDFBugFattDir)
                        Me.msgBloccoFattDiretta.Add("! " & msgPDFBugFattDir)
                    Else
                        MessageBox.Show(msgPDFBugFattDir, "PrintDoc_PDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    Exit Sub
                End If

                'Destinazione Diversa define the customer to call
                Dim currCliID As Integer
                Dim RagioneSoc As String
                Dim currEmailDitta As String

                currCliID = CInt(drM("CliID"))
                RagioneSoc = ""
                currEmailDitta = ""

                ' A non-zero PoolCliID replaces CliID, so the customer data, email and file name
                ' come from the pool customer.
                If drM("PoolCliID") IsNot DBNull.Value AndAlso drM("PoolCliID") <> 0 Then
                    currCliID = CInt(drM("PoolCliID"))
                End If
                ' Reloads Clienti with just this customer through the select command's first
                ' parameter and reads its first row.
                Me.SqlSelectCommand1.Parameters.Item(0).Value = currCliID
                Me.DsFatture1.Clienti.Clear()
                Me.daClienti.Fill(Me.DsFatture1.Clienti)
                drCli = Me.DsFatture1.Clienti.Rows.Item(0)

                Dim Intestazione As String = ""
                If drCli("Intestazione") IsNot DBNull.Value Then
                    Intestazione = CStr(drCli("Intestazione"))
                End If
                RagioneSoc = CStr(drCli("RagioneSoc"))

                ' A missing Lingua falls back to "Deu", which then selects the German description
                ' and the "_KN" suffix below.
                If drCli("Lingua") IsNot DBNull.Value Then
                    Me.CliForLingua = CStr(drCli("Lingua"))
                Else
                    Me.CliForLingua = "Deu"
                End If

                If drCli("EmailDitta") IsNot DBNull.Value AndAlso CStr(drCli("EmailDitta")) <> "" Then
                    currEmailDitta = CStr(drCli("EmailDitta"))
                End If

                'variabili record principale
                Dim currCauPartiID As String
                Dim currDocID As Integer
                Dim currDocDate As Date
                Dim currDocNumero As String

                currCauPartiID = CStr(drM("CauPartiID"))
                currDocID = CInt(drM("ID"))
                currDocDate = CDate(drM("Data"))
                currDocNumero = ""
                If drM("Numero") IsNot DBNull.Value Then
                    currDocNumero = CStr(drM("Numero"))
                End If

                'code to determine the current pdf file name

                Dim PdfFattDir As String = ""
                Dim PdfFattFile As String = ""


                Dim PdfTypeCod As String = "FAT"
                Dim PdfDocNum As String = CStr(currDocID)
                Dim FattPdfName() As String = {PdfTypeCod, ""}


                'Tab Causali Partite
                Dim PDFRowCauPartID As String = currCauPartiID
                ' A negative total is treated as a credit note and looked up under the fixed
                ' causal key "TXTFATACR" instead of the invoice's own CauPartiID.
                If CDec(drM("TotFattura")) < 0 Then
                    PDFRowCauPartID = "TXTFATACR"
                End If
                Dim drCausPart As DataRow = Me.DsFatture1.TabCauParti.FindByID(PDFRowCauPartID)
                If drCausPart IsNot Nothing Then
                    ' The caption comes from the column "Cau" plus the language code, for example
                    ' "CauIta"; the full caption goes into the email subject and only its first
                    ' word goes into the file name.
                    PdfTypeCod = CStr(drCausPart("Cau" & Me.CliForLingua))

                    Dim PdfTypeCodArray() As String = PdfTypeCod.Split(CChar(" "))
                    ' Without a matching causal row, PdfTypeCod and the file prefix both stay
                    ' "FAT".
                    FattPdfName(0) = PdfTypeCodArray(0) 'ssolo RE Ris Acc o sim
                End If


                Dim FattPdfDescrizione As String = ""
                ' Languages other than Ita, Deu, Esp and Fra get the English wording.
                Select Case Me.CliForLingua
                    Case "Ita"
                        FattPdfDescrizione = PdfTypeCod & " del " & currDocDate.ToShortDateString & " n. " & currDocNumero
                    Case "Deu"
                        FattPdfDescrizione = PdfTypeCod & " vom " & currDocDate.ToShortDateString & " Nr. " & currDocNumero
                    Case "Esp"
                        FattPdfDescrizione = PdfTypeCod & " del " & currDocDate.ToShortDateString & " n. " & currDocNumero
                    Case "Fra"
                        FattPdfDescrizione = PdfTypeCod & " du " & currDocDate.ToShortDateString & " n. " & currDocNumero
                    Case Else
                        FattPdfDescrizione = PdfTypeCod & " on " & currDocDate.ToShortDateString & " no. " & currDocNumero
                End Select

                Select Case Me.CliForLingua
                    Case "Ita"
                        FattPdfName(1) = "_NC"
                    Case "Deu"
                        FattPdfName(1) = "_KN"
                    Case Else
                        FattPdfName(1) = "_CN"
                End Select

                ' The subfolder follows the program culture VarCulture, not the customer language.
                Select Case VarCulture
                    Case "Ita"
                        PdfFattDir = "PDF_fatture"
                    Case Else : PdfFattDir = "PDF_Rechnungen"
                End Select

                ' The invoice number is used only when present and the causal is not "FATPRO";
                ' otherwise the record ID stays in the name.
                If currCauPartiID <> "FATPRO" And currDocNumero <> "" Then
                    PdfDocNum = currDocNumero
                End If

                ' Month and day are not zero-padded; with prefix X, month 3, day 5, number 17,
                ' language Deu and customer 42 the name becomes X_<year>-3-5_#17_KN42.pdf.
                Dim pdfData = currDocDate.Year.ToString & "-" & currDocDate.Month.ToString & "-" & currDocDate.Day.ToString
                PdfFattFile = FattPdfName(0) & "_" & pdfData & "_#" & PdfDocNum & FattPdfName(1) & currCliID & ".pdf"
                'Path.combine for a valid file path
                Dim PathCombineArray() As String = {Me.PdfRootDirectory & "\" & PdfFattDir, PdfFattFile}

                Dim pdfFilePhat As String = Path.Combine(Me.PdfRootDirectory & "\" & PdfFattDir, PdfFattFile)

                Try
                    ' The target folder is created on demand, and a failure here is reported by
                    ' the Catch below like a conversion failure.
                    If Not Directory.Exists(PathCombineArray(0)) Then
                        Directory.CreateDirectory(PathCombineArray(0))
                    End If

                    If Me.StampaPDF(pdfFilePhat, Me.PrintDoc) Then
                        'createpdf
                        If Me.IsPdfEmailActive And Not SkipEmailPDF Then
                            If currEmailDitta <> "" Then
                                Dim frmMail As EmailPdfDoc.EmailTextForm = New EmailPdfDoc.EmailTextForm("Elriren")
                                'DocTrasporto
                                frmMail.CauPartiID = currCauPartiID
                                frmMail.DocID = currDocID
                                frmMail.DocInsegna = Me.CurrInsegna
                                'destinatario
                                frmMail.CliForTable = "Clienti"
                                frmMail.CliForID = currCliID
                                'pdf
                                frmMail.Subject = FattPdfDescrizione
                                frmMail.PdfFileName = PathCombineArray(1)
                                frmMail.PdfFilePath = PathCombineArray(0) & "\" & PathCombineArray(1)
                                frmMail.ShowDialog()
                            Else
                                msgBoxPdfCaption(0) = RagioneSoc & ": ungültige oder fehlende Emailadresse!"
                                If Me.isFattDiretta Then
                                    Me.msgAvvisoFattDiretta.Add("! " & msgBoxPdfCaption(1) & " " & msgBoxPdfCaption(0))
                                    Me.msgBloccoFattDiretta.Add("! " & msgBoxPdfCaption(1) & " " & msgBoxPdfCaption(0))
                                Else
                                    MessageBox.Show(msgBoxPdfCaption(0), msgBoxPdfCaption(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            End If
                        Else
                            ' Reached when email is off or skipped; in normal mode the
                            ' confirmation is shown only if the email step was wanted but is
                            ' turned off in the settings.
                            msgBoxPdfCaption(0) = PathCombineArray(1) & " in " & PathCombineArray(0) & " gespeichert!"
                            If Me.isFattDiretta Then
                                Me.msgAvvisoFattDiretta.Add("> " & msgBoxPdfCaption(0))
                            Else
                                If Not SkipEmailPDF AndAlso Not Me.IsPdfEmailActive Then
                                    msgBoxPdfCaption(0) &= vbCrLf & "Email wurde wegen einer Einstellung nicht gesendet. Siehe ""nach der Erstellung,  PDF Dokument als Anhang in Email versenden"" im Programm Email Texte."
                                    MessageBox.Show(msgBoxPdfCaption(0), msgBoxPdfCaption(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If
                            ' Counted only on this path, so a PDF sent by email is not added to
                            ' NotifyCreaPdfCount.
                            If NotifyCreaPdf Then
                                Me.NotifyCreaPdfCount += 1
                            End If
                        End If
                    End If

                Catch ex As Exception
                    msgBoxPdfCaption(0) = "PDF Datei konnte im Pfad """ & PathCombineArray(0) & """ nicht erstellt werden:" & vbCrLf & ex.Message
                    If Me.isFattDiretta Then
                        Me.msgAvvisoFattDiretta.Add("! " & msgBoxPdfCaption(1) & " " & msgBoxPdfCaption(0))
                        Me.msgBloccoFattDiretta.Add("! " & msgBoxPdfCaption(1) & " " & msgBoxPdfCaption(0))
                    Else
                        MessageBox.Show(msgBoxPdfCaption(0), msgBoxPdfCaption(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns True only when PDFCreator passed the version and printer checks and the printed job
    ''' was converted to PdfFullPath without error.
    ''' </summary>
    Private Function StampaPDF(PdfFullPath As String, StampaDoc As System.Drawing.Printing.PrintDocument) As Boolean
        Dim EsitoPrint As Boolean

        'codice da inserire dentro al "Sub Stampa" indicare nel help
        'for the documentation check the Imports PDFCreatorCoM project reference
        'http://www.powerbasic.com/support/pbforums/showthread.php?t=15729
        'http://www.pdfforge.org/products/pdfcreator/docs/350
        'http://www.pdfforge.org/node/640

        Dim PDFCreatorCurrProp() As String
        Dim MsgPdfCrea() As String

        EsitoPrint = False

        ' Index 0 is compared with the required version, index 1 with the required printer name,
        ' and index 2 is the version shown to the user.
        PDFCreatorCurrProp = Me.Cfg.GetPDFCreatorProperties()
        MsgPdfCrea = {"Check PDFCreator", "", "", "", ""}

        'se la chiave principale è vuota sostituisco dell'ultima versione installata
        If PDFCreatorCurrProp(2) = "" AndAlso PDFCreatorCurrProp(0) <> "" Then
            PDFCreatorCurrProp(2) = PDFCreatorCurrProp(0)
        End If

        'uninstall a PDFCreator version and install the one requested with printname = PdFCreator
        Select Case VarCulture
            Case "Ita" : MsgPdfCrea(1) = "Versione attuale di PDFCreator =" & PDFCreatorCurrProp(2) & ", versione richiesta = " & Me.PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PDFCreatorCurrProp(2) <> "" Then
                    MsgPdfCrea(1) &= "Disinstalla prima PDFCreator versione " & PDFCreatorCurrProp(2) & vbCrLf & vbCrLf
                End If
                MsgPdfCrea(1) &= "Installare la versione richiesta da ""www.vendor.example"" sezione Download. Per informazioni piú dettagliate, utilizza l'aiuto con la parola chiave ""PDFCreator""."
                MsgPdfCrea(2) = "Nome stampante richiesto per PDFCreator = " & Me.PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Rinomina il nome stampante di PDFCreator."
                MsgPdfCrea(3) = "Non è stato possibile convertire il file di stampa in PDF."
                MsgPdfCrea(4) = "Errore nella creazione del file PDF: "
            Case Else
                MsgPdfCrea(1) = "Aktuelle PDFCreator Version =" & PDFCreatorCurrProp(2) & ", benötigte Version = " & Me.PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PDFCreatorCurrProp(2) <> "" Then MsgPdfCrea(1) &= "Deinstallieren Sie zuerst PDFCreator Version " & PDFCreatorCurrProp(2) & vbCrLf & vbCrLf
                MsgPdfCrea(1) &= "Installieren Sie die benötigte Version von ""www.vendor.example"" Abschnitt Download. Genauere Infos zur Installation finden Sie in der Hilfe unter dem Schlagwort ""PDFCreator""."
                MsgPdfCrea(2) = "Erforderter Druckername für PDFCreator = " & Me.PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Versuchen Sie den PDFCreator Druckername umzubenennen (Start -> Geräte und Drucker)."
                MsgPdfCrea(3) = "Die Druckdatei konnte nicht in PDF konvertiert werden."
                MsgPdfCrea(4) = "Fehler in der Erstellung der PDF Datei: "
        End Select

        ' In direct-invoice mode the texts go into message lists, so line breaks are replaced with
        ' spaces to keep each entry on one line.
        If Me.isFattDiretta Then
            MsgPdfCrea(1) = MsgPdfCrea(1).Replace(vbCrLf, " ")
            MsgPdfCrea(2) = MsgPdfCrea(2).Replace(vbCrLf, " ")
        End If

        ' The version is checked before the printer name, so only the first failing check is
        ' reported; both return False without printing.
        If PDFCreatorCurrProp(0) <> Me.PdfCreaRequiredVersion Then
            'version check
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("! " & MsgPdfCrea(0) & ": " & MsgPdfCrea(1))
                Me.msgBloccoFattDiretta.Add("! " & MsgPdfCrea(0) & ": " & MsgPdfCrea(1))
            Else
                MessageBox.Show(MsgPdfCrea(1), MsgPdfCrea(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Function
        ElseIf PDFCreatorCurrProp(1) <> Me.PdfCreaRequiredPrinterName Then
            'printname check
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("! " & MsgPdfCrea(0) & ": " & MsgPdfCrea(2))
                Me.msgBloccoFattDiretta.Add("! " & MsgPdfCrea(0) & ": " & MsgPdfCrea(2))
            Else
                MessageBox.Show(MsgPdfCrea(2), MsgPdfCrea(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Function
        End If

        'delete existed file if exists
        If System.IO.File.Exists(PdfFullPath) Then
            File.Delete(PdfFullPath)
        End If

        'set a delay in order to allow PDFCreator to do all jobs in the previous steps
        Dim TimerDifference As TimeSpan = Now.Subtract(Me.LastPdfCreaTime)
        Dim CurGapMilliSec As Double = TimerDifference.TotalMilliseconds
        If CurGapMilliSec < Me.PdfCreaRequiredMillisec Then
            Threading.Thread.Sleep(CInt(PdfCreaRequiredMillisec - CurGapMilliSec))
        End If
        Me.LastPdfCreaTime = DateTime.Now


        'creating PDF
        Dim pdfJobSubQueue As JobQueue
        Dim pdfj As Object
        Dim pdfErrMsg As String
        ' Printer name and copies are saved here and restored in Finally, because the document's
        ' settings are changed to print to PDFCreator.
        Dim prevPrinterName As String = StampaDoc.PrinterSettings.PrinterName
        Dim prevCopies As Short = StampaDoc.PrinterSettings.Copies

        pdfJobSubQueue = New JobQueue()
        pdfErrMsg = ""

        Try

            pdfJobSubQueue.Initialize()
            ' These settings are restored on the passed document before return.
            StampaDoc.PrinterSettings.Copies = 1
            StampaDoc.PrinterSettings.PrinterName = "PDFCreator"
            MonoCompat.PreviewController.Release(StampaDoc)
            StampaDoc.Print()

            ' If no job reaches the queue in time, the printer-name message is reported and Exit
            ' Try goes straight to Finally.
            If Not pdfJobSubQueue.WaitForJob(10) Then
                pdfErrMsg = MsgPdfCrea(2)
                Exit Try
            End If

            pdfj = pdfJobSubQueue.NextJob
            pdfj.SetProfileByGuidOrName("DefaultGuid")
            ' The job is converted with the named default profile straight to the target path.
            pdfj.ConvertTo(PdfFullPath)

            ' An unfinished or failed conversion is reported as an error even though no exception
            ' was thrown.
            If Not pdfj.IsFinished Or Not pdfj.IsSuccessful Then
                pdfErrMsg = MsgPdfCrea(3)
            End If

        Catch ex As Exception
            pdfErrMsg = MsgPdfCrea(4) & ex.Message
        Finally
            ' The COM queue is released on every path, including early exits and exceptions.
            pdfJobSubQueue.ReleaseCom()
            StampaDoc.PrinterSettings.PrinterName = prevPrinterName
            StampaDoc.PrinterSettings.Copies = prevCopies
            ' True only when the job was printed and converted without error; a timeout or a
            ' failed conversion returns False.
            EsitoPrint = (pdfErrMsg = "")
        End Try

        ' Every error path ends here, reported once as a message box or, in direct-invoice mode,
        ' in both message lists.
        If pdfErrMsg <> "" Then
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("! " & MsgPdfCrea(0) & ": " & pdfErrMsg)
                Me.msgBloccoFattDiretta.Add("! " & MsgPdfCrea(0) & ": " & pdfErrMsg)
            Else
                MessageBox.Show(pdfErrMsg, MsgPdfCrea(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        Return EsitoPrint

    End Function

    ''' <summary>
    ''' Enables every direct VScrollBar or HScrollBar child of the control; deeper nested controls
    ''' are not searched.
    ''' </summary>
    Private Sub SetScrollBarEnable(aControl As Control)
        For Each CtlControl As Control In aControl.Controls
            If CtlControl.GetType() Is GetType(VScrollBar) Or CtlControl.GetType() Is GetType(HScrollBar) Then
                CtlControl.Enabled = True
            End If
        Next CtlControl
    End Sub
    Private Sub ContextMenu_Popup(sender As Object, e As EventArgs) Handles ContextMenuFatture.Popup
        ' The menu is rebuilt on each popup, so clearing it first keeps the two entries from being
        ' added again.
        ContextMenuFatture.MenuItems.Clear()
        ContextMenuFatture.MenuItems.Add(New MenuItem("Rechnungen Druckvorschau", New EventHandler(Sub() StampaFatturePreview())))
        ContextMenuFatture.MenuItems.Add(New MenuItem("Rechnung drucken", New EventHandler(Sub() StampaFatturePrint())))
    End Sub

#Region " Costants"
    Private Const FE_TolleranzaPrezzoTotale As Decimal = 0.0099D
#End Region

    ''' <summary>
    ''' Grid column that replaces cell editing with row selection: instead of starting an edit it
    ''' moves the highlight to the clicked row.
    ''' </summary>
    Public Class DataGridNoActiveCellColumn
        Inherits DataGridTextBoxColumn

        ''' <summary>
        ''' Row selected on the last edit; it starts at 0, so the first click also unselects row 0.
        ''' </summary>
        Private SelectedRow As Int32

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The base Edit is never called, so no edit control appears and the cell stays read-only
        ''' to the user.
        ''' </summary>
        Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

            'restore the unselcted original state of row
            If Me.SelectedRow > -1 And Me.SelectedRow < source.List.Count + 1 Then
                Me.DataGridTableStyle.DataGrid.UnSelect(Me.SelectedRow)
            End If

            'and then select the current row
            Me.SelectedRow = rowNum
            Me.DataGridTableStyle.DataGrid.Select(Me.SelectedRow)

        End Sub
    End Class

End Class
