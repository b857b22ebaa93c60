' Exports the form's price table to Word and drives the price-sheet and price-list printing,
' preview and page-setup buttons, plus the export-format radio buttons. WordExport works through
' the WordApp, WordDoc and WordRange fields: it writes a logo and title only when it starts Word
' itself, then pastes a photo, then adds the price table. The table goes in either as a native
' Word table (ExportPrezziToWordTable, which has WordTabPrezzi fill the cells) or as a rendered
' bitmap pasted through the clipboard. After each insertion WordRange is collapsed to its end, so
' content is appended in order. butWord_Click decides whether those three fields survive for a
' further export into the same document, and it reports Word failures in German or Italian
' according to VarCulture.
Imports System.Collections
Imports Microsoft.Office.Interop
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

#Region " Variables Declaration "

    ' Word objects

    ' Word Culture

#End Region

#Region " Word Export Function "


    ''' <summary>
    ''' Fills a Word table already sized by ExportPrezziToWordTable: row 1 holds the captions and
    ''' data row N goes to Word row N+2, because Word cells are 1-based and the header takes row 1.
    ''' Each ArrCol entry is an Integer array whose element 0 is the TblPrezzi column index. For
    ''' example, data row 0 at ArrCol position 3 lands in Cell(2, 4). The function returns True in
    ''' every case; with no rows it writes nothing, not even captions.
    ''' </summary>
    Private Function WordTabPrezzi(ByRef WordTable As Word.Table, ByVal ArrCol As ArrayList) As Boolean
        Dim PAlignment As Word.WdParagraphAlignment
        Dim Col() As Integer
        Dim Row, Colonna As Integer

        If TblPrezzi.Rows.Count > 0 Then

            ' In the all-models layout the first two ArrCol positions are text columns (left
            ' aligned) and the rest are prices. In the single-model layout only position 0 is
            ' text.
            If TblPInfo.AllModelli = True Then

                '*****************************************************************
                '*  Stampa della tabella Prezzi per Tutti i modelli quindi apprezzi 
                '  differenziati per modello !
                '******************************************************************

                ' scrive la prima riga (titolo colonne)
                For Colonna = 0 To ArrCol.Count - 1
                    Col = CType(ArrCol.Item(Colonna), Integer())
                    If Colonna > 1 Then
                        PAlignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                    Else
                        PAlignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                    End If
                    WordTable.Cell(1, Colonna + 1).Range.Text = TblPrezzi.Columns(Col(0)).Caption
                    WordTable.Cell(1, Colonna + 1).Range.ParagraphFormat.Alignment = PAlignment
                Next

                ' ciclo per il resto
                For Row = 0 To TblPrezzi.Rows.Count - 1
                    For Colonna = 0 To ArrCol.Count - 1
                        Col = CType(ArrCol.Item(Colonna), Integer())
                        Dim StrCella As String = ""
                        If Colonna > 1 Then
                            ' A price cell stays empty when the value is DBNull or zero. Otherwise
                            ' it is formatted with FormatPrezziTot in LocCultureInfo and right
                            ' aligned.
                            If TblPrezzi.Rows(Row).Item(Col(0)) IsNot DBNull.Value Then
                                If CType(TblPrezzi.Rows(Row).Item(Col(0)), Decimal) <> 0 Then
                                    StrCella = CType(TblPrezzi.Rows(Row).Item(Col(0)), Decimal).ToString(FormatPrezziTot, LocCultureInfo)
                                    PAlignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                                End If
                            End If
                        Else
                            ' Text columns are written with ToString as they are, so a DBNull
                            ' value here yields an empty string.
                            StrCella = TblPrezzi.Rows(Row).Item(Col(0)).ToString
                            PAlignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                        End If
                        WordTable.Cell(Row + 2, Colonna + 1).Range.Text = StrCella
                        WordTable.Cell(Row + 2, Colonna + 1).Range.ParagraphFormat.Alignment = PAlignment
                    Next
                Next
            Else

                '*****************************************************************
                '*  Stampa della tabella Prezzi per Modello (Dimensione)
                '*****************************************************************

                ' scrive la prima riga (titolo colonne)
                For Colonna = 0 To ArrCol.Count - 1
                    Col = CType(ArrCol.Item(Colonna), Integer())
                    If Colonna > 0 Then
                        PAlignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                    Else
                        PAlignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                    End If
                    WordTable.Cell(1, Colonna + 1).Range.Text = TblPrezzi.Columns(Col(0)).Caption
                    ' Only the single-model layout sets bold on the header row; the all-models
                    ' header keeps the table font.
                    WordTable.Cell(1, Colonna + 1).Range.Font.Bold = True
                    WordTable.Cell(1, Colonna + 1).Range.ParagraphFormat.Alignment = PAlignment
                Next

                ' ciclo per il resto
                For Row = 0 To TblPrezzi.Rows.Count - 1
                    For Colonna = 0 To ArrCol.Count - 1
                        Col = CType(ArrCol.Item(Colonna), Integer())
                        Dim StrCella As String = ""
                        If Colonna > 0 Then
                            If TblPrezzi.Rows(Row).Item(Col(0)) IsNot DBNull.Value Then
                                If CType(TblPrezzi.Rows(Row).Item(Col(0)), Decimal) <> 0 Then
                                    StrCella = CType(TblPrezzi.Rows(Row).Item(Col(0)), Decimal).ToString(FormatPrezziTot, LocCultureInfo)
                                    PAlignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                                End If
                            End If
                        Else
                            StrCella = TblPrezzi.Rows(Row).Item(Col(0)).ToString
                            ' For inch measures the whole label is lowercased and " inch" becomes
                            ' a double-quote character, e.g. "12 Inch" becomes 12".
                            If FieldMis = "MisInch" Then
                                StrCella = StrCella.ToLower.Replace(" inch", Chr(34))
                            End If
                            PAlignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                        End If
                        WordTable.Cell(Row + 2, Colonna + 1).Range.Text = StrCella
                        WordTable.Cell(Row + 2, Colonna + 1).Range.ParagraphFormat.Alignment = PAlignment
                    Next
                Next
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Appends one offer block to the Word document. It reuses an existing Word instance when the
    ''' fields were kept from a previous click, and it starts Word with a blank document only when
    ''' WordApp is Nothing. ApriWord records that this call started Word, which is the only case
    ''' that gets the logo and title heading.
    ''' </summary>
    Private Sub WordExport()
        Dim ApriWord As Boolean = False
        Dim bmFoto As Bitmap
        Dim bmFullImg As Boolean
        Dim FontFamilyStr, TabPrezOptions As String
        Dim OptionHash As Hashtable
        Dim IdxLastPara As Integer

        If WordApp Is Nothing Then
            WordApp = New Word.Application
            ApriWord = True
            If WordApp Is Nothing Then
                MsgBox("ERROR: Word couldn't be started!")
                System.Environment.ExitCode = 0
                Exit Sub
            End If
            WordApp.Visible = True
            WordApp.Documents.Add()
        End If

        If WordDoc Is Nothing Then
            ' Binds to whichever document is active at this moment; later calls keep using this
            ' one until butWord_Click clears the field.
            WordDoc = WordApp.ActiveDocument
        End If

        ' Crea Variabile Word Range
        If WordRange Is Nothing Then
            ' An empty range at position 0, so the first insertions of a new document go at its
            ' start.
            WordRange = WordDoc.Range(0, 0)
        End If

        ' Carica il Testo Intestazione se un nuovo Documento 
        If ApriWord = True Then

            ' Inserisce il Logo
            bmFoto = BitmapHeader()
            If bmFoto IsNot Nothing Then
                ' The clipboard receives a new Bitmap built from a GDI handle of bmFoto, so bmFoto
                ' can be disposed before Paste. The False argument means the data is not kept on
                ' the clipboard after the application exits.
                Clipboard.SetDataObject(Bitmap.FromHbitmap(bmFoto.GetHbitmap), False)
                bmFoto.Dispose()
                WordRange.Paste()
                ' Posiziona range dopo il logo
                WordRange.SetRange(WordRange.End, WordRange.End)
                ' Inserisce l'oggetto offerta 
                WordRange.InsertParagraphAfter()
                ' Two paragraph marks leave a blank line after the logo; collapsing to End then
                ' puts the next text after them.
                WordRange.InsertParagraphAfter()
                ' Posiziona range dopo la linea di testo dell'oggetto
                WordRange.SetRange(WordRange.End, WordRange.End)
            End If

            ' The title gets the current font enlarged by 8 points.
            WordRange.Text = "Angebot"
            WordRange.Font.Name = CurrFont.Name
            WordRange.Font.Size = CurrFont.Size + 8
            ' Carica seconda riga con testo
            WordRange.InsertParagraphAfter()
        End If

        ' Carica le foto centrate
        WordRange.InsertParagraphAfter()
        ' Each insertion is followed by collapsing the range to its end; without this the next
        ' Text assignment or Paste would replace what was just inserted.
        WordRange.SetRange(WordRange.End, WordRange.End)
        WordRange.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
        bmFullImg = True
        ' bmFullImg goes in as True; the bitmap is disposed only if the flag is still True after
        ' BitmapFoto returns.
        bmFoto = BitmapFoto(bmFullImg)
        If bmFoto IsNot Nothing Then
            Clipboard.SetDataObject(Bitmap.FromHbitmap(bmFoto.GetHbitmap), False)
            If bmFullImg Then bmFoto.Dispose()
            WordRange.Paste()
            ' Posiziona range dopo la foto
            WordRange.SetRange(WordRange.End, WordRange.End)
            WordRange.InsertParagraphAfter()
            WordRange.InsertParagraphAfter()
            WordRange.SetRange(WordRange.End, WordRange.End)
        End If

        FontFamilyStr = txbFont.Text
        TabPrezOptions = ""
        ' Builds a "key=value;key=value" string for HashOption, and only numeric entries are kept.
        ' For example, with 30 and 20 entered and AllModelli False, the string is
        ' "ColSizeW=30;ColPriceW=20". With AllModelli True the first key is ColModW instead. The
        ' separator is added only when a first pair already exists.
        If txbColMisModWidth.Text <> "" Then
            If IsNumeric(txbColMisModWidth.Text) Then
                If TblPInfo.AllModelli = True Then
                    TabPrezOptions &= "ColModW=" & txbColMisModWidth.Text
                Else
                    TabPrezOptions &= "ColSizeW=" & txbColMisModWidth.Text
                End If
            End If
        End If
        If txbColPrezziWidth.Text <> "" Then
            If IsNumeric(txbColPrezziWidth.Text) Then
                If TabPrezOptions <> "" Then TabPrezOptions &= ";"
                TabPrezOptions &= "ColPriceW=" & txbColPrezziWidth.Text
            End If
        End If

        OptionHash = HashOption(TabPrezOptions)

        ' The font name and the width options only affect the bitmap path; the Word-table path
        ' sizes its columns through SetTabColW.
        If CheckWordTable.Checked = True Then
            ExportPrezziToWordTable()
        Else
            bmFoto = BitmapTabPrezzi(FontFamilyStr, OptionHash)

            If bmFoto IsNot Nothing Then
                Clipboard.SetDataObject(Bitmap.FromHbitmap(bmFoto.GetHbitmap), False)
                bmFoto.Dispose()

                ' Incolla la foto alla posizione attuale del cursore all'interno del Documento
                ' del Paragraph
                WordRange.Paste()

                ' Posiziona range dopo la foto
                WordRange.SetRange(WordRange.End, WordRange.End)
                WordRange.InsertParagraphAfter()
                WordRange.InsertParagraphAfter()
                WordRange.SetRange(WordRange.End, WordRange.End)

                ' Resets the alignment that was set to centered for the photo paragraph.
                WordRange.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            End If
        End If

        ' Crea un Nuovo Paragraph prima di posizionare il Cursore
        WordDoc.Content.Paragraphs.Add()

        ' Posizione del Range del Word Document
        ' alla Fine del Nuovo Paragraph
        IdxLastPara = WordDoc.Paragraphs.Count - 1
        ' Word's Paragraphs collection is 1-based, so Count - 1 is the paragraph before the newly
        ' added last one. The next export continues from that range when the fields are kept.
        WordRange = WordDoc.Paragraphs.Item(IdxLastPara).Range

    End Sub

    ''' <summary>
    ''' Writes a heading line and then a native Word table at WordRange. The heading is group and
    ''' measure description in the all-models case, or model ID and description otherwise, and it
    ''' uses the current font enlarged by 10 points.
    ''' </summary>
    Private Sub ExportPrezziToWordTable()
        Dim WordTable As Word.Table
        Dim ArrCol As New ArrayList
        Dim NumRows, NumCol As Integer

        If TblPInfo.AllModelli = True Then
            WordRange.Text = TblPInfo.Gruppo & " - " & TblPInfo.MisDesc
            WordRange.Font.Name = CurrFont.Name
            WordRange.Font.Size = CurrFont.Size + 10
            WordRange.InsertParagraphAfter()
            WordRange.SetRange(WordRange.End, WordRange.End)
        Else
            WordRange.Text = TblPInfo.ModID & " - " & TblPInfo.ModDesc
            WordRange.Font.Name = CurrFont.Name
            WordRange.Font.Size = CurrFont.Size + 10
            WordRange.InsertParagraphAfter()
            WordRange.SetRange(WordRange.End, WordRange.End)
        End If

        ' Setta le Colonne
        ArrCol = SetTabColW(CurrFont.Height, Nothing)

        ' Calculate number Rows and Columns
        NumRows = TblPrezzi.Rows.Count
        ' NumCol + 1 brings the count back to ArrCol.Count, so the table has one Word column per
        ' ArrCol entry. It has one row per price row plus the header row.
        NumCol = ArrCol.Count - 1

        ' Crea la tabella all'interno del Documento
        ' documento del tipo Word.Table
        WordTable = WordDoc.Tables.Add(WordRange, NumRows + 1, NumCol + 1)

        ' Imposta le proprieta della tabella
        WordTable.Range.Font.Name = CurrFont.Name
        WordTable.Range.Font.Size = CurrFont.Size
        WordTable.Borders.InsideLineStyle = Word.WdLineStyle.wdLineStyleSingle
        WordTable.Borders.OutsideLineStyle = Word.WdLineStyle.wdLineStyleSingle

        ' WordTabPrezzi's return value is not used here.
        WordTabPrezzi(WordTable, ArrCol)

    End Sub

    ''' <summary>
    ''' Shows a warning box about an Office application failure. For VarCulture "Deu" the message is
    ''' German, and Action "new" (could not start) or "open" (lost access to a running instance)
    ''' adds an explanation followed by ErrMsg. Any other Action gives only the first sentence.
    ''' Every other culture gets a short Italian message without ErrMsg.
    ''' </summary>
    Private Sub ErrMsgOfficeApplication(ByVal OfficeApp As String, ByVal ErrMsg As String, ByVal Action As String)
        Dim StrMsg As String = ""

        Select Case VarCulture
            Case "Deu"
                StrMsg = OfficeApp & " konnte nicht gestartet werden!"
                Select Case Action
                    Case "new"
                        StrMsg &= vbCrLf _
                             & "Möglicherweise ist " _
                             & OfficeApp & " auf Ihrem Computer nicht installiert. " _
                             & "Wenn Sie " & OfficeApp & " installiert haben " _
                             & "und trotzdem diese Meldung erhalten, so übermitteln " _
                             & "Sie folgende Fehlermeldung an den Dorribex Hersteller." _
                             & vbCrLf & "FehlerMeldung:" & vbCrLf & ErrMsg
                    Case "open"
                        StrMsg &= vbCrLf _
                             & "Elriren kann auf das " & OfficeApp _
                             & " Programm nicht mehr zugreifen. " _
                             & "Möglicherweise haben Sie " & OfficeApp _
                             & " in der Zwischenzeit geschlossen." _
                             & vbCrLf & "FehlerMeldung:" & vbCrLf & ErrMsg
                End Select
            Case Else
                StrMsg = "Non é stato possibile eseguire " & OfficeApp & "!"
        End Select
        MessageBox.Show(StrMsg, "Check Office Application", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub

    ''' <summary>
    ''' Entry point of the Word export. Unless CheckWordMoreOfferte is checked, the Word references
    ''' are dropped after each export, so the next click opens a new Word instance and document
    ''' rather than appending.
    ''' </summary>
    Private Sub butWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butWord.Click
        ' Rende disponibile questa Procedura solo per Documenti Word

        Try
            WordExport()
            If CheckWordMoreOfferte.Checked = False Then
                WordRange = Nothing
                WordDoc = Nothing
                WordApp = Nothing
            End If
            ' Collecting and finalizing right after dropping the references lets the COM wrappers
            ' for Word be released now, not at some later collection.
            GC.Collect() ' Cause garbage collection to run.
            GC.WaitForPendingFinalizers() ' Wait for the finalize methods to run.
        Catch ex As Exception
            ' WordApp still being Nothing means Word could not be created, so the "new" message
            ' applies; otherwise Word had been running and the "open" message applies.
            If WordApp IsNot Nothing Then
                ErrMsgOfficeApplication("Word", ex.Message, "open")
            Else
                ErrMsgOfficeApplication("Word", ex.Message, "new")
            End If
            ' References to a Word that was closed stay unusable, so the next click starts anew.
            WordRange = Nothing
            WordDoc = Nothing
            WordApp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Printing happens only when the dialog returns OK; Config.Printing then prints
    ''' PrintPriceSheet, taking VarCulture into account.
    ''' </summary>
    Private Sub butPrtPriceSheet_Click(sender As System.Object, e As System.EventArgs) Handles butPrtPriceSheet.Click

        PrintDialog1.Document = PrintPriceSheet
        PrintDialog1.PrinterSettings = PrintPriceSheet.PrinterSettings

        ' Determine whether or not the PrintDialog is created.
        If PrintDialog1.ShowDialog() <> DialogResult.OK Then
        Else
            Dim Impostazioni As New Config.Printing

            Impostazioni.PrintIncludeUnprintableBorders(PrintPriceSheet, VarCulture)
        End If
    End Sub
    ''' <summary>
    ''' The price list prints only if ListiniDetail has rows. Unlike the price sheet, it lets the
    ''' user choose a page range.
    ''' </summary>
    Private Sub butPrtPriceList_Click(sender As System.Object, e As System.EventArgs) Handles butPrtPriceList.Click

        If DsPrezzi1.ListiniDetail.Rows.Count > 0 Then
            PrintDialog1.Document = PrintPriceList
            PrintDialog1.PrinterSettings = PrintPriceList.PrinterSettings

            ' Set some printer-dialog options.
            ' Determine whether to allow the Pages radio button.
            PrintDialog1.AllowSomePages = True

            ' Determine whether or not the PrintDialog is created.
            If PrintDialog1.ShowDialog() <> DialogResult.OK Then
            Else
                Dim Impostazioni As New Config.Printing

                Impostazioni.PrintIncludeUnprintableBorders(PrintPriceList, VarCulture)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The preview is shown modeless at 768 by 1024 pixels, and only when the price table has rows.
    ''' </summary>
    Private Sub butPreviewPriceSheet_Click(sender As System.Object, e As System.EventArgs) Handles butPreviewPriceSheet.Click
        If TblPrezzi.Rows.Count > 0 Then
            Dim pd As New System.Windows.Forms.PrintPreviewDialog()
            pd.Document = PrintPriceSheet
            pd.Size = New Point(768, 1024)
            pd.Show()
        End If
    End Sub
    Private Sub butPreviewPriceList_Click(sender As System.Object, e As System.EventArgs) Handles butPreviewPriceList.Click
        If DsPrezzi1.ListiniDetail.Rows.Count > 0 Then
            Dim pd As New System.Windows.Forms.PrintPreviewDialog()
            pd.Document = PrintPriceList
            pd.Size = New Point(768, 1024)
            pd.Show()
        End If
    End Sub
    ''' <summary>
    ''' Only margins and orientation are copied back from the page-setup result; other page settings
    ''' of PrintPriceList stay as they were.
    ''' </summary>
    Private Sub butPageSetupPriceList_Click(sender As System.Object, e As System.EventArgs) Handles butPageSetupPriceList.Click

        Dim Impostazioni As New Config.Printing
        Dim PgSettings As System.Drawing.Printing.PageSettings

        PgSettings = Impostazioni.BelvevikSetupPagina(PrintPriceList.DefaultPageSettings)

        PrintPriceList.DefaultPageSettings.Margins = PgSettings.Margins
        PrintPriceList.DefaultPageSettings.Landscape = PgSettings.Landscape

    End Sub
    ''' <summary>
    ''' Same as the price-list page setup, but applied to PrintPriceSheet.
    ''' </summary>
    Private Sub butPageSetupPriceSheet_Click(sender As System.Object, e As System.EventArgs) Handles butPageSetupPriceSheet.Click

        Dim Impostazioni As New Config.Printing
        Dim PgSettings As System.Drawing.Printing.PageSettings

        PgSettings = Impostazioni.BelvevikSetupPagina(PrintPriceSheet.DefaultPageSettings)

        PrintPriceSheet.DefaultPageSettings.Margins = PgSettings.Margins
        PrintPriceSheet.DefaultPageSettings.Landscape = PgSettings.Landscape

    End Sub
#End Region

    ''' <summary>
    ''' XML export allows picture selection and switches to XML pictures unless "no pictures" is
    ''' chosen. Excel-only options are disabled.
    ''' </summary>
    Private Sub RadioFormatXml_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioFormatXml.CheckedChanged
        If RadioFormatXml.Checked = True Then
            GroupExcelOptions.Enabled = False
            GroupSelImmagini.Enabled = True
            RadioPictureXml.Enabled = True
            If RadioNoPictures.Checked = False Then
                RadioPictureXml.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Excel export enables its own options and disables picture selection, including the XML
    ''' picture choice.
    ''' </summary>
    Private Sub RadioFormatExcel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioFormatExcel.CheckedChanged
        If RadioFormatExcel.Checked = True Then
            GroupExcelOptions.Enabled = True
            GroupSelImmagini.Enabled = False
            RadioPictureXml.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' JPG export disables the Excel options, picture selection and the split-count control;
    ''' NumericSplitExport is not touched in the XML or Excel handlers shown here.
    ''' </summary>
    Private Sub RadioFormatJpg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioFormatJpg.CheckedChanged
        If RadioFormatJpg.Checked = True Then
            GroupExcelOptions.Enabled = False
            GroupSelImmagini.Enabled = False
            NumericSplitExport.Enabled = False
        End If
    End Sub
End Class
