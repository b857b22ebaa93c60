' Lays out and draws every printed page of a batch of documents, one page per PrintPage call,
' using the print dialog's margins scaled into document units. Progress lives in shared fields:
' CurrRowMain picks the document from DocsIdToPrint, CurrRowDetail is the next detail row of
' TblCompressa, and drM holds the current master row, so successive calls continue where the last
' page stopped. Each call sizes the client box, logo, header rows, detail frame, footer and bottom
' rows from the document type and form options. It then draws frames, a PrtSfondo background and
' as many detail rows as fit, and sets HasMorePages to continue the document or start the next
' one.
Imports System.Drawing.Printing
Imports System.Drawing
Imports PDFCreator
Imports System.Data.SqlClient

Imports System.Drawing.Bitmap
Imports System.Windows.Forms
Imports StampaEtichette

Imports PackageList
Imports PackageList.ClsListino


Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

#End Region

#Region " Codice PrintDoc "
    'Codice standard per il disegno dell' anteprima di stampa

    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        ' Document units are 1/300 inch, while MarginBounds comes in hundredths of an inch, hence
        ' the factor 3 below.
        e.Graphics.PageUnit = GraphicsUnit.Document

        ' Example: a left margin of 100 (one inch) becomes 300 document units.
        Dim Stretch As Integer = 3

        ' Compute page margins
        Dim LeftMargin As Integer = e.MarginBounds.Left * Stretch
        Dim TopMargin As Integer = e.MarginBounds.Top * Stretch
        Dim PageWidth As Integer = e.MarginBounds.Width * Stretch
        Dim PageHeight As Integer = e.MarginBounds.Height * Stretch

        ' Fonts and the pen are rebuilt on every page, and the previous instance is disposed first
        ' so repeated page events do not leak GDI objects.
        If FontBold IsNot Nothing Then FontBold.Dispose()
        FontBold = New Font(FontStd, FontStyle.Bold)
        If FontIntestaz IsNot Nothing Then FontIntestaz.Dispose()
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)

        ' LineH is two font heights and IntestazH one, so the column-header band scales with
        ' FontStd.
        LineH = FontStd.GetHeight(e.Graphics) * 2
        IntestazH = LineH / 2
        GrLineWidth = 4

        If PenStd IsNot Nothing Then PenStd.Dispose()
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)

        Dim HasSpedName As Boolean = False
        Dim HasSpedPhoneOrEmail As Boolean = False


        ' CurrRowDetail is zero only on a document's first page, so the master row and its type
        ' are loaded once per document and reused from drM on continuation pages. The first call
        ' of a print run therefore needs CurrRowDetail at zero, or drM would be stale or Nothing.
        If CurrRowDetail = 0 Then
            drM = DsBolle1.Bolle.Rows.Find(DocsIdToPrint(CurrRowMain))
            If drM Is Nothing Then
                ' HasMorePages is still False here, so leaving the handler ends the whole print
                ' run.
                MsgBox("Assertion failed: DocsIdToPrint returns an invalid Bolle row!")
                Exit Sub

            End If
            TipoBollaID = drM.Item("CauPartiID")
            Termini()

            ' Columns 1, 3 and 8 are paired with these field names; their widths are filled in
            ' after the column layout is fitted to the page.
            Dim tmpFldIdx As Integer() = {1, 3, 8}
            Dim tmpFldName As String() = {DescFldName, "DescCol", "Note"}
            Dim tmpFldWidth(2) As Single

            ChkFitFieldIdx = tmpFldIdx
            ChkFitFieldName = tmpFldName
            ChkFitFieldWidth = tmpFldWidth

        End If
        If drM.Item("SpedNome") IsNot System.DBNull.Value AndAlso CStr(drM.Item("SpedNome")).Trim <> "" Then
            HasSpedName = True
            ' And/AndAlso bind tighter than Or, so this reads as a filled phone OR a filled email;
            ' each side guards its own DBNull check.
            If drM.Item("SpedTel") IsNot System.DBNull.Value AndAlso CStr(drM.Item("SpedTel")).Trim <> "" _
               Or drM.Item("SpedEmail") IsNot System.DBNull.Value AndAlso CStr(drM.Item("SpedEmail")).Trim <> "" Then
                HasSpedPhoneOrEmail = True
            End If
            'hier sollte nach einem nach einem land distributore/ghost gefragt werden

            'folgende zeilen bis EnD Select werden nur in distributore+ghost gebraucht
            If IsDistributor = True And CInt(drM.Item("CliID")) = CfgDistributorID Then
                Select Case CliForLingua
                    Case "Ita"
                        CliBoxDesc(0) = "Destinazione finale:"
                    Case "Deu"
                        CliBoxDesc(0) = "Endbestimmung:"
                    Case Else
                        CliBoxDesc(0) = "Final destination:"
                End Select
            End If
        End If

        Dim PosH As Single = 0
        Dim RecipH As Single
        Dim LineRiffH As Single = LineH * 0.625

        ' With the envelope option on a PRETRASP document, the client box top lands at 550
        ' document units from the paper edge (TopMargin + PosH), moved up one line when a phone or
        ' email line will be printed.
        If CheckCliPosBusta.Checked = True And TipoBollaID = "PRETRASP" Then
            PosH = 550 - TopMargin
            If IsTelefonoCliente Or IsEmailCliente Then PosH -= LineH
        End If

        ' RecipM counts the text lines of the client box: 1 for a name line, then 2 for name only,
        ' or 5 for a full address plus 1 for phone/email, plus 6 for a shipping block and 1 more
        ' for its phone/email.
        Dim RecipM As Short = 0
        If IsDocsNomeCognome = True Then RecipM = 1
        If CheckCliOnlyName.Checked = True And TipoBollaID <> "PRETRASP" Then
            RecipM += 2
        Else            'indirizzo completo
            RecipM += 5
            If IsTelefonoCliente Or IsEmailCliente Then RecipM += 1
            If HasSpedName = True Then
                RecipM += 6
                If HasSpedPhoneOrEmail = True Then
                    RecipM += 1
                End If
                ' A shipping block moves the box up by five reference lines, but never above the
                ' top margin.
                PosH = Math.Max(0, PosH - LineRiffH * 5)
            End If
        End If
        ' Example: font height 50 gives LineRiffH 62.5; a full address with phone (RecipM 6)
        ' yields 6*62.5+50 = 425.
        RecipH = LineRiffH * RecipM + FontStd.GetHeight(e.Graphics)

        Dim RecipSX As Single = 20
        Dim RecipLogoSX As Single = 40
        Dim RecipLogoW As Single
        Dim CliRect As Rectangle
        Dim CliField As RectangleF
        Dim LogoRect As Rectangle

        ' For IT the client box is 1150 units wide at the right edge and no logo box is placed;
        ' otherwise it takes the left half of the page, indented 40, and the logo starts at the
        ' page centre.
        If PkgCountry = "IT" Then
            RecipLogoW = 1150
            CliRect = New Rectangle(LeftMargin + PageWidth - RecipLogoW, TopMargin + PosH, RecipLogoW, RecipH)
            CliField = New RectangleF(CliRect.X + 12, CliRect.Y + FontStd.GetHeight(e.Graphics) / 2, CliRect.Width, LineRiffH)
            LogoRect = New Rectangle(0, 0, 0, 0)
        Else
            RecipLogoW = (PageWidth / 2)
            CliRect = New Rectangle(LeftMargin + RecipLogoSX, TopMargin + PosH, RecipLogoW - RecipLogoSX - 20, RecipH)
            CliField = New RectangleF(CliRect.X + 12, CliRect.Y + FontStd.GetHeight(e.Graphics) / 2, CliRect.Width - 12, LineRiffH)
            LogoRect = New Rectangle(LeftMargin + PageWidth / 2, TopMargin, 0, 0)
        End If

        Dim LogoDittaW As Single
        Dim LogoDittaH As Single
        Dim LogoDittaSX As Single = 40
        Dim LogoDittaTopMargin As Single
        Dim PosPLPrimaRiga As Short
        Dim PosPLUltimaRiga As Short

        Dim ProdFieldStart As Integer = 20

        ' Widths are restored from the copy on every page because the PRETRASP branch may zero
        ' price columns, which must not carry over to the next document.
        Array.Copy(ProdFieldWidthCopy, ProdFieldWidth, ProdFieldWidth.Length)

        ' ************ LARGHEZZE
        ' rechteck logo larg regoal
        Select Case TipoBollaID
            ' PREDIST and PRECASH put a full-width 400-high logo on top and start the table 70
            ' below it, or 70 below the margin when no logo is drawn.
            Case "PREDIST"

                PrintGraphics = SalesPrintGraphics
                LogoDittaW = PageWidth
                LogoDittaH = 400
                If CheckLogoDitta.Checked = True And PrintGraphics = True Then
                    LogoDittaTopMargin = LogoDittaH + 70
                Else
                    LogoDittaTopMargin = 70
                End If
                PosPLPrimaRiga = 1
                PosPLUltimaRiga = 0

            Case "PRECOMM"

                PrintGraphics = SalesPrintGraphics
                ' PRECOMM and PRETRASP start the table 70 below the client box, and the logo fills
                ' the space beside that box.
                LogoDittaTopMargin = PosH + RecipH + 70
                PosPLPrimaRiga = 1
                PosPLUltimaRiga = 0

                If PkgCountry = "IT" Then
                    LogoDittaW = PageWidth - CliRect.Width - RecipSX + LeftMargin
                Else
                    LogoDittaW = PageWidth / 2
                End If
                ' For non-IT LogoRect.Y equals TopMargin, so the height reduces to
                ' LogoDittaTopMargin - 20; for IT LogoRect.Y is 0 and the top margin is included.
                LogoDittaH = TopMargin + LogoDittaTopMargin - RecipSX - LogoRect.Y

            Case "PRETRASP"

                ' PRETRASP reserves two header lines and three bottom lines, and takes its
                ' graphics switch from FattPrintGraphics instead of SalesPrintGraphics.
                PrintGraphics = FattPrintGraphics
                LogoDittaTopMargin = PosH + RecipH + 70
                PosPLPrimaRiga = 2
                PosPLUltimaRiga = 3
                If PkgCountry = "IT" Then
                    LogoDittaW = PageWidth - CliRect.Width - RecipSX + LeftMargin
                Else
                    LogoDittaW = PageWidth / 2
                End If
                LogoDittaH = TopMargin + LogoDittaTopMargin - RecipSX - LogoRect.Y

                ' Without prices, columns 5, 7 and 8 get zero width, so FitToWidth and PrtSfondo
                ' treat them as hidden.
                If CheckTraspConPrezzo.Checked = False Then

                    ProdFieldWidth(5) = 0
                    ProdFieldWidth(7) = 0
                    ProdFieldWidth(8) = 0
                End If
            Case "PRECASH"
                PrintGraphics = SalesPrintGraphics
                LogoDittaW = PageWidth
                LogoDittaH = 400
                If CheckLogoDitta.Checked = True And PrintGraphics = True Then
                    LogoDittaTopMargin = LogoDittaH + 70
                Else
                    LogoDittaTopMargin = 70
                End If
                PosPLPrimaRiga = 1
                PosPLUltimaRiga = 0
        End Select


        'altezza riga dettaglio
        Dim DetailLineH As Single = FontStd.GetHeight(e.Graphics) * DefDetailLineH

        Dim NumPagH As Single = LineH

        Dim Stampafooter As Boolean = True


        ' An empty rectangle is passed here only to obtain the footer height for the layout; the
        ' footer itself is drawn at the end of the document.
        Dim FooterH As Single = PrtFooter(e, New Rectangle(), Stampafooter)

        Dim NotaFont As Font = FontStd.Clone
        Dim PrintedNota As String = ""
        Dim NotaMarg As Single = 16
        Dim NotaSizeF As SizeF

        ' A non-empty trimmed note compares greater than "", so this also rejects notes made only
        ' of blanks.
        If drM("TestoDoc") IsNot System.DBNull.Value AndAlso CStr(drM("TestoDoc")).Trim() > "" Then
            PrintedNota = CStr(drM("TestoDoc")).Trim()

            NotaSizeF = e.Graphics.MeasureString(PrintedNota, NotaFont)

            Dim ntValue As Single = 0
            ' The note font shrinks by 0.25 points per step until its measured unwrapped width
            ' fits the table width; e.g. 10 pt would try 9.75, 9.5, and so on.
            While (NotaSizeF.Width > PageWidth - LogoDittaSX)
                ntValue += 0.25
                NotaFont.Dispose()
                NotaFont = New Font(FontStd.FontFamily, FontStd.Size - ntValue)
                NotaSizeF = e.Graphics.MeasureString(PrintedNota, NotaFont)
            End While
            ' A note taller than the whole detail area is clipped to it, so the note never needs
            ' more than one page on its own.
            Dim MaxHeight As Single = PageHeight - LogoDittaTopMargin - NumPagH - ((PosPLPrimaRiga + PosPLUltimaRiga) * LineH) - FooterH - IntestazH - ProdFieldStart - GrLineWidth - (NotaMarg * 2)

            If NotaSizeF.Height > MaxHeight Then
                NotaSizeF.Height = MaxHeight
            End If
        End If

        'height senza intestazione
        Dim DetailH = PageHeight - LogoDittaTopMargin - NumPagH - ((PosPLPrimaRiga + PosPLUltimaRiga) * LineH) - FooterH - IntestazH - ProdFieldStart - GrLineWidth
        Dim FitFieldWidth = FitToWidth(ProdFieldWidth, PageWidth - LogoDittaSX)

        ' ChkFitFieldWidth receives the fitted widths of the columns listed in ChkFitFieldIdx,
        ' matching ChkFitFieldName by position.
        For i As Integer = 0 To ChkFitFieldName.Length() - 1
            ChkFitFieldWidth(i) = FitFieldWidth(ChkFitFieldIdx(i))
        Next

        Dim RowPos As Integer = 0

        ' Save-paper mode first totals the heights of all remaining rows with the same True
        ' argument the main loop uses for its fit test, then restores CurrRowDetail so drawing
        ' starts at the same row.
        If CheckSavePaper.Checked = True AndAlso TipoBollaID <> "PRETRASP" Then

            Dim detailbox As New RectangleF(0, 0, PageWidth - LogoDittaSX, DetailLineH)
            Dim heightsenzaquant As Single = 0
            Dim CurrRowDt As Integer = CurrRowDetail

            While (CurrRowDetail < TblCompressa.DefaultView.Count)
                heightsenzaquant += PrtDetail(e, detailbox, RowPos, Stampafooter)
                CurrRowDetail += 1
            End While

            CurrRowDetail = CurrRowDt

            'nota size height

            If PrintedNota <> "" Then heightsenzaquant += NotaSizeF.Height + (NotaMarg * 2)

            ' When the content is shorter than the area, the page is shortened by the difference.
            ' Example: DetailH 2000 and content 1200 cut 800 units, moving the footer and bottom
            ' rows up under the content.
            If heightsenzaquant < DetailH Then

                PageHeight -= CInt(DetailH - heightsenzaquant)
                DetailH = heightsenzaquant
            End If

        End If


        LogoRect.Width = CInt(LogoDittaW)
        LogoRect.Height = CInt(LogoDittaH)


        ' NotaRect is the page-number band at the bottom of the printable area, not the note box.
        Dim NotaRect As New RectangleF(LeftMargin + LogoDittaSX, TopMargin + PageHeight - NumPagH, PageWidth - LogoDittaSX, NumPagH)
        Dim PageRect As New Rectangle(LeftMargin + LogoDittaSX, TopMargin + LogoDittaTopMargin, PageWidth - LogoDittaSX, PageHeight - LogoDittaTopMargin - NumPagH)
        Dim PosizPrimaRigaRect As New Rectangle(PageRect.X, PageRect.Y, PageRect.Width, PosPLPrimaRiga * LineH)
        Dim PosizPrimaRigaField As New RectangleF(PosizPrimaRigaRect.X, PosizPrimaRigaRect.Y, PosizPrimaRigaRect.Width, LineH)
        Dim DescrRect As New Rectangle(PageRect.X, PageRect.Y + PosizPrimaRigaRect.Height, PageRect.Width, DetailH + (IntestazH) + GrLineWidth)
        ' The frames stack top to bottom: header rows, detail area (column header band + DetailH +
        ' border), footer, then after a ProdFieldStart gap the bottom rows.
        Dim FooterRect As New Rectangle(PageRect.X, DescrRect.Y + DescrRect.Height, PageRect.Width, FooterH)
        Dim PosizUltimaRigaRect As New Rectangle(PageRect.X, FooterRect.Y + FooterRect.Height + ProdFieldStart, PageRect.Width, PosPLUltimaRiga * LineH)
        Dim PosizUltimaRigaField As New RectangleF(PosizUltimaRigaRect.X, PosizUltimaRigaRect.Y, PosizUltimaRigaRect.Width, LineH)

        ' A detail frame narrower than 1910 document units cancels the print job instead of
        ' printing a cramped layout.
        If DescrRect.Width < 1910 Then
            MsgBox("Die eingestellte Druckfläche ist zu klein!")
            e.Cancel = True
            Exit Sub
        End If

        ' PrintGraphics controls only the logo, frames and background; client data, header and
        ' rows below are printed either way.
        If PrintGraphics = True Then
            Dim TabBrdPen As New System.Drawing.Pen(BrushStd.Color, GrLineWidth)


            'logo ditta
            If TipoBollaID = "PRETRASP" Then
                ' BolTraspLogoPage switches PRETRASP to the full-page logo instead of the logo
                ' box.
                If BolTraspLogoPage Then
                    PrtLogoDittaFullPage(e)
                Else
                    PrtLogoDitta(e, LogoRect) 'pagina1. 
                End If
            Else
                PrtLogoDitta(e, LogoRect)
            End If


            e.Graphics.DrawRectangle(TabBrdPen, PosizPrimaRigaRect)
            e.Graphics.DrawRectangle(TabBrdPen, DescrRect)

            Select Case TipoBollaID

                Case "PREDIST"

                Case "PRECOMM"
                    e.Graphics.DrawRectangle(TabBrdPen, CliRect)

                Case "PRETRASP"
                    e.Graphics.DrawRectangle(TabBrdPen, CliRect)

                    If HasSpedName = True Then

                        ' The lower half of the client box, inset by the line width, is tinted to
                        ' mark the shipping block.
                        e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(CliRect.X + GrLineWidth, CliRect.Y + (CliRect.Height / 2) - GrLineWidth, CliRect.Width - (GrLineWidth * 2), CliRect.Height / 2))

                    End If
                    e.Graphics.DrawRectangle(TabBrdPen, PosizUltimaRigaRect)

                Case "PRECASH"

            End Select

            'SfondoRect deve essere dentro il bordo
            PrtSfondo(e, New Rectangle(DescrRect.X + GrLineWidth / 2, DescrRect.Y + GrLineWidth / 2, DescrRect.Width - GrLineWidth, DescrRect.Height - GrLineWidth))

            e.Graphics.DrawRectangle(TabBrdPen, FooterRect)
            TabBrdPen.Dispose()

        End If


        ' CliField covers only the first line; PrtCliente receives both flags to decide the
        ' shipping lines.
        PrtCliente(e, CliField, HasSpedName, HasSpedPhoneOrEmail)

        '1er Header
        PrtHeader(e, PosizPrimaRigaField, drM)


        ' The row rectangle starts at the detail frame top, inset by GrLineWidth - 2 per side, and
        ' moves down by each printed row's height.
        Dim DestinazFinaleRect As New RectangleF(DescrRect.X + GrLineWidth - 2, DescrRect.Y, DescrRect.Width - ((GrLineWidth - 2) * 2), DetailLineH)
        RowPos = 0

        e.HasMorePages = False

        Dim DetailRowHeight As Single
        ' Each row is measured first; if it plus the header band would pass the frame bottom, the
        ' loop stops without advancing CurrRowDetail, so that row opens the next page.
        While (CurrRowDetail < TblCompressa.DefaultView.Count)
            DetailRowHeight = PrtDetail(e, DestinazFinaleRect, RowPos, True)
            If (DestinazFinaleRect.Y + DetailRowHeight + IntestazH > DescrRect.Y + DescrRect.Height) Then
                ' di nota  tratt quando descr insufficente poteva restare una pag solo nota. Ok
                e.HasMorePages = True
                Exit While
            Else
                ' Only rows that fit are drawn, and RowPos counts rows on this page while
                ' CurrRowDetail counts rows of the document.
                DetailRowHeight = PrtDetail(e, DestinazFinaleRect, RowPos, False)
                DestinazFinaleRect.Y += DetailRowHeight
            End If

            RowPos += 1
            CurrRowDetail += 1
        End While

        ' The note is printed only after the last row; if it does not fit, HasMorePages repeats
        ' the page and the next call, with no rows left, prints just the note.
        If CurrRowDetail = TblCompressa.DefaultView.Count AndAlso PrintedNota <> "" Then

            Dim NotaWidth As Single = NotaSizeF.Width + (NotaMarg * 2)
            Dim NotaHeight As Single = NotaSizeF.Height + (NotaMarg * 2)
            If DestinazFinaleRect.Y + NotaHeight + IntestazH > DescrRect.Y + DescrRect.Height Then
                e.HasMorePages = True
            Else
                ' The note box is centred horizontally and placed one header band below the last
                ' row, with NotaMarg padding around the text.
                Dim NotaRectMrg As Single = (DescrRect.Width - NotaWidth) / 2
                Dim NotaRectF As New Rectangle(DescrRect.X + NotaRectMrg, DestinazFinaleRect.Y + (IntestazH), NotaWidth, NotaHeight)
                Dim TextRectF As RectangleF = New Rectangle(NotaRectF.X + NotaMarg, NotaRectF.Y + NotaMarg, NotaSizeF.Width + NotaMarg, NotaSizeF.Height + NotaMarg)
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, NotaRectF)
                Using NotaPen As New Pen(Color.Gray, GrLineWidth)
                    e.Graphics.DrawRectangle(NotaPen, NotaRectF)
                End Using
                e.Graphics.DrawString(PrintedNota, NotaFont, Brushes.Black, TextRectF)
            End If
        End If

        Stampafooter = False

        ' The page number is printed on every page, including continuation pages.
        PrtPageNumber(e, NotaRect, Stampafooter) ' numero pag

        ' Footer and shipping lines appear only on a document's last page; earlier pages show an
        ' empty footer frame when graphics are on.
        If e.HasMorePages = False Then
            PrtFooter(e, FooterRect, False)


            PrtSped(e, PosizUltimaRigaField)


            ' Advancing to the next document and zeroing CurrRowDetail makes the next call reload
            ' drM and TipoBollaID.
            CurrRowMain += 1
            CurrRowDetail = 0
            CurrPage = 0

            ' More documents keep the job running on a new page; after the last one printing ends.
            If CurrRowMain < DocsIdToPrint.Count Then
                e.HasMorePages = True
                Exit Sub
            Else
                e.HasMorePages = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' Fills the detail area with the background style chosen on the form, using the same fitted
    ''' column widths as the rows so the stripes line up with the columns.
    ''' </summary>
    Private Sub PrtSfondo(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal DetailRect As Rectangle)
        Dim FitWidth = FitToWidth(ProdFieldWidth, DetailRect.Width)

        Dim ColOffset = 0
        Dim col As Short = 0

        ' Zero-width columns are skipped and do not advance col, so hidden columns break neither
        ' the separator positions nor the grey/yellow alternation.
        For i As Short = 0 To FitWidth.Length() - 1
            If FitWidth(i) > 0 Then


                ' Separators go at the left edge of every visible column except the first.
                ' Example: widths 300, 0, 500 put one line at x+300.
                If RadioSfondoRighe.Checked = True AndAlso col > 0 Then
                    e.Graphics.DrawLine(PenStd, DetailRect.X + ColOffset, DetailRect.Y, DetailRect.X + ColOffset, DetailRect.Y + DetailRect.Height)
                End If


                If RadioSfondoRetino.Checked = True Then
                    Dim ColRect As Rectangle = DetailRect
                    ColRect.Width = FitWidth(i)
                    ColRect.X += ColOffset

                    If col Mod 2 = 0 Then
                        e.Graphics.FillRectangle(Brushes.LightGray, ColRect)
                    Else
                        e.Graphics.FillRectangle(Brushes.LightYellow, ColRect)
                    End If

                End If

                ' ColOffset sums the widths rounded to integers, so small rounding steps can add
                ' up across many columns.
                ColOffset += CInt(FitWidth(i))
                col += 1
            End If
        Next


        ' The watermark image is looked up per company under PicturePath and scaled into the
        ' detail area by ResizeLogo.
        If RadioSfondoWaterSign.Checked = True Then
            Dim ColW() As Single = {0, 0}
            Dim imgWaterSign As String

            imgWaterSign = PicturePath & "\Logo" & DittaKeyNbr & "\LogoWatersign.jpg"

            Try
                Dim MyImg As Image = Image.FromFile(imgWaterSign)
                ColW(0) = MyImg.Width
                ColW(1) = MyImg.Height
                Dim FotoRect = ResizeLogo(ColW, DetailRect, True)

                Dim Alpha As Single = 0.25F

                ' The colour matrix is the identity except for the alpha entry, so colours stay
                ' unchanged and the image is drawn at 25% opacity.
                Dim matrixItems()() As Single = {New Single() {1, 0, 0, 0, 0}, _
                                                New Single() {0, 1, 0, 0, 0}, _
                                                New Single() {0, 0, 1, 0, 0}, _
                                                New Single() {0, 0, 0, Alpha, 0}, _
                                                New Single() {0, 0, 0, 0, 1}}

                Dim colorMatrix As New Imaging.ColorMatrix(matrixItems)
                Dim ImageAttributes As New Imaging.ImageAttributes
                ImageAttributes.SetColorMatrix(colorMatrix, Imaging.ColorMatrixFlag.Default, Imaging.ColorAdjustType.Bitmap)
                e.Graphics.DrawImage(MyImg, FotoRect, 0, 0, MyImg.Width, MyImg.Height, GraphicsUnit.Pixel, ImageAttributes)
                MyImg.Dispose()

            Catch ex As Exception
                ' Any failure while loading or drawing the image only shows a message; the page
                ' prints on without a watermark.
                MsgBox("Bilddatei " & imgWaterSign & " nicht mehr vorhanden!")
            End Try
        End If


    End Sub

#End Region

End Class
