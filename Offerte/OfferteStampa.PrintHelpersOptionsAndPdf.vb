' Prints, previews and exports offers to PDF, as part of the OfferteStampa form, and handles its
' filter, sort, page and font options. The preview, print and PDF buttons each copy the selected
' grid row indexes into the form-level DocIdxToPrint list before PrintDoc is printed. The drawing
' helpers load logos from files under PicturePath and item photos from the database, scale them to
' fit a box, and split a print rectangle into side-by-side columns. The client, state and date
' controls set CliFilter and OptionFilter and then call FilterChanged, while the sort options
' reorder the detail lines. PDF export prints PrintDoc to the PDFCreator printer through its COM
' job queue, saves the file under PdfRootDirectory and can pass it to an email form.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.IO
Imports Config
Imports TabVendite.TabVendite
Imports CliForQuery
Imports pdfforge.PDFCreator.UI.ComWrapper
Imports EmailPdfDoc
Partial Public Class OfferteStampa
    Inherits System.Windows.Forms.Form


#Region "Funzioni Stampa Preview Pdf"

    ''' <summary>
    ''' Returns the low-resolution photo for a detail row, scaled to FotoModelloSize, or Nothing
    ''' when no photo exists. It first looks for a photo of the exact item and colour in ArtImage.
    ''' If that gives no image, a second pass reads the model photo from Modelli.
    ''' </summary>
    Private Function PrtDetailFoto(ByVal drV As DataRowView) As Image
        Dim FotoImage As Image = Nothing
        Dim PrintCfg As New Config.Printing
        Dim ImgCommand As New SqlClient.SqlCommand
        ' FoundImage allows exactly one fallback pass, so the loop runs at most twice.
        Dim FoundImage As Boolean = True
        Dim FotoBitmap As Bitmap

        ImgCommand.Connection = SqlConn
        ImgCommand.CommandText = "SELECT FotoLow FROM ArtImage WHERE (ModID=@ModID) AND ColID=@ColID"
        ImgCommand.Parameters.AddWithValue("@ModID", CStr(drV.Item("ModID")))
        ImgCommand.Parameters.AddWithValue("@ColID", CStr(drV.Item("ColID")))
        ' Both passes reuse the same command. The @ColID parameter stays attached on the second
        ' pass, but the Modelli query only uses @ModID.
        Do
            Try
                SqlConn.Open()
                Dim imgReader As SqlClient.SqlDataReader
                ' SingleRow is enough because only the first match is drawn. Read is called before
                ' HasRows is tested, so an empty result leaves FotoImage as Nothing.
                imgReader = ImgCommand.ExecuteReader(CommandBehavior.SingleRow)
                imgReader.Read()
                If imgReader.HasRows AndAlso imgReader.Item("FotoLow") IsNot DBNull.Value Then
                    Dim img() As Byte = CType(imgReader.Item("FotoLow"), Byte())
                    If img.Length > 0 Then
                        ' The bytes are copied into a stream and rewound to position 0 so that
                        ' Bitmap.FromStream decodes from the start.
                        Dim oStream As New MemoryStream(img.Length)
                        oStream.Write(img, 0, img.Length)
                        oStream.Position = 0
                        FotoBitmap = Bitmap.FromStream(oStream)
                        oStream.Close()
                        FotoImage = PrintCfg.ResizePicture(FotoBitmap, FotoModelloSize, True, False)
                        ' Only the resized copy is kept. The decoded bitmap is released once
                        ' ResizePicture has returned.
                        FotoBitmap.Dispose()
                    End If
                End If

            Catch ex As Exception
                ' A read or decode error is shown to the user but does not stop the loop, so the
                ' Modelli fallback is still tried.
                MsgBox(ex.Message)
            Finally
                ' The connection is closed on every pass, including after an error, because
                ' SqlConn is shared with the rest of the form.
                SqlConn.Close()
            End Try
            ' This moves to the fallback only after the first pass. After the second pass, or once
            ' an image is found, the loop ends.
            If FoundImage AndAlso FotoImage Is Nothing Then
                FoundImage = False
                ImgCommand.CommandText = "SELECT FotoLow FROM Modelli WHERE (ID=@ModID)"
            Else
                Exit Do
            End If
        Loop
        Return FotoImage
    End Function

    ''' <summary>
    ''' Draws a full-page background image in the top-left corner of the page. Its width and height
    ''' are taken as drawing units, with no scaling.
    ''' </summary>
    Private Sub PrtLogoDittaFullPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim sourceimage As String
        sourceimage = PicturePath + "\Logo" & DittaKeyNbr & "\LogoPage" & CliForLingua & ".jpg"
        ' The language-specific LogoPage file is preferred, and the file without a language suffix
        ' is the fallback. If neither exists, the error is caught below.
        If Not File.Exists(sourceimage) Then sourceimage = PicturePath + "\Logo" & DittaKeyNbr & "\LogoPage.jpg"
        Try
            Dim PrtImage As Image
            PrtImage = Image.FromFile(sourceimage)
            e.Graphics.DrawImage(PrtImage, New Rectangle(0, 0, PrtImage.Width, PrtImage.Height))
            PrtImage.Dispose()
        Catch ex As Exception
            MsgBox("Seitenbild " + sourceimage + " nicht vorhanden!")
        End Try
    End Sub

    ''' <summary>
    ''' Draws the company logo scaled into LogoRect and aligned to its top-left corner. CharWidth is
    ''' never assigned, so the return value is always 0.
    ''' </summary>
    Private Function PrtLogoDitta(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal LogoRect As Rectangle) As Single
        Dim CharWidth As Single = 0
        Dim ImageSize(1) As Single, PrtRect As Rectangle
        Dim StrInsegna As String = ""
        ' The shop-sign suffix is used only when layouts per sign are enabled and the current sign
        ' differs from the company's own key.
        If InsegnaLayoutEnabled AndAlso CurrInsegna <> DittaKey Then StrInsegna = CurrInsegna


        Dim sourceimage As String
        ' Files are tried from most to least specific: Logo plus sign and language, then Logo plus
        ' sign, then plain Logo.jpg. The plain file is not checked, so a missing logo ends in the
        ' caught exception.
        sourceimage = PicturePath + "\Logo" & DittaKeyNbr & "\Logo" & StrInsegna & CliForLingua & ".jpg"
        If Not File.Exists(sourceimage) Then
            sourceimage = PicturePath + "\Logo" & DittaKeyNbr & "\Logo" & StrInsegna & ".jpg"
            If Not File.Exists(sourceimage) Then
                sourceimage = PicturePath + "\Logo" & DittaKeyNbr & "\Logo.jpg"
            End If
        End If
        Try
            Dim PrtImage As Image
            PrtImage = Image.FromFile(sourceimage)
            ImageSize(0) = PrtImage.Width
            ImageSize(1) = PrtImage.Height
            ' ResizeLogo keeps the aspect ratio and never enlarges the image. Center is False, so
            ' the logo sits in the top-left corner of LogoRect.
            PrtRect = ResizeLogo(ImageSize, LogoRect, False)
            e.Graphics.DrawImage(PrtImage, PrtRect)
            PrtImage.Dispose()
        Catch ex As Exception
            MsgBox("Bilddatei " + sourceimage + " nicht mehr vorhanden!")
        End Try

        Return CharWidth
    End Function

    ''' <summary>
    ''' Prints the page number centred in a half-line band at the bottom of PrtRect. With SizeOnly
    ''' set, it only returns the height and leaves CurrPage unchanged, so measuring passes do not
    ''' use up page numbers.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim PrtY As Single = PrtRect.Y + PrtRect.Height - LineH / 2
        Dim SaveHeight As Single = PrtRect.Height
        If Not SizeOnly Then
            ' CurrPage is a form-level counter, so each real call moves on to the next page
            ' number.
            CurrPage += 1
            PrtRect.Height = SaveHeight
            e.Graphics.DrawString(Pagina & CurrPage.ToString, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtY, PrtRect.Width, LineH / 2), FormatCenter)
        End If

        Return SaveHeight
    End Function

    ''' <summary>
    ''' Splits PrtRect into side-by-side column rectangles whose widths come from LinePos. For
    ''' example, X=50 and widths {100, 200, 80} give columns starting at X 50, 150 and 350. All
    ''' columns take PrtRect's Y and height.
    ''' </summary>
    Private Function GetLineRect(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As Rectangle()
        Dim LineRect() As Rectangle
        ReDim LineRect(LinePos.Length - 1)
        For c As Int16 = 0 To LinePos.Length - 1
            LineRect(c) = New Rectangle(PrtRect.X, PrtRect.Y, PrtRect.Width, PrtRect.Height)
            LineRect(c).Width = LinePos(c)
            ' Each column starts where the previous one ends, so the columns never overlap or
            ' leave a gap.
            If c > 0 Then LineRect(c).X = LineRect(c - 1).X + LineRect(c - 1).Width
        Next
        Return LineRect
    End Function
    ''' <summary>
    ''' Splits PrtRect into adjacent columns, as GetLineRect does, but keeps floating-point
    ''' coordinates. NewRectHeight = 0 means one text line: each column moves down half a font
    ''' height and is one font height tall, so text sits in the row's middle band. Any other value
    ''' sets that height and keeps PrtRect's Y.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single, ByVal NewRectHeight As Single) As RectangleF()
        Dim LineRect() As RectangleF
        ReDim LineRect(LinePos.Length - 1)
        For c As Int16 = 0 To LinePos.Length - 1
            LineRect(c) = PrtRect
            If NewRectHeight = 0 Then
                LineRect(c).Y += FontStd.GetHeight(e.Graphics) / 2
                LineRect(c).Height = FontStd.GetHeight(e.Graphics)
            Else
                LineRect(c).Height = NewRectHeight
            End If

            LineRect(c).Width = LinePos(c)
            If c > 0 Then LineRect(c).X = LineRect(c - 1).X + LineRect(c - 1).Width
        Next
        Return LineRect
    End Function
    ''' <summary>
    ''' Shorthand for the single text-line layout, which passes NewRectHeight = 0.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As RectangleF()
        Return GetLineRectF(e, PrtRect, LinePos, 0)
    End Function
    ''' <summary>
    ''' Scales column widths so that they add up to RectWidth, keeping their proportions. For
    ''' example, {100, 300} with RectWidth 800 gives a factor of 2 and {200, 600}. The array is
    ''' changed in place, so the caller's LinePos also holds the new widths.
    ''' </summary>
    Private Function FitToWidth(ByVal LinePos() As Single, ByVal RectWidth As Single) As Single()
        Dim TotalWidth As Single = 0
        Dim ZoomFactor As Decimal
        For c As Int16 = 0 To LinePos.Length - 1
            TotalWidth += LinePos(c)
        Next
        ZoomFactor = RectWidth / TotalWidth
        For c As Int16 = 0 To LinePos.Length - 1
            LinePos(c) *= ZoomFactor
        Next
        Return LinePos
    End Function
    ''' <summary>
    ''' Fits a source size of {width, height} into ChkRect while keeping its proportions. It shrinks
    ''' to the height first and then to the width. For example, 400x200 into 300x150 gives 300x150,
    ''' and 200x100 into 300x150 stays 200x100 because the image is never enlarged. Integer fields
    ''' round the result.
    ''' </summary>
    Private Function ResizeLogo(ByVal SourceDim() As Single, ByVal ChkRect As Rectangle, ByVal Center As Boolean) As Rectangle
        Dim ImageSize As Rectangle

        ImageSize.Width = SourceDim(0)
        ImageSize.Height = SourceDim(1)

        If ImageSize.Height > ChkRect.Height Then
            ImageSize.Width = (ImageSize.Width * ChkRect.Height) / ImageSize.Height
            ImageSize.Height = ChkRect.Height
        End If
        If ImageSize.Width > ChkRect.Width Then
            ImageSize.Height = (ImageSize.Height * ChkRect.Width) / ImageSize.Width
            ImageSize.Width = ChkRect.Width
        End If

        ' When centred, the spare width and height are split evenly on both sides. Otherwise the
        ' image is anchored at ChkRect's top-left corner.
        If Center Then
            ImageSize.X = ChkRect.X + (ChkRect.Width - ImageSize.Width) / 2
            ImageSize.Y = ChkRect.Y + (ChkRect.Height - ImageSize.Height) / 2
        Else
            ImageSize.X = ChkRect.X
            ImageSize.Y = ChkRect.Y
        End If

        Return ImageSize

    End Function
#End Region

#Region "Stampa"

    Private Sub butSelDataOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelDataOk.Click
        LoadData()
    End Sub

    Private Sub butSelData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelData.Click
        SetupControlsEnableState(False)
    End Sub

    Private Sub butPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPDF.Click
        CreaPDFAndMail()
    End Sub

    Private Sub butPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreview.Click
        StampaOfferte("Preview")
    End Sub

    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        StampaOfferte("Print")
    End Sub



    Private Sub butPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPageSetup.Click
        Dim PrintConfig As New Config.Printing()
        ' The page settings returned by the shared dialog replace PrintDoc's defaults, so later
        ' previews, prints and PDFs use them.
        PrintDoc.DefaultPageSettings = PrintConfig.SimoSetupPagina(PrintDoc.DefaultPageSettings)

    End Sub

    Private Sub butFontSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFontSetup.Click
        FontDialog1.ShowColor = True
        FontDialog1.Font = FontStd
        FontDialog1.Color = BrushStd.Color
        ' The chosen font and colour are applied only when the dialog is confirmed.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ' A font larger than size 13 is silently rejected, and both the previous font and
            ' colour are kept.
            If FontDialog1.Font.Size > 13 Then Exit Sub
            FontStd = FontDialog1.Font
            ' The colour goes to both FontBrush and BrushStd so that every text drawn with either
            ' brush matches.
            FontBrush.Color = FontDialog1.Color
            BrushStd.Color = FontDialog1.Color
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Checking the box opens a client picker and filters the offers to that client over an
    ''' open-ended date range. Unchecking it removes the client filter and restores the saved date
    ''' range.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        Dim CliForIDResult As Integer = 0
        If CheckCliente.Checked Then
            ' Seleziono il cliente
            Dim SelCliFor As CliForQuery.CliForQ1 = New CliForQuery.CliForQ1("Elriren")
            SelCliFor.ChkLingua = True
            SelCliFor.ChkListino = True
            ' Pool clients are also offered when the form is set to query them or the user is a
            ' distributor.
            SelCliFor.ShowQueryPoolCli = QueryPoolCli Or IsDistributor
            SelCliFor.ShowDialog()
            CliForIDResult = SelCliFor.CliForID
            If CliForIDResult > 0 Then
                ' A client picked through a distributor is matched on PoolCliID. Otherwise the
                ' filter matches the offer's own CliID.
                If SelCliFor.DistributorID <> 0 Then
                    CliFilter = "PoolCliID =" & CliForIDResult
                Else
                    CliFilter = "CliID =" & CliForIDResult
                End If
                ' The current date range is saved before it is widened to 2000-2100, so that
                ' unchecking can bring it back.
                SaveDateTimeDa = DateTimeDa.Value
                SaveDateTimeA = DateTimeA.Value
                DateTimeDa.Value = "#1/1/2000#"
                DateTimeA.Value = "#1/1/2100#"
                ' Data is loaded again only when not every offer has been read yet, because the
                ' wider date range may need offers outside the loaded range.
                If Not AllDataReaded Then LoadData()
            Else
                ' A cancelled or empty choice unchecks the box. That raises this handler again
                ' through the unchecked branch, which clears the filter.
                CheckCliente.Checked = False
            End If
        Else
            CliFilter = ""
            ' Any error from restoring the saved dates is ignored, so unchecking always clears the
            ' filter.
            Try
                DateTimeDa.Value = SaveDateTimeDa
                DateTimeA.Value = SaveDateTimeA
            Catch ex As Exception
            End Try
        End If
        FilterChanged()
        ' Without a client filter, the grid moves to the last offer in the list.
        If CliFilter = "" Then OfferteBindingSource.Position = OfferteBindingSource.Count - 1
    End Sub

    Private Sub RadioAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        ' CheckedChanged fires for both the radio being cleared and the one being set. Testing
        ' Checked makes the filter apply once per switch.
        If RadioAll.Checked = True Then
            OptionFilter = ""
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked = True Then
            ' These are row-filter expressions on the Evaso column: only open offers here, and
            ' only completed ones in the next handler.
            OptionFilter = "Evaso=False"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioEvaso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioEvaso.CheckedChanged
        If RadioEvaso.Checked = True Then
            OptionFilter = "Evaso=True"
            FilterChanged()
        End If
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeDa.ValueChanged
        ' Moves the start of the range to midnight when a time is present. The new value raises
        ' this event again, but hour 0 then ends the change.
        If DateTimeDa.Value.Hour > 0 And DateTimeDa.Value.Minute > 0 Then
            DateTimeDa.Value = New Date(DateTimeDa.Value.Year, DateTimeDa.Value.Month, DateTimeDa.Value.Day, 0, 0, 0)
        End If

    End Sub

    Private Sub DateTimeA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeA.ValueChanged
        ' Moves the end of the range to 23:59:59 so that offers on the last day are included. When
        ' the event fires again, hour 23 stops a further change.
        If DateTimeA.Value.Hour < 23 And DateTimeA.Value.Minute < 59 Then
            DateTimeA.Value = New Date(DateTimeA.Value.Year, DateTimeA.Value.Month, DateTimeA.Value.Day, 23, 59, 59)
        End If

    End Sub

    ' The line order applies once the lines of an offer are listed: while no offer is loaded (as when
    ' ReadConfiguration sets the option), Mono gives the relation's binding source a list that cannot sort.
    Private Sub RadioNoSortRighe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNoSortRighe.CheckedChanged
        If RadioNoSortRighe.Checked AndAlso FKOfferteDetailOfferteBindingSource.SupportsSorting Then
            ' Sorting by ID shows the lines in the order of their ID values.
            FKOfferteDetailOfferteBindingSource.Sort = "ID"
        End If
    End Sub

    Private Sub RadioSortGruppoCol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortGruppoCol.CheckedChanged
        If RadioSortGruppoCol.Checked AndAlso FKOfferteDetailOfferteBindingSource.SupportsSorting Then
            FKOfferteDetailOfferteBindingSource.Sort = "Gruppo, ColID, MisID, ModID"
        End If
    End Sub

    Private Sub RadioSortGruppoMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortGruppoMod.CheckedChanged
        If RadioSortGruppoMod.Checked AndAlso FKOfferteDetailOfferteBindingSource.SupportsSorting Then
            FKOfferteDetailOfferteBindingSource.Sort = "Gruppo, ModID, ColID, MisID"
        End If
    End Sub

    Private Sub RadioSortColModMis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortColModMis.CheckedChanged
        If RadioSortColModMis.Checked AndAlso FKOfferteDetailOfferteBindingSource.SupportsSorting Then
            FKOfferteDetailOfferteBindingSource.Sort = "ColID, ModID, MisID"
        End If
    End Sub

#Region "Create PrintPreview"

    ''' <summary>
    ''' Mode "Preview" opens a non-modal preview of PrintDoc. Any other value asks for a printer
    ''' first and then prints. Both work on the grid rows that are selected at the time of the call.
    ''' </summary>
    Private Sub StampaOfferte(ByVal Mode As String)
        ' The list is cleared first, so only the current selection is printed. It holds grid row
        ' indexes, not offer IDs.
        DocIdxToPrint.Clear()
        For Each row As DataGridViewRow In DataGridOfferte.SelectedRows
            DocIdxToPrint.Add(row.Index)
        Next row
        If DocIdxToPrint.Count > 0 Then
            If Mode = "Preview" Then
                ' This local dialog exists only in the Preview branch. The Else branch uses the
                ' form's own PrintDialog1 control.
                Dim PrintDialog1 As New PrintPreviewDialog
                PrintDialog1.Document = PrintDoc
                PrintDialog1.Size = New Point(768, 1024)
                PrintDialog1.Show()
            Else
                ' The copy count is taken from the form before the dialog opens. The dialog then
                ' shares PrintDoc's PrinterSettings object, so any change made in it applies
                ' directly to PrintDoc.
                PrintDoc.PrinterSettings.Copies = NumericNbrOfCopies.Value
                PrintDialog1.Document = PrintDoc
                PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
                Dim EsitoDialogo As DialogResult = PrintDialog1.ShowDialog
                If EsitoDialogo = System.Windows.Forms.DialogResult.OK Then
                    Dim PrintCfg As New Config.Printing
                    ' The document is printed only after OK. Cancelling the dialog prints nothing.
                    PrintCfg.PrintIncludeUnprintableBorders(PrintDoc, "Deu")
                End If
            End If

        Else
            MessageBox.Show("bitte ein oder mehere Dokumente wählen(clicke links auf den Dokumentkopf)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


#End Region

#Region "Create Single Document Pdf"

    ''' <summary>
    ''' Exports exactly one selected offer to a PDF whose name is built from the document title,
    ''' date, number, language and client. It then either opens an email form for the file or
    ''' reports where it was saved.
    ''' </summary>
    Private Sub CreaPDFAndMail()
        Dim dr As DataRow


        Dim sMsg(1) As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        sMsg(0) = ""
        sMsg(1) = "PDF Ausagbe"
        DocIdxToPrint.Clear()
        For Each row As DataGridViewRow In DataGridOfferte.SelectedRows
            DocIdxToPrint.Add(row.Index)
        Next row
        If DocIdxToPrint.Count = 1 Then
            ' The grid row index is used as an index into OfferteBindingSource, so the grid must
            ' show the rows in the binding source's order.
            drM = CType(OfferteBindingSource.Item(DocIdxToPrint.Item(0)), DataRowView).Row
            If drM Is Nothing Then
                MsgBox("Assertion failed: DocIdxToPrint returns an invalid Offerte row!")
                Exit Sub
            End If
            Dim CliForID As Int32 = drM.Item("CliID")
            Dim CliForLocale As String = ""
            Dim EmailDitta As String = ""
            ' A non-zero PoolCliID takes priority over CliID, so the document, file name and email
            ' go to the pool client.
            If Not drM.Item("PoolCliID") Is DBNull.Value AndAlso drM.Item("PoolCliID") <> 0 Then CliForID = drM.Item("PoolCliID")
            ClientiTableAdapter1.FillByID(DsOfferte1.Clienti, CliForID)
            drCli = DsOfferte1.Clienti.FindByID(CliForID)
            If Not drCli.Item("Intestazione") Is DBNull.Value Then
                CliForLocale = drCli.Item("Intestazione")
            End If
            CliForLocale = drCli.Item("RagioneSoc")
            If Not drCli.Item("Lingua") Is DBNull.Value Then
                ' CliForLingua is form-level, so setting it here also picks the language of the
                ' logo files and texts drawn while PrintDoc prints. A missing language defaults to
                ' Deu.
                CliForLingua = drCli.Item("Lingua")
            Else
                CliForLingua = "Deu"
            End If
            If Not drCli.Item("EmailDitta") Is DBNull.Value AndAlso drCli.Item("EmailDitta") <> "" Then
                EmailDitta = drCli.Item("EmailDitta")
            End If

            Dim CauPartiID As String = "OFF"
            Dim DocID As Int32 = drM.Item("ID")
            Dim DocDate As DateTime = drM.Item("Data")
            Dim DocNumber As String = ""
            If Not drM.Item("Numero") Is DBNull.Value Then
                DocNumber = drM.Item("Numero")
            End If

            Dim DocDirectory As String = ""
            Dim Subj As String = ""
            Dim DocTitle As String = ""
            Dim DocNbr As String = DocID
            Dim DocName As String
            Dim DocParti() As String

            Dim DocNameArray() As String = {DocTitle, ""}

            ' A non-empty Numero is used as the document number. Otherwise the offer ID is used.
            If DocNumber <> "" Then DocNbr = DocNumber

            dr = DsOfferte1.TabCauParti.FindByID(CauPartiID)
            If Not dr Is Nothing Then
                ' The title comes from the TabCauParti column for the client's language. Its first
                ' word becomes the file-name prefix. If no OFF entry exists, the title and prefix
                ' stay empty.
                DocTitle = dr.Item("Cau" & CliForLingua)
                DocParti = DocTitle.Split(New Char() {" "c})
                DocNameArray(0) = DocParti(0)
            End If

            Select Case CliForLingua
                Case "Ita"
                    ' The subject is the title, a connecting word in the client's language, the
                    ' short date and then the number, added with no separator.
                    Subj = DocTitle & " del " & DocDate.ToShortDateString & DocNumber
                Case "Deu"
                    Subj = DocTitle & " vom " & DocDate.ToShortDateString & DocNumber
                Case "Esp"
                    Subj = DocTitle & " del " & DocDate.ToShortDateString & DocNumber
                Case "Fra"
                    Subj = DocTitle & " du " & DocDate.ToShortDateString & DocNumber
                Case Else
                    Subj = DocTitle & " on " & DocDate.ToShortDateString & DocNumber
            End Select
            Select Case CliForLingua
                Case "Ita"
                    DocNameArray(1) = "_NC"
                Case "Deu"
                    DocNameArray(1) = "_KN"
                Case Else
                    DocNameArray(1) = "_CN"
            End Select

            ' The folder follows the program's culture setting, VarCulture, not the client's
            ' language.
            Select Case VarCulture
                Case "Ita"
                    DocDirectory = "PDF_offerte"
                Case Else
                    DocDirectory = "PDF_Angebote"
            End Select
            Dim DataView As String
            Dim Pathnames() As String
            ' The date is written as year-month-day without zero padding. For example, number 17,
            ' language Deu and client 42 give <first word>_<y-m-d>_#17_KN42.pdf.
            DataView = DocDate.Year.ToString & "-" & DocDate.Month.ToString & "-" & DocDate.Day.ToString
            DocName = DocNameArray(0) & "_" & DataView & "_#" & DocNbr & DocNameArray(1) & CliForID & ".pdf"
            Pathnames = {PdfRootDirectory & "\" & DocDirectory, DocName}
            Dim PDFPathName As String = System.IO.Path.Combine(PdfRootDirectory & "\" & DocDirectory, DocName)
            ' The target folder is created on first use so that PDFCreator can write into it.
            If Not Directory.Exists(Pathnames(0)) Then Directory.CreateDirectory(Pathnames(0))
            If StampaPDF(PDFPathName, PrintDoc) Then
                If IsPdfEmailActive Then
                    ' The email form opens only when the client has a company email address.
                    ' Otherwise an error naming the client is shown, and the PDF stays on disk.
                    If EmailDitta <> "" Then
                        Dim Mail As New EmailPdfDoc.EmailTextForm("Elriren")
                        Mail.CauPartiID = CauPartiID
                        Mail.DocID = DocID
                        Mail.DocInsegna = CurrInsegna
                        Mail.CliForTable = "Clienti"
                        Mail.CliForID = CliForID
                        Mail.Subject = Subj
                        Mail.PdfFileName = Pathnames(1)
                        Mail.PdfFilePath = Pathnames(0) & "\" & Pathnames(1)
                        Mail.ShowDialog()
                    Else
                        sMsg(0) = CliForLocale & ": ungültige oder fehlende Emailadresse!"
                        MessageBox.Show(sMsg(0), sMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    sMsg(0) = Pathnames(1) & " in " & Pathnames(0) & " gespeichert!"
                    MessageBox.Show(sMsg(0), sMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            sMsg(0) = "es wurde mehr als ein  Dokument gewählt! (wähle nur einen)"
            MessageBox.Show(sMsg(0), sMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Prints StampaDoc through the PDFCreator printer and converts the job to PdfFullPath. It
    ''' returns True only when the version and printer checks pass and the conversion finishes
    ''' successfully. Every failure is shown in a message box in Italian or German.
    ''' </summary>
    Private Function StampaPDF(ByVal PdfFullPath As String, ByVal StampaDoc As PrintDocument) As Boolean

        Dim CreaPdfSettings() As String, StrMsg(4) As String, StrError As String
        Dim PrintJobs As JobQueue
        Dim CreaPdfJob As Object
        Dim Ret As Boolean = False

        ' Items 0 and 1 are checked against the required version and printer name. Item 2 is the
        ' installed version shown in the message.
        CreaPdfSettings = Cfg.GetPDFCreatorProperties

        StrMsg(0) = "Check PDFCreator"
        Select Case VarCulture
            Case "Ita"
                StrMsg(1) = "Versione attuale di PDFCreator =" & CreaPdfSettings(2) & ", versione richiesta = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If CreaPdfSettings(2) <> "" Then StrMsg(1) += "Disinstalla prima PDFCreator versione " & CreaPdfSettings(2) & vbCrLf & vbCrLf
                StrMsg(1) += "Installare la versione richiesta da ""www.softwareanbieter.example"" sezione Download. " & _
                    "Per informazioni piú dettagliate, utilizza l'aiuto con la parola chiave ""PDFCreator""."
                StrMsg(2) = "Nome stampante richiesto per PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & _
                    "Rinomina il nome stampante di PDFCreator."
                StrMsg(3) = "Non è stato possibile convertire il file di stampa in PDF."
                StrMsg(4) = "Errore nella creazione del file PDF: "
            Case Else
                StrMsg(1) = "Aktuelle PDFCreator Version =" & CreaPdfSettings(2) & ", benötigte Version = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If CreaPdfSettings(2) <> "" Then StrMsg(1) += "Deinstallieren Sie zuerst PDFCreator Version " & CreaPdfSettings(2) & vbCrLf & vbCrLf
                StrMsg(1) += "Installieren Sie die benötigte Version von ""www.softwareanbieter.example"" Abschnitt " & _
                    "Download. Genauere Infos zur Installation finden Sie in der Hilfe unter dem Schlagwort ""PDFCreator""."
                StrMsg(2) = "Erforderter Druckername für PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & _
                    "Versuchen Sie den PDFCreator Druckername umzubenennen (Start -> Geräte und Drucker)."
                StrMsg(3) = "Die Druckdatei konnte nicht in PDF konvertiert werden."
                StrMsg(4) = "Fehler in der Erstellung der PDF Datei: "
        End Select

        ' The version is checked before the printer name, and nothing is printed unless both
        ' match. In those two cases Ret stays False.
        If CreaPdfSettings(0) <> PdfCreaRequiredVersion Then
            MessageBox.Show(StrMsg(1), StrMsg(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf CreaPdfSettings(1) <> PdfCreaRequiredPrinterName Then
            MessageBox.Show(StrMsg(2), StrMsg(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Any earlier file at the target path is removed first, so a failed conversion cannot
            ' leave an old PDF that looks new.
            If File.Exists(PdfFullPath) Then File.Delete(PdfFullPath)

            PrintJobs = New JobQueue()
            StrError = String.Empty
            Dim PrevPrinterName As String = StampaDoc.PrinterSettings.PrinterName
            Dim PrevCopies As Short = StampaDoc.PrinterSettings.Copies

            Try
                ' The queue is initialized before printing so that it catches the job that Print
                ' produces.
                PrintJobs.Initialize()
                ' These settings are restored on the shared PrintDoc in Finally.
                StampaDoc.PrinterSettings.Copies = 1
                StampaDoc.PrinterSettings.PrinterName = "PDFCreator"
                StampaDoc.Print()
                ' If no job arrives within the timeout of 10, the printer-name message is
                ' reported. Exit Try skips the conversion, but Finally still runs.
                If Not (PrintJobs.WaitForJob(10)) Then StrError = StrMsg(2) : Exit Try
                ' The job is declared as Object, so its members are resolved late at run time.
                CreaPdfJob = PrintJobs.NextJob
                CreaPdfJob.SetProfileByGuidOrName("DefaultGuid")
                CreaPdfJob.ConvertTo(PdfFullPath)
                ' andato tutto bene ?
                If Not (CreaPdfJob.IsFinished) Or Not (CreaPdfJob.IsSuccessful) Then StrError = StrMsg(3)
            Catch ex As Exception
                StrError = StrMsg(4) & ex.Message
            Finally
                ' The COM queue is released on every path, including after errors.
                PrintJobs.ReleaseCom()
                StampaDoc.PrinterSettings.PrinterName = PrevPrinterName
                StampaDoc.PrinterSettings.Copies = PrevCopies
                ' The PDF is done only when no step reported an error.
                Ret = (StrError = "")
            End Try
            If StrError <> "" Then
                MessageBox.Show(StrError, StrMsg(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        Return Ret
    End Function

#End Region


End Class
