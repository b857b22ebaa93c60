' Prints supplier orders through the PrintDoc.PrintPage handler, one or more pages per order, for
' each order ID queued in DocsIdToPrint. State carried between page calls decides what comes next:
' CurrRowMain picks the order and CurrRowDetail picks the next row of TblCompressa.DefaultView,
' and a value of 0 in CurrRowDetail makes the handler reload order, supplier and language data.
' Each page lays out the supplier address box, logo, a two-line header, the row body and the
' footer. It fills these through PrtFornitore, PrtHeader, PrtSfondo and PrtDetail, plus PrtFooter
' and PrtPageNumber. FontStd, BrushStd, ProdFieldWidth, the ChkFit* arrays and the HeadLine*Desc
' arrays are read without checks, so they must hold values before printing starts.
Partial Public Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

#Region "Definizione Variabili"
    Private PkgCountry As String
    Private drM As DataRow
    Private drFor As DataRow

    Private CliForLingua As String
    Private FormatPrezzi As String
    Private FormatTotali As String
    Private CurrRowMain As Integer
    Private CurrRowDetail As Integer
    Private CurrPage As Integer
    Private GrLineWidth As Single
    Private DocsIdToPrint As ArrayList
    Private BrushStd As SolidBrush
    Private LineH As Single
    Private IntestazH As Single
    Private FontStd As Font
    Private FontBold As Font
    Private FontIntestaz As Font
    Private FormatCenter As StringFormat
    Private PenStd As Pen
    Private TblCompressa As DataTable
    Private DefDetailLineH As Single
    Private OrdForLogoPage As Boolean
    Private ProdFieldWidth() As Single
    Private HeadLine1Desc() As String
    Private HeadLine2Desc() As String
    Private ChkFitFieldIdx() As Integer
    Private ChkFitFieldName() As String
    Private ChkFitFieldWidth() As Single

#End Region

    Private SfondoRighe As Boolean
    Private SfondoRetino As Boolean

    Friend WithEvents CheckSavePaper As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCliPosBusta As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCliOnlyName As System.Windows.Forms.CheckBox
    Friend WithEvents CheckLogoDitta As System.Windows.Forms.CheckBox
    Friend WithEvents daFornitori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DsOrdiniFor1 As Ordini.dsOrdiniFor
    Friend WithEvents DataViewOrdiniForDetail As System.Data.DataView


#Region "Impostazioni iniziali + raggruppamenti"
    ''' <summary>
    ''' Routine per la stampa della pagina
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Document units are 1/300 inch while MarginBounds is in hundredths of an inch, so every
        ' margin value is multiplied by 3; a 1-inch left margin of 100 becomes PgX0 = 300.
        e.Graphics.PageUnit = GraphicsUnit.Document
        Dim ScaleFactor As Integer = 3
        Dim PgX0 As Integer = e.MarginBounds.Left * ScaleFactor
        Dim PgY0 As Integer = e.MarginBounds.Top * ScaleFactor
        Dim PgWidth As Integer = e.MarginBounds.Width * ScaleFactor
        Dim PgHeight As Integer = e.MarginBounds.Height * ScaleFactor

        ' These objects are rebuilt on every page and the previous instance is disposed first;
        ' LineH is two font heights, and header rows are half of that.
        If FontBold IsNot Nothing Then FontBold.Dispose()
        FontBold = New Font(FontStd, FontStyle.Bold)
        If FontIntestaz IsNot Nothing Then FontIntestaz.Dispose()
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)
        LineH = FontStd.GetHeight(e.Graphics) * 2
        IntestazH = LineH / 2
        GrLineWidth = 4
        If PenStd IsNot Nothing Then PenStd.Dispose()
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)

        Dim NewMainDoc As Boolean = False
        ' Loading runs in this order. The detail filter is set and the compressed table built,
        ' then the supplier row is fetched, and only after that its language is read and Termini
        ' is called.
        If CurrRowDetail = 0 Then
            ' CurrRowDetail = 0 è la prima pagina oppure nuovo documento (nuovi dati)
            drM = DsOrdiniFor1.OrdiniFor.Rows.Find(DocsIdToPrint.Item(CurrRowMain))
            If drM Is Nothing Then
                MsgBox("Assertion failed: DocsIdToPrint returns an invalid OrdiniFor row!")
                Exit Sub
            End If
            ' The ID is concatenated into the filter text, so only the current order's detail rows
            ' stay visible in the view.
            Me.DataViewOrdiniForDetail.RowFilter = "OrdineForID=" + drM("ID").ToString
            LoadTblCompressa()

            ' Carica Dati Fornitore
            SqlSelectCommand3.Parameters.Item(0).Value = drM("ForID")
            ' Clearing before Fill keeps a previous order's supplier out of the table, so Rows(0)
            ' is the supplier just queried by ForID.
            DsOrdiniFor1.Fornitori.Clear()
            Me.daFornitori.Fill(DsOrdiniFor1.Fornitori)
            drFor = DsOrdiniFor1.Fornitori.Rows.Item(0)

            ' Lingua, essendo i dati nel DataView è già tutto filtrato
            CliForLingua = drFor("Lingua")
            ' carica la lingua del fornitore nel datatable globale "Termini"
            Termini()

            ' Carica il formato per il prezzo e i totali
            FormatTotali = "#,##0.00"
            FormatPrezzi = "#,##0.00"
        End If
        '##########################################################################
        ' inizio definizione print areas
        '##########################################################################

        ' definizione offset e linee
        Dim ClienteHAdd As Single = 0
        ' Address lines are 0.625 of LineH, i.e. 1.25 font heights; with a 50-unit font height,
        ' LineH is 100 and each address line is 62.5.
        Dim ClienteLineH As Single = LineH * 0.625
        If CheckCliPosBusta.Checked Then
            ' PgY0 is added back when the box is built, so the box top lands at 550 units from the
            ' paper edge whatever the margin; with PgY0 = 300, ClienteHAdd is 250.
            ClienteHAdd = 550 - PgY0
        End If
        Dim ClienteRowCount As Short
        If Me.CheckCliOnlyName.Checked Then
            ClienteRowCount = 2
        Else
            ClienteRowCount = 5
            If NewMainDoc Then
                ClienteRowCount += 5
                ClienteHAdd = Math.Max(0, ClienteHAdd - ClienteLineH * 5)
            End If
        End If
        ' One extra font height pads the box, half above the first line (see ClienteInnerRect);
        ' five rows at 62.5 plus 50 give a 362.5-unit box.
        Dim ClienteH As Single = ClienteLineH * ClienteRowCount + FontStd.GetHeight(e.Graphics)
        Dim DeltaY As Single = 20 ' corresponde in pixel circa a 2-3mm
        Dim DeltaX As Single = 40 ' corresponde in pixel circa a 4-5mm


        ' definizione Fornitore
        Dim ClienteWidth As Single
        Dim FornitoreRect As Rectangle
        Dim ClienteInnerRect As RectangleF
        Dim LogoDittaRect As Rectangle
        ' For "IT" the box is 1150 units wide and aligned to the right margin, and the logo takes
        ' the space to its left. Otherwise the box sits in the left half, indented by DeltaX, and
        ' the logo takes the right half.
        If PkgCountry = "IT" Then
            ClienteWidth = 1150 ' corrisponde in pixel circa a 100mm x traslazione 543px
            FornitoreRect = New Rectangle(PgX0 + PgWidth - ClienteWidth, PgY0 + ClienteHAdd, ClienteWidth, ClienteH)
            ' sposta di 1-2mm la scrittura
            ClienteInnerRect = New RectangleF(FornitoreRect.X + 12, FornitoreRect.Y + FontStd.GetHeight(e.Graphics) / 2, FornitoreRect.Width, ClienteLineH)
            ' define the Logo Ditta Rect and set an initial Height of 0, it will be enlarged automatically
            LogoDittaRect = New Rectangle(0, 0, PgWidth - FornitoreRect.Width - DeltaY + PgX0, 0)
        Else
            ClienteWidth = PgWidth / 2
            FornitoreRect = New Rectangle(PgX0 + DeltaX, PgY0 + ClienteHAdd, ClienteWidth - DeltaX - 20, ClienteH)
            ClienteInnerRect = New RectangleF(FornitoreRect.X + 12, FornitoreRect.Y + FontStd.GetHeight(e.Graphics) / 2, FornitoreRect.Width - 12, ClienteLineH)
            ' define the Logo Ditta Rect and set an initial Height of 0, it will be enlarged automatically
            LogoDittaRect = New Rectangle(PgX0 + PgWidth / 2, PgY0, PgWidth / 2, 0)
        End If


        ' definizione testo doc
        Dim TestoDocW As Single = 40
        ' TestoDocY0 is measured from PgY0 and puts the table 70 units below the address box.
        Dim TestoDocY0 As Single = ClienteHAdd + ClienteH + 70
        Dim Righe_Testata As Short = 2
        Dim Righe_Detail As Short = 1
        Dim ProdFieldDefaultWidth As Integer = 800
        Dim FooterLineH As Single = LineH ' altezza riga

        Dim PrtTestoDoc As Boolean = True

        ' definizione tabella
        LogoDittaRect.Height = PgY0 + TestoDocY0 - DeltaY - LogoDittaRect.Y

        ' definizione footer
        Dim DetailLineH As Single = FontStd.GetHeight(e.Graphics) * DefDetailLineH
        ' PrtFooter is called here with an empty rectangle, and its returned value is reserved as
        ' FooterH in the detail height budget. Drawing into the real footer rectangle happens near
        ' the end of the page.
        Dim FooterH As Single = PrtFooter(e, New RectangleF, TblCompressa.DefaultView, PrtTestoDoc)

        ' misura testo custom della fattura
        Dim sFontScale As Single = 0
        Dim customFont As Font = FontStd.Clone
        Dim customSize As New SizeF
        Dim TestoDoc As String = ""
        Dim customLeading As Single = 16

        ' The order's free text is measured on one line. Its font shrinks in 0.25 size steps until
        ' the text fits the table width, e.g. size 10 → 9.75 → 9.5. The height is then capped at
        ' what remains under the table once the box padding is taken off.
        If drM("TestoDoc") IsNot DBNull.Value AndAlso CStr(drM("TestoDoc")).Trim > "" Then
            TestoDoc = CStr(drM("TestoDoc")).Trim
            customSize = e.Graphics.MeasureString(TestoDoc, customFont)
            While customSize.Width > PgWidth - TestoDocW
                sFontScale += 0.25
                customFont = New Font(FontStd.FontFamily, FontStd.Size - sFontScale)
                customSize = e.Graphics.MeasureString(TestoDoc, customFont)
            End While
            Dim maxDetailH As Single = PgHeight - TestoDocY0 - FooterLineH - Righe_Testata * LineH - FooterH - GrLineWidth - IntestazH - customLeading * 2
            If customSize.Height > maxDetailH Then
                customSize.Height = maxDetailH
            End If
        End If

        ' definizione detail
        Dim DetailH As Single = PgHeight - TestoDocY0 - FooterLineH - Righe_Testata * LineH - FooterH - IntestazH - GrLineWidth
        ' Column widths are refitted to the table width on each page. The entries named in
        ' ChkFitFieldIdx are copied into ChkFitFieldWidth so other code can read the pixel width
        ' of those fields.
        Dim ProdFieldWidthInPix() As Single = FitToWidth(ProdFieldWidth, PgWidth - TestoDocW)
        For I As Integer = 0 To ChkFitFieldName.Length - 1
            ChkFitFieldWidth(I) = ProdFieldWidthInPix(ChkFitFieldIdx(I))
        Next
        Dim PrtLineNr As Integer = 0
        Dim PrevForID As Integer = -1
        ' This is a dry run that measures all remaining rows with a scratch rectangle and then
        ' restores CurrRowDetail. If the content needs less than DetailH, the page height is cut
        ' by the difference, e.g. 5000 available, 3200 used → PgHeight shrinks by 1800. The body
        ' and footer then end right after the rows.
        If CheckSavePaper.Checked Then
            Dim RectScratch As New RectangleF(0, 0, PgWidth - TestoDocW, DetailLineH)
            Dim RighePrtPag As Single = 0
            Dim OldRowDetail As Integer = CurrRowDetail
            Do While CurrRowDetail < TblCompressa.DefaultView.Count
                Dim drv As DataRowView = TblCompressa.DefaultView.Item(CurrRowDetail)
                Dim ClienteStr As String = ""
                If RadioOrdForPerCli.Checked Then
                    Dim CliID As Integer
                    If drv("CliID") Is DBNull.Value Then CliID = 0 Else CliID = drv("CliID")
                    If PrevForID <> CliID Then
                        ' When each client must start a new page, measuring stops at the second
                        ' client, because only the first one will be printed on this page.
                        If CheckClientePiuPagine.Checked And PrevForID <> -1 Then Exit Do
                        PrevForID = CliID
                        ClienteStr = CliID
                        If CheckClientePiuPagine.Checked Then RighePrtPag = 0
                    End If
                End If
                RighePrtPag += PrtDetail(e, RectScratch, PrtLineNr, ClienteStr, PrtTestoDoc)
                CurrRowDetail += 1 ' prossima riga detail
            Loop
            CurrRowDetail = OldRowDetail

            ' The free-text box adds its height plus padding above and below to the measured
            ' total.
            If TestoDoc <> "" Then RighePrtPag += customSize.Height + customLeading * 2 ' int linespacing of ~2mm and right space of ~2mm to the right
            If RighePrtPag < DetailH Then
                PgHeight -= CInt(DetailH - RighePrtPag)
                DetailH = RighePrtPag
            End If
        End If



        ' The page-number footer sits on the last line of the possibly shortened page height.
        Dim FooterRect As New RectangleF(PgX0 + TestoDocW, PgY0 + PgHeight - FooterLineH, PgWidth - TestoDocW, FooterLineH)

        ' The table rectangles are stacked. First comes the two-line header, then a body of
        ' DetailH plus IntestazH plus the border width, then a one-line footer box directly under
        ' the body.
        Dim DetailRect As New Rectangle(PgX0 + TestoDocW, PgY0 + TestoDocY0, PgWidth - TestoDocW, PgHeight - TestoDocY0 - FooterLineH)
        Dim DetailIntestazRect As New Rectangle(DetailRect.X, DetailRect.Y, DetailRect.Width, Righe_Testata * LineH)
        Dim DetailIntestazRectF As New RectangleF(DetailIntestazRect.X, DetailIntestazRect.Y, DetailIntestazRect.Width, LineH)
        Dim DetailBody As New Rectangle(DetailRect.X, DetailRect.Y + DetailIntestazRect.Height, DetailRect.Width, DetailH + IntestazH + GrLineWidth)
        Dim FooterInnerRect As New RectangleF(DetailRect.X, DetailBody.Y + DetailBody.Height, DetailRect.Width, Righe_Detail * LineH)
        Dim FooterInnerRect2 As New RectangleF(DetailRect.X + DetailRect.Width - ProdFieldDefaultWidth, DetailBody.Y + DetailBody.Height, ProdFieldDefaultWidth, LineH)


        ' Below 1910 units of body width the layout cannot fit, so the whole print job is
        ' cancelled rather than just this page.
        If DetailBody.Width < 1910 Then
            MsgBox("Die eingestellte Druckfläche ist zu klein!")
            e.Cancel = True
            Exit Sub
        End If

        If CheckLogoDitta.Checked Then
            If OrdForLogoPage Then
                PrtLogoDittaFullPage(e)
            Else
                PrtLogoDitta(e, LogoDittaRect)
            End If
        End If

        ' Disegno scatola box Cliente
        Dim GrLine As New Pen(BrushStd.Color, GrLineWidth)
        ' The border pen is GrLineWidth wide, while PenStd, used for inner lines, is 2 units
        ' thinner.
        e.Graphics.DrawRectangle(GrLine, FornitoreRect)
        ' Disegno scatola box intestazione
        e.Graphics.DrawRectangle(GrLine, DetailIntestazRect)
        ' Disegno scatola box righe
        e.Graphics.DrawRectangle(GrLine, DetailBody)
        ' sfondo alternato
        PrtSfondo(e, New Rectangle(DetailBody.X + GrLineWidth / 2, DetailBody.Y + GrLineWidth / 2, DetailBody.Width - GrLineWidth, DetailBody.Height - GrLineWidth))
        ' disegna footer
        e.Graphics.DrawRectangle(GrLine, New Rectangle(FooterInnerRect.X, FooterInnerRect.Y, FooterInnerRect.Width, FooterInnerRect.Height))

        ' Stampo Destinatario
        PrtFornitore(e, ClienteInnerRect, NewMainDoc)
        ' The header needs drM loaded, so it depends on the CurrRowDetail = 0 branch having run
        ' for this order on an earlier or the current page.
        PrtHeader(e, DetailIntestazRectF)

        ' Rows are inset by 2 units on each side to stay inside the body border, and each starts
        ' one detail line high.
        Dim DetailRectF As New RectangleF(DetailBody.X + GrLineWidth - 2, DetailBody.Y, DetailBody.Width - (GrLineWidth - 2) * 2, DetailLineH)

        ' The counters are reset after the dry run. HasMorePages starts False and only the loops
        ' below or the end-of-document logic set it.
        PrtLineNr = 0
        PrevForID = -1
        e.HasMorePages = False
        Do While CurrRowDetail < TblCompressa.DefaultView.Count
            Dim drv As DataRowView = TblCompressa.DefaultView.Item(CurrRowDetail)
            Dim ClienteStr As String = ""
            If RadioOrdForPerCli.Checked Then
                Dim CliID As Integer
                If drv("CliID") Is DBNull.Value Then CliID = 0 Else CliID = drv("CliID")
                If PrevForID <> CliID Then
                    ' A change of client with one-client-per-page enabled ends the page, and the
                    ' new client's rows start on the next one.
                    If CheckClientePiuPagine.Checked And PrevForID <> -1 Then
                        e.HasMorePages = True
                        Exit Do
                    End If
                    PrevForID = CliID
                    ClienteStr = CliID
                End If
            End If
            ' Each row is first called with True and its returned height is checked against the
            ' body bottom while keeping IntestazH free. Only a fitting row is called again with
            ' False, after which Y, the line number and CurrRowDetail advance.
            Dim H As Single = PrtDetail(e, DetailRectF, PrtLineNr, ClienteStr, True)
            If DetailRectF.Y + H + IntestazH > DetailBody.Y + DetailBody.Height Then
                e.HasMorePages = True
                Exit Do
            End If
            H = PrtDetail(e, DetailRectF, PrtLineNr, ClienteStr, False)
            DetailRectF.Y += H
            PrtLineNr += 1
            CurrRowDetail += 1 ' prossima riga detail
        Loop

        ' ultima riga stampa testo custom e non ci sono pagine successive, altrimenti lo stampa nella prossima pagina
        If CurrRowDetail = TblCompressa.DefaultView.Count AndAlso TestoDoc <> "" Then
            Dim bX_w As Single = customSize.Width + customLeading * 2  ' int linespacing of ~2mm and right space of ~2mm to the right
            Dim bX_h As Single = customSize.Height + customLeading * 2  ' int linespacing of ~2mm and right space of ~2mm to the bottom
            If DetailRectF.Y + bX_h + IntestazH > DetailBody.Y + DetailBody.Height Then
                e.HasMorePages = True
            Else
                ' The box is centred horizontally in the body and drawn with a gray border on a
                ' light fill. The text is offset by customLeading inside it.
                Dim bX_delta As Single = (DetailBody.Width - bX_w) / 2
                Dim bX_rect As New Rectangle(DetailBody.X + bX_delta, DetailRectF.Y + IntestazH, bX_w, bX_h)
                Dim tX_rect As RectangleF = New Rectangle(bX_rect.X + customLeading, bX_rect.Y + customLeading, customSize.Width + customLeading, customSize.Height + customLeading)
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, bX_rect)
                Using grayPen As New Pen(Color.Gray, GrLineWidth)
                    e.Graphics.DrawRectangle(grayPen, bX_rect)
                End Using
                e.Graphics.DrawString(TestoDoc, customFont, Brushes.Black, tX_rect)
            End If
        End If

        ' In per-client page mode this page's client gets its own footer computed on a filtered
        ' view. Client 0 stands for rows with a null CliID, matched through ISNULL.
        If CheckClientePiuPagine.Checked And PrevForID <> -1 Then
            Dim TblCompressa2 As New DataView(TblCompressa)
            If PrevForID = 0 Then
                TblCompressa2.RowFilter = "ISNULL(CliID,0) = 0"
            Else
                TblCompressa2.RowFilter = "CliID = " & CStr(PrevForID)
            End If
            PrtFooter(e, FooterInnerRect, TblCompressa2, False)
        End If

        '##########################################################################
        ' fine definizione print areas
        ' inizio stampa
        '##########################################################################

        ' Stampo numero pagina
        PrtTestoDoc = False
        ' PrtTestoDoc is set to False just before this call.
        PrtPageNumber(e, FooterRect, PrtTestoDoc)

        ' End of an order. The grouped footer is printed in the grouped modes, then the counters
        ' move to the next queued ID, and the job continues only while IDs remain.
        If e.HasMorePages = False Then
            If RadioOrdForRaggrup.Checked Or (RadioOrdForPerCli.Checked And CheckClientePiuPagine.Checked = False) Then
                PrtFooter(e, FooterInnerRect, TblCompressa.DefaultView, False)
            End If
            ' preparo le variabili per leggere il documento successivo
            CurrRowMain += 1
            CurrRowDetail = 0
            CurrPage = 0
            If CurrRowMain < DocsIdToPrint.Count Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Draws column separators and alternating column fills inside the table body, skipping
    ''' zero-width columns. With widths {300, 0, 200}, a line is drawn at X+300, and fills are gray
    ''' over 0–300 and yellow over 300–500.
    ''' </summary>
    Private Sub PrtSfondo(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal DetailRect As Rectangle)
        Dim ProdFieldWidthInPix() As Single = FitToWidth(ProdFieldWidth, DetailRect.Width)
        Dim XNext As Integer = 0
        Dim NumField As Short = 0

        For I As Short = 0 To ProdFieldWidthInPix.Length - 1
            If ProdFieldWidthInPix(I) > 0 Then
                ' No line goes before the first visible column because the body border already
                ' draws that edge.
                If SfondoRighe AndAlso NumField > 0 Then
                    e.Graphics.DrawLine(PenStd, DetailRect.X + XNext, DetailRect.Y, DetailRect.X + XNext, DetailRect.Y + DetailRect.Height)
                End If
                If SfondoRetino Then
                    Dim innerRect As Rectangle = DetailRect
                    innerRect.Width = ProdFieldWidthInPix(I)
                    innerRect.X += XNext
                    ' The colour alternates by visible column count, not by array index, so hidden
                    ' columns do not break the pattern.
                    If NumField Mod 2 = 0 Then
                        e.Graphics.FillRectangle(Brushes.LightGray, innerRect)
                    Else
                        e.Graphics.FillRectangle(Brushes.LightYellow, innerRect)
                    End If
                End If
                XNext += CInt(ProdFieldWidthInPix(I))
                NumField += 1
            End If
        Next
    End Sub


    ''' <summary>
    '''   Stampa l'intestazione della pagina
    ''' </summary>
    Private Sub PrtHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF)
        ' Two header rows, each split into cells by fixed proportions passed through FitToWidth
        ' with the row width.
        Dim FldRect() As Rectangle
        Dim FldRectF() As RectangleF

        'intestazione riga 1
        Dim HeadLine1FieldWidth() As Single = {480, 320, 200}
        HeadLine1FieldWidth = FitToWidth(HeadLine1FieldWidth, PrtRect.Width)
        FldRect = GetLineRect(e, PrtRect, HeadLine1FieldWidth)
        FldRectF = GetLineRectF(e, PrtRect, HeadLine1FieldWidth)

        Dim FontInt22 As New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)
        For I As Short = 0 To HeadLine1FieldWidth.Length - 1
            ' Cells 1 and 2 of the first row get a light-yellow fill inset by half the border, so
            ' the rectangle outline stays visible; cell 0 holds the large title.
            If I > 0 Then e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(FldRect(I).X + GrLineWidth / 2, FldRect(I).Y + GrLineWidth / 2, FldRect(I).Width - GrLineWidth, FldRect(I).Height - GrLineWidth))
            e.Graphics.DrawRectangle(PenStd, FldRect(I))
        Next

        ' The title uses a bold font 7 sizes larger and is not centred. The date and order ID
        ' labels are centred in their cells.
        e.Graphics.DrawString(HeadLine1Desc(0), FontInt22, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, HeadLine1FieldWidth(0), PrtRect.Height))
        e.Graphics.DrawString(HeadLine1Desc(1) & CDate(drM("Data")).ToShortDateString, FontBold, Brushes.Black, FldRectF(1), FormatCenter)
        e.Graphics.DrawString(HeadLine1Desc(2) & CInt(drM("ID")).ToString, FontBold, Brushes.Black, FldRectF(2), FormatCenter)


        ' intestazione riga 2
        PrtRect.Y += PrtRect.Height

        ' The second row sits one PrtRect.Height lower, i.e. one LineH given the caller's
        ' rectangle.
        Dim HeadLine2FieldWidth() As Single = {200, 280, 520}
        HeadLine2FieldWidth = FitToWidth(HeadLine2FieldWidth, PrtRect.Width)
        FldRect = GetLineRect(e, PrtRect, HeadLine2FieldWidth)
        FldRectF = GetLineRectF(e, PrtRect, HeadLine2FieldWidth)

        For I As Short = 0 To HeadLine2FieldWidth.Length - 1
            e.Graphics.DrawRectangle(PenStd, FldRect(I))
        Next
        ' ForID is zero-padded to five digits, so 42 prints as "00042"; a null delivery date or
        ' note simply leaves its cell empty.
        e.Graphics.DrawString(HeadLine2Desc(0) & CInt(drM("ForID")).ToString.PadLeft(5, "0"c), FontStd, Brushes.Black, FldRectF(0), FormatCenter)
        If drM("ConsegnaData") IsNot DBNull.Value Then e.Graphics.DrawString(HeadLine2Desc(1) & CDate(drM("ConsegnaData")).ToShortDateString, FontBold, Brushes.Black, FldRectF(1), FormatCenter)
        If drM("ConsegnaNote") IsNot DBNull.Value Then e.Graphics.DrawString(HeadLine2Desc(2) & drM("ConsegnaNote").ToString, FontStd, Brushes.Black, FldRectF(2), FormatCenter)
    End Sub


    ''' <summary>
    '''   Stampa l'indirizzo del fornitore
    ''' </summary>
    Private Sub PrtFornitore(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SpedDiffRagSoc As Boolean)
        ' Writes the address downward, moving by PrtRect.Height per line, which is ClienteLineH
        ' from the caller.
        Dim StringWidth As Single
        Dim FontNome As New Font(FontStd, FontStyle.Bold Or FontStyle.Underline)

        e.Graphics.DrawString("" & drFor("Intestazione"), FontStd, Brushes.Black, PrtRect)
        PrtRect.Y += PrtRect.Height
        e.Graphics.DrawString(drFor("RagioneSoc"), FontBold, Brushes.Black, PrtRect)
        PrtRect.Y += PrtRect.Height
        If CheckCliOnlyName.Checked = False Then
            e.Graphics.DrawString("" + drFor("Indirizzo"), FontStd, Brushes.Black, PrtRect)
            PrtRect.Y += PrtRect.Height
            ' The postcode text width is measured so the town can start right after it, in bold
            ' underlined.
            e.Graphics.DrawString(drFor("Cap") & " - ", FontStd, Brushes.Black, PrtRect)
            StringWidth = e.Graphics.MeasureString(drFor("Cap") & " - ", FontStd).Width
            e.Graphics.DrawString("" & drFor("Localita"), FontNome, Brushes.Black, New RectangleF(PrtRect.X + StringWidth, PrtRect.Y, PrtRect.Width, PrtRect.Height))
            PrtRect.Y += PrtRect.Height
            e.Graphics.DrawString("" & drFor("Nazione"), FontStd, Brushes.Black, PrtRect)

            ' The shipping block goes two lines below the country and uses drM, not the supplier
            ' row. It is only drawn when the full address is printed.
            If SpedDiffRagSoc Then
                PrtRect.Y += PrtRect.Height * 2
                e.Graphics.DrawString("Bestimmungsort:", FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drM("SpedNome"), FontBold, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drM("SpedInd"), FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drM("SpedCap"), FontStd, Brushes.Black, PrtRect)
                StringWidth = e.Graphics.MeasureString(drM("SpedCap") & " - ", FontStd).Width
                e.Graphics.DrawString(drM("SpedLoc") & "  " & drM("SpedProv"), FontBold, Brushes.Black, New RectangleF(PrtRect.X + StringWidth, PrtRect.Y, PrtRect.Width, PrtRect.Height))
                PrtRect.Y += PrtRect.Height
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stampa il Cliente (raggruppa per codice cliente)
    ''' </summary>
    Private Function PrtCliente(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LineCounter As Integer, ByVal CliID As Integer, ByVal SizeOnly As Boolean) As Single
        ' Returns the height a client separator takes and draws it unless SizeOnly is True. Every
        ' client after the first gets one blank row above, so with RowH 60 the first returns 60
        ' and the others 120.
        Dim FontNome As New Font(FontStd.FontFamily, FontStd.Size + 1, FontStyle.Bold)
        Dim RiferimentiRowCount As Integer = 0
        Dim RowH As Single = FontNome.GetHeight(e.Graphics)
        ' space of 1 blank row
        If LineCounter > 0 Then
            PrtRect.Y += RowH
            RiferimentiRowCount += 1
        End If
        PrtRect.Height = RowH
        RiferimentiRowCount += 1
        If SizeOnly = False Then
            Dim drCliente As DataRow = DsOrdiniFor1.Clienti.FindByID(CliID)
            ' If the client is missing from Clienti, nothing is drawn but the height is still
            ' returned, so the layout does not shift.
            If drCliente IsNot Nothing Then
                e.Graphics.FillRectangle(Brushes.Gainsboro, PrtRect)
                Dim CliStr As String
                ' In number-only mode just the ID in brackets is shown, e.g. "(17)"; otherwise the
                ' ID is followed by the company name.
                If CheckCliSoloNumero.Checked Then
                    CliStr = "(" & CliID & ")"
                Else
                    CliStr = CliID & " - " & drCliente("RagioneSoc")
                End If
                e.Graphics.DrawString(CliStr, FontNome, Brushes.Black, PrtRect)
            End If
        End If
        Return RowH * RiferimentiRowCount
    End Function

End Class
