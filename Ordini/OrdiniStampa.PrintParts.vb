' Draws the parts of a printed order page: the header bands, one detail row, the totals footer, a
' per-line model picture and a full-page logo. All of them read shared form state: drM holds the
' order, drCli the client, and TblCompressa's default view the lines, with CurrRowDetail choosing
' the row for PrtDetail. PrtDetail and PrtFooter take a SizeOnly flag. When it is set they return
' the height they would need and draw nothing, so the same routine both measures and prints.
' PrtDetail calls PrtDetailFoto for the model picture when the photo option is checked.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.IO
Imports Config

Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints up to four stacked bands, each PrtRect.Height tall, moving PrtRect.Y down one height
    ''' per band. The bands are: title/date/number, client/tax/payment, delivery/agent, and
    ''' carrier/port. Each width set below sums to 1000 and is passed through FitToWidth with the
    ''' band width before the cell rectangles are built.
    ''' </summary>
    Private Sub PrtHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF)
        Dim DrawLine() As Rectangle
        Dim DrawLineF() As RectangleF

        Dim ColWidth() As Single = {480, 320, 200}
        ColWidth = FitToWidth(ColWidth, PrtRect.Width)
        DrawLine = GetLineRect(e, PrtRect, ColWidth)
        DrawLineF = GetLineRectF(e, PrtRect, ColWidth)
        Dim FontTitolo As New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)

        ' Every cell gets a border, and every cell after the first also gets a light-yellow fill.
        ' The fill is inset by half the line width on each side and drawn before the border, so it
        ' never covers the border. With GrLineWidth 2, the fill starts 1 unit in and is 2 units
        ' narrower and shorter.
        If SalesPrintGraphics Then
            For c As Int16 = 0 To CShort(ColWidth.Length - 1)
                If c > 0 Then
                    e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(CInt(DrawLine(c).X + GrLineWidth / 2), CInt(DrawLine(c).Y + GrLineWidth / 2), CInt(DrawLine(c).Width - GrLineWidth), CInt(DrawLine(c).Height - GrLineWidth)))
                End If
                e.Graphics.DrawRectangle(PenStd, DrawLine(c))
            Next
        End If
        ' The number shows the internal ID by default. If the order has a non-null, non-zero
        ' Numero, that number is shown instead, prefixed with "Web ".
        Dim TagNumero As String
        TagNumero = HeadLine1Desc(2) & CInt(drM("ID")).ToString
        If drM("Numero") IsNot DBNull.Value Then
            If drM("Numero") <> 0 Then
                TagNumero = "Web " & HeadLine1Desc(2) & CStr(drM("Numero"))
            End If
        End If
        ' The title uses the first column's width and the full band height, but no format. It is
        ' therefore drawn top-left rather than centred like the other cells. FontTitolo is
        ' disposed right after its only use.
        e.Graphics.DrawString(HeadLine1Desc(0), FontTitolo, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, ColWidth(0), PrtRect.Height))
        FontTitolo.Dispose()
        e.Graphics.DrawString(HeadLine1Desc(1) & CDate(drM("Data")).ToShortDateString, FontBold, Brushes.Black, DrawLineF(1), FormatCenter)
        e.Graphics.DrawString(TagNumero, FontBold, Brushes.Black, DrawLineF(2), FormatCenter)

        ' When prices are hidden, only the first band is printed.
        If Not ShowPrezzi Then
            Return
        End If

        PrtRect.Y = PrtRect.Y + PrtRect.Height

        Dim ColWidth2() As Single = {180, 300, 520}
        ColWidth2 = FitToWidth(ColWidth2, PrtRect.Width)
        DrawLine = GetLineRect(e, PrtRect, ColWidth2)
        DrawLineF = GetLineRectF(e, PrtRect, ColWidth2)

        If SalesPrintGraphics Then
            For c As Int16 = 0 To CShort(ColWidth2.Length - 1)
                e.Graphics.DrawRectangle(PenStd, DrawLine(c))
            Next
        End If
        ' The client ID is padded to five digits, e.g. 42 prints as "00042".
        e.Graphics.DrawString(HeadLine2Desc(0) & CInt(drM("CliID")).ToString.PadLeft(5, "0"c), FontStd, Brushes.Black, DrawLineF(0), FormatCenter)

        ' For clients whose Nazione is exactly "ITALIA", the middle cell holds two lines. The VAT
        ' number is raised a quarter band from centre, and the tax code sits half a band below it.
        ' A null tax code prints as the label alone.
        If (drCli("Nazione") IsNot DBNull.Value) AndAlso CStr(drCli("Nazione")) = "ITALIA" Then
            Dim RectHead2 As New RectangleF(DrawLineF(1).X, DrawLineF(1).Y - CSng(PrtRect.Height / 4) + CSng(GrLineWidth / 2), DrawLineF(1).Width, DrawLineF(1).Height)
            e.Graphics.DrawString(HeadLine2Desc(1) & drCli("Piva"), FontStd, Brushes.Black, RectHead2, FormatCenter)
            RectHead2.Y = RectHead2.Y + CSng(PrtRect.Height / 2)
            Dim TagCodFiscale As String = ""
            If drCli("CodFiscale") IsNot DBNull.Value Then
                TagCodFiscale = CStr(drCli("CodFiscale"))
            End If
            e.Graphics.DrawString(HeadLine2Desc(3) & TagCodFiscale, FontStd, Brushes.Black, RectHead2, FormatCenter)
        Else
            e.Graphics.DrawString(HeadLine2Desc(1) & drCli("Piva"), FontStd, Brushes.Black, DrawLineF(1), FormatCenter)
        End If

        ' "-" stands for no payment terms. The description column is picked by appending
        ' CliForLingua to "Desc". An ID that is not in TabPagamenti leaves the cell empty.
        If drM("PagamentoID") IsNot DBNull.Value AndAlso drM("PagamentoID") <> "-" Then
            Dim drPag As DataRow = DsOrdini1.TabPagamenti.FindByID(CStr(drM("PagamentoID")))
            If drPag IsNot Nothing Then
                e.Graphics.DrawString(HeadLine2Desc(2) & drPag("Desc" & CliForLingua).ToString, FontStd, Brushes.Black, DrawLineF(2), FormatCenter)
            End If
        End If

        PrtRect.Y = PrtRect.Y + PrtRect.Height

        Dim ColWidth3() As Single = {225, 575, 200}
        ColWidth3 = FitToWidth(ColWidth3, PrtRect.Width)
        DrawLine = GetLineRect(e, PrtRect, ColWidth3)
        DrawLineF = GetLineRectF(e, PrtRect, ColWidth3)
        If SalesPrintGraphics Then
            For c As Int16 = 0 To CShort(ColWidth3.Length - 1)
                e.Graphics.DrawRectangle(PenStd, DrawLine(c))
            Next
        End If

        ' The date and its label are printed only when a delivery date is set.
        Dim TagDataCons As String = ""
        If drM("ConsegnaData") IsNot DBNull.Value Then
            TagDataCons = CDate(drM("ConsegnaData")).ToShortDateString
            e.Graphics.DrawString(HeadLine3Desc(0) & TagDataCons, FontStd, Brushes.Black, DrawLineF(0), FormatCenter)
        End If

        Dim TagNoteCons As String = ""

        ' For a distributor with the client-name option checked, PoolCliDesc takes precedence and
        ' ConsegnaNote is the fallback. Otherwise only ConsegnaNote is used.
        If IsDistributor And CheckCliOnlyName.Checked Then
            If drM("PoolCliDesc") IsNot DBNull.Value Then
                TagNoteCons = CStr(drM("PoolCliDesc"))
            Else
                If drM("ConsegnaNote") IsNot DBNull.Value Then
                    TagNoteCons = drM("ConsegnaNote").ToString
                End If
            End If
        Else
            If drM("ConsegnaNote") IsNot DBNull.Value Then
                TagNoteCons = drM("ConsegnaNote").ToString
            End If
        End If


        ' An empty note prints nothing, not even the label.
        If TagNoteCons <> "" Then
            e.Graphics.DrawString(HeadLine3Desc(1) & TagNoteCons, FontStd, Brushes.Black, DrawLineF(1), FormatCenter)
        End If

        Dim TagAgente As String = ""
        ' The agent code is printed as stored, without a lookup. "-" means no agent.
        If drM("AgenteID") IsNot DBNull.Value AndAlso drM("AgenteID") <> "-" Then
            TagAgente = drM("AgenteID").ToString
            e.Graphics.DrawString(HeadLine3Desc(2) & TagAgente, FontStd, Brushes.Black, DrawLineF(2), FormatCenter)
        End If


        PrtRect.Y = PrtRect.Y + PrtRect.Height

        ' The last band has two cells: carrier in the wide one and port terms in the narrow one.
        Dim ColWidth4() As Single = {800, 200}
        ColWidth4 = FitToWidth(ColWidth4, PrtRect.Width)
        DrawLine = GetLineRect(e, PrtRect, ColWidth4)
        DrawLineF = GetLineRectF(e, PrtRect, ColWidth4)
        If SalesPrintGraphics Then
            For c As Int16 = 0 To CShort(ColWidth4.Length - 1)
                e.Graphics.DrawRectangle(PenStd, DrawLine(c))
            Next
        End If
        If drM("VettoreID") IsNot DBNull.Value AndAlso drM("VettoreID") <> "-" Then
            Dim drVett As DataRow = DsOrdini1.TabVettori.FindByID(CStr(drM("VettoreID")))
            If drVett IsNot Nothing Then
                ' Prints as "name - address - postcode town".
                Dim Vett As String = drVett("RagioneSoc") + " - " + drVett("Indirizzo") + " - " + drVett("Cap") + " " + drVett("Localita")
                e.Graphics.DrawString(HeadLine4Desc(0) & Vett, FontStd, Brushes.Black, DrawLineF(0), FormatCenter)
            End If
        End If
        ' The port terms are looked up the same way as the payment terms, with a language-specific
        ' description and nothing printed for "-" or an unknown ID.
        If drM("Porto") IsNot DBNull.Value AndAlso drM("Porto") <> "-" Then
            Dim drPorto As DataRow = DsOrdini1.TabPorto.FindByID(CStr(drM("Porto")))
            If drPorto IsNot Nothing Then
                e.Graphics.DrawString(HeadLine4Desc(1) & drPorto("Desc" & CliForLingua).ToString, FontStd, Brushes.Black, DrawLineF(1), FormatCenter)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lays out the TblCompressa row at CurrRowDetail. The height starts at PrtRect.Height and
    ''' grows to fit the wrapped text. On photo lines it is replaced by the picture height. With
    ''' SizeOnly set, that height is returned before anything is drawn.
    ''' </summary>
    Private Function PrtDetail(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LineCounter As Integer, ByVal SizeOnly As Boolean) As Single
        Dim drV As DataRowView
        Dim X As Single

        Dim PrtCnf As New Config.Printing
        drV = TblCompressa.DefaultView.Item(CurrRowDetail)
        X = PrtCnf.GetFitRows(e, FontStd, drV, ChkFitFieldName, ChkFitFieldWidth, ChkFitFieldIdx, SizeOnly)
        ' The height only grows, never shrinks. For example, a 12-unit font line with X = 3 fitted
        ' lines needs 36, so a 20-unit row becomes 36.
        If FontStd.GetHeight(e.Graphics) * X > PrtRect.Height Then
            PrtRect.Height = FontStd.GetHeight(e.Graphics) * X
        End If

        ' This is true only for an ordinary article line: not text, not a cancelled article, not a
        ' no-quantity/price line and not a no-price line. Only such lines get a photo.
        Dim CodeControlEdit As Boolean = Not New Config.CodControl(CStr(drV("CodControl"))).CodTesto And _
                                         Not New Config.CodControl(CStr(drV("CodControl"))).CancArticolo And _
                                         Not New Config.CodControl(CStr(drV("CodControl"))).CodNoQtyPrezzo And _
                                         Not New Config.CodControl(CStr(drV("CodControl"))).CodNoPrezzo

        ' This overrides the text-fit height, even if the result is smaller. The extra font line
        ' leaves room for the article code, because the picture is drawn one line below it.
        If CheckFotoModello.Checked And CodeControlEdit Then
            PrtRect.Height = FotoModelloSize + FontStd.GetHeight(e.Graphics)
        End If


        If SizeOnly Then
            Return PrtRect.Height
        End If

        Dim ColWidth() As Single = FitToWidth(ProdFieldWidth, PrtRect.Width)
        Dim HeadName() As String = ProdFieldDesc

        ' Column headings are drawn only for the first line and only with graphics on. A rule is
        ' drawn IntestazH below the top. Zero-width columns are skipped so that headings stay
        ' aligned with the cells.
        If (LineCounter = 0) AndAlso SalesPrintGraphics Then
            e.Graphics.DrawLine(PenStd, PrtRect.X, PrtRect.Y + IntestazH, PrtRect.X + PrtRect.Width, PrtRect.Y + IntestazH)
            Dim LeftX As Single = 0
            For c As Int16 = 0 To CShort(ColWidth.Length - 1)
                If ColWidth(c) > 0 Then
                    e.Graphics.DrawString(HeadName(c), FontIntestaz, Brushes.Black, New RectangleF(PrtRect.X + LeftX, PrtRect.Y, ColWidth(c), IntestazH), FormatCenter)
                    LeftX = LeftX + ColWidth(c)
                End If
            Next
        End If

        ' Cells always start IntestazH below PrtRect.Y, whether or not the headings were drawn.
        ' The returned height does not include this offset.
        PrtRect.Y = PrtRect.Y + IntestazH

        ' Each column rectangle starts where the previous one ends. Zero-width columns take no
        ' space, and the Width > 0 checks below skip them.
        Dim ColumnRectF(ColWidth.Length - 1) As RectangleF
        For c As Int16 = 0 To CShort(ColWidth.Length - 1)
            ColumnRectF(c) = PrtRect
            ColumnRectF(c).Width = ColWidth(c)
            If c > 0 Then
                ColumnRectF(c).X = ColumnRectF(c - 1).X + ColumnRectF(c - 1).Width
            End If
        Next

        Dim Slash As String = "/"
        Dim IsCodiceCodeControlEdit As Boolean = Not New Config.CodControl(CStr(drV("CodControl"))).CodTesto
        Dim IsCancelledArticl As Boolean = New Config.CodControl(CStr(drV("CodControl"))).CancArticolo
        Dim IsNoQtyNoPrice As Boolean = New Config.CodControl(CStr(drV("CodControl"))).CodNoQtyPrezzo
        Dim IsNoPriceEdit As Boolean = New Config.CodControl(CStr(drV("CodControl"))).CodNoPrezzo

        ' ProdFieldName is matched by index to ProdFieldWidth, so both lists must be the same
        ' length and in the same order.
        For c As Int16 = 0 To CShort(ProdFieldName.Length - 1)
            Select Case ProdFieldName(c)
                ' The picture is drawn even when the code column has zero width. The code itself
                ' is shown only for non-text, non-cancelled model lines. For example, with
                ' VendPrtCodiceArt 3 and an article that has both size and colour, ModID "A1",
                ' MisID "M" and ColID "07" give "A1/M/07".
                Case "ModID"
                    Dim Fmodello As Image = Nothing
                    If CheckFotoModello.Checked And CodeControlEdit Then
                        Fmodello = PrtDetailFoto(drV)
                        If Fmodello IsNot Nothing Then
                            Dim FModelloPos As New RectangleF(ColumnRectF(c).X, ColumnRectF(c).Y + FontStd.GetHeight(e.Graphics), Fmodello.Width, Fmodello.Height)
                            e.Graphics.DrawImage(Fmodello, FModelloPos)
                            ' The picture is disposed once it has been drawn.
                            Fmodello.Dispose()
                        End If
                    End If
                    If ColumnRectF(c).Width > 0 Then
                        If IsCodiceCodeControlEdit Then
                            If IsCancelledArticl = False Then
                                If New Config.CodControl(CStr(drV("CodControl"))).ArtModello Then
                                    Dim CodArt As String = CStr(drV("ModID"))
                                    If VendPrtCodiceArt > 1 Then
                                        If New Config.CodControl(CStr(drV("CodControl"))).ArtMisura Then
                                            CodArt += Slash & drV("MisID")
                                        End If
                                    End If
                                    If VendPrtCodiceArt > 2 Then
                                        If New Config.CodControl(CStr(drV("CodControl"))).ArtColore Then
                                            CodArt += Slash & drV("ColID")
                                        End If
                                    End If
                                    e.Graphics.DrawString(CodArt, FontStd, Brushes.Black, ColumnRectF(c))
                                End If
                            End If
                        End If
                    End If
                Case "DescMod"
                    If ColumnRectF(c).Width > 0 Then
                        e.Graphics.DrawString(drV("DescMod").ToString, FontStd, Brushes.Black, ColumnRectF(c))
                    End If
                Case "DescMis"
                    If ColumnRectF(c).Width > 0 Then
                        If New Config.CodControl(CStr(drV("CodControl"))).ArtMisura Then
                            e.Graphics.DrawString(drV("DescMis").ToString, FontStd, Brushes.Black, ColumnRectF(c))
                        End If
                    End If
                Case "DescCol"
                    If ColumnRectF(c).Width > 0 Then
                        If New Config.CodControl(CStr(drV("CodControl"))).ArtColore Then
                            e.Graphics.DrawString(drV("DescCol").ToString, FontStd, Brushes.Black, ColumnRectF(c))
                        End If
                    End If
                ' The quantity is hidden for text lines and for no-quantity/price lines.
                Case "Quantita"
                    If ColumnRectF(c).Width > 0 Then
                        If IsCodiceCodeControlEdit Then
                            If Not IsNoQtyNoPrice Then
                                e.Graphics.DrawString(drV("Quantita").ToString, FontStd, Brushes.Black, ColumnRectF(c), FormatCenter)
                            End If
                        End If
                    End If
                ' The price is also hidden on no-price lines. It is formatted with FormatPrezzi
                ' and right-aligned.
                Case "Prezzo"
                    If ColumnRectF(c).Width > 0 Then
                        If IsCodiceCodeControlEdit Then
                            If Not IsNoQtyNoPrice Then
                                If Not IsNoPriceEdit Then
                                    e.Graphics.DrawString(CDec(drV("Prezzo")).ToString(FormatPrezzi), FontStd, Brushes.Black, ColumnRectF(c), FormatRight)
                                End If
                            End If
                        End If
                    End If
                ' The discount is stored as a fraction. The "%" format multiplies by 100, so 0.125
                ' prints as "12.5%". A null or zero discount leaves the cell blank.
                Case "Sconto"
                    If ColumnRectF(c).Width > 0 Then
                        If IsCodiceCodeControlEdit Then
                            If Not IsNoQtyNoPrice Then
                                If Not IsNoPriceEdit Then
                                    If drV("Sconto") IsNot DBNull.Value AndAlso drV("Sconto") <> 0 Then
                                        e.Graphics.DrawString(CSng(drV("Sconto")).ToString("0.0%"), FontStd, Brushes.Black, ColumnRectF(c), FormatCenter)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ' The shipped quantity and, below, the prepared quantity print only when they are
                ' non-null and non-zero.
                Case "QEvaso"
                    If ColumnRectF(c).Width > 0 Then
                        If (Not IsNoQtyNoPrice) AndAlso IsCodiceCodeControlEdit Then
                            If drV("QEvaso") IsNot DBNull.Value AndAlso drV("QEvaso") <> 0 Then
                                e.Graphics.DrawString(drV("QEvaso").ToString, FontStd, Brushes.Black, ColumnRectF(c), FormatCenter)
                            End If
                        End If
                    End If
                Case "QPreparato"
                    If ColumnRectF(c).Width > 0 Then
                        If (Not IsNoQtyNoPrice) AndAlso IsCodiceCodeControlEdit Then
                            If drV("QPreparato") IsNot DBNull.Value AndAlso drV("QPreparato") <> 0 Then
                                e.Graphics.DrawString(drV("QPreparato").ToString, FontStd, Brushes.Black, ColumnRectF(c), FormatCenter)
                            End If
                        End If
                    End If
                ' The amount prints for every non-text line, including cancelled and no-price
                ' ones.
                Case "Importo"
                    If ColumnRectF(c).Width > 0 Then
                        If IsCodiceCodeControlEdit Then
                            e.Graphics.DrawString(CDec(drV("Importo")).ToString(FormatPrezzi), FontStd, Brushes.Black, ColumnRectF(c), FormatRight)
                        End If
                    End If
                Case "Note"
                    If ColumnRectF(c).Width > 0 Then
                        If drV("Note") IsNot DBNull.Value Then
                            If IsCodiceCodeControlEdit Then
                                e.Graphics.DrawString(CStr(drV("Note")), FontStd, Brushes.Black, ColumnRectF(c))
                            End If
                        End If
                    End If
            End Select
        Next

        Return PrtRect.Height
    End Function
    ''' <summary>
    ''' With SizeOnly set, returns the footer height. That is one LineH, plus half a line for the
    ''' VAT-included layout or a full line for the net layout (VAT and gross lines). The extra
    ''' applies only when prices are shown, a VAT code exists and the confirmation option is
    ''' checked. Otherwise it draws the totals of every line in the view.
    ''' </summary>
    Private Function PrtFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim YFootSize As Single = LineH
        ' An empty cod(0) means no VAT lines are printed. cod(1) is the label and cod(2) the rate
        ' in percent, as TabIva keeps it (e.g. 20.00).
        Dim cod() As String = GetCodiceIva(drCli)
        If SizeOnly Then
            ' The size must match what the drawing branch adds: one half-line step for
            ' VAT-included prices, two steps for net prices.
            If ShowPrezzi AndAlso cod(0) <> "" AndAlso RadioOrdineConferma.Checked Then
                If IsPrezziIvati Then
                    YFootSize = YFootSize + LineH * 0.5
                Else
                    YFootSize = YFootSize + LineH
                End If
            End If
            Return YFootSize
        End If
        Dim TotImponibile As Decimal = 0
        Dim TotIva As Decimal = 0
        Dim TotMerce As Decimal = 0
        Dim drV As DataRowView
        Dim TotalQty As Single = 0
        ' Importo is summed over all lines. Quantities are summed over all lines except
        ' no-quantity/price lines, for the "woodcarvings" total.
        For Each drV In TblCompressa.DefaultView
            TotImponibile = TotImponibile + drV("Importo")
            If Not New Config.CodControl(CStr(drV("CodControl"))).CodNoQtyPrezzo Then TotalQty = TotalQty + CSng(drV("Quantita"))
        Next
        ' Without a VAT code the goods total is the sum of the lines.
        TotMerce = TotImponibile
        ' With VAT included, 122.00 at rate 22 gives goods round(122/1.22, 2) = 100.00 and VAT
        ' 22.00, and TotImponibile stays 122.00. With net prices, 100.00 at 22 gives VAT 22.00,
        ' and TotImponibile becomes the gross 122.00.
        If cod(0) <> "" Then
            If IsPrezziIvati Then
                TotMerce = CDec(Math.Round(TotImponibile / (1 + CDec(cod(2)) / 100), 2))
                TotIva = TotImponibile - TotMerce
            Else
                TotMerce = TotImponibile
                TotIva = Math.Round(TotMerce * CDec(cod(2)) / 100, 2)
                TotImponibile = TotImponibile + TotIva
            End If
        End If


        Dim ImportoFormated As String = FormatTotali
        ' The footer starts half a font line down, and each footer text line is LineH/2 tall.
        PrtRectF.Y = PrtRectF.Y + CSng(FontStd.GetHeight(e.Graphics) / 2)
        PrtRectF.Height = LineH / 2
        ' The column rectangles are rebuilt the same way as in PrtDetail, so the quantity total
        ' lines up under column 4.
        Dim ColumnWidth() As Single = FitToWidth(ProdFieldWidth, PrtRectF.Width)
        Dim ColumnRectF(ColumnWidth.Length - 1) As RectangleF
        For c As Int16 = 0 To CShort(ColumnWidth.Length - 1)
            ColumnRectF(c) = PrtRectF
            ColumnRectF(c).Width = ColumnWidth(c)
            If c > 0 Then
                ColumnRectF(c).X = ColumnRectF(c - 1).X + ColumnRectF(c - 1).Width
            End If
        Next
        ' The label area is indented 16 and narrowed by 16 plus the unfitted ProdFieldWidth(8).
        ' Right-aligned amounts therefore end that far from the right edge. ProdFieldWidth needs
        ' at least nine entries.
        PrtRectF.X = PrtRectF.X + 16
        PrtRectF.Width = PrtRectF.Width - (16 + ProdFieldWidth(8))
        e.Graphics.DrawString(FootDesc(0), FontBold, Brushes.Black, PrtRectF)
        If CurrLayout = "woodcarvings" Then
            e.Graphics.DrawString(TotalQty.ToString, FontBold, Brushes.Black, ColumnRectF(4), FormatCenter)
        End If

        ' With VAT-included prices, the gross total is bold, and confirmations add a VAT line.
        ' With net prices, confirmations show net, VAT and bold gross, while other documents show
        ' only the net total in bold.
        If ShowPrezzi Then
            If IsPrezziIvati Then
                e.Graphics.DrawString(TotImponibile.ToString(ImportoFormated), FontBold, Brushes.Black, PrtRectF, FormatRight)
                If RadioOrdineConferma.Checked AndAlso cod(0) <> "" Then
                    PrtRectF.Y = PrtRectF.Y + CSng(LineH / 2)
                    e.Graphics.DrawString(FootDesc(1) & " (" & cod(1) & ")", FontStd, Brushes.Black, PrtRectF)
                    e.Graphics.DrawString(TotIva.ToString(ImportoFormated), FontStd, Brushes.Black, PrtRectF, FormatRight)
                End If
            Else
                If RadioOrdineConferma.Checked Then
                    e.Graphics.DrawString(TotMerce.ToString(ImportoFormated), FontStd, Brushes.Black, PrtRectF, FormatRight)
                    If cod(0) <> "" Then
                        PrtRectF.Y = PrtRectF.Y + CSng(LineH / 2)
                        e.Graphics.DrawString(cod(1), FontStd, Brushes.Black, PrtRectF)
                        e.Graphics.DrawString(TotIva.ToString(ImportoFormated), FontStd, Brushes.Black, PrtRectF, FormatRight)
                        PrtRectF.Y = PrtRectF.Y + CSng(LineH / 2)
                        e.Graphics.DrawString(FootDesc(2), FontBold, Brushes.Black, PrtRectF)
                        e.Graphics.DrawString(TotImponibile.ToString(ImportoFormated), FontBold, Brushes.Black, PrtRectF, FormatRight)
                    End If
                Else
                    e.Graphics.DrawString(TotMerce.ToString(ImportoFormated), FontBold, Brushes.Black, PrtRectF, FormatRight)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Loads the model picture for a line and resizes it to FotoModelloSize. The first pass reads
    ''' ArtImage for the model and colour pair. If that gives no image, because the row is missing,
    ''' the value is null or empty, or an error occurs, a second pass reads Modelli by model ID
    ''' alone. The loop makes at most two passes, and Nothing is returned when both fail.
    ''' </summary>
    Private Function PrtDetailFoto(ByVal drV As DataRowView) As Image
        Dim FFoto As Image = Nothing
        Dim PrtCfg As New Config.Printing
        Dim LoadingPicture As Bitmap
        Dim SqlComm As New SqlCommand
        Dim FullPage As Boolean = True
        SqlComm.Connection = SqlConn
        SqlComm.CommandText = "SELECT FotoLow FROM ArtImage WHERE (ModID=@ModID) AND ColID=@ColID"
        SqlComm.Parameters.AddWithValue("@ModID", CStr(drV("ModID")))
        SqlComm.Parameters.AddWithValue("@ColID", CStr(drV("ColID")))

        Do
            Try
                SqlConn.Open()
                ' With SingleRow only the first match is read. HasRows guards the case where Read
                ' found nothing.
                Dim drfo As SqlDataReader = SqlComm.ExecuteReader(CommandBehavior.SingleRow)
                drfo.Read()
                If (drfo.HasRows) AndAlso (drfo("FotoLow") IsNot DBNull.Value) Then
                    Dim img As Byte() = CType(drfo("FotoLow"), Byte())
                    If img.Length > 0 Then
                        ' The stream is rewound to 0 after writing, so that FromStream decodes
                        ' from the first byte. The decoded bitmap and the stream are released once
                        ' the resized copy exists.
                        Dim ms As New MemoryStream(img.Length)
                        ms.Write(img, 0, img.Length)
                        ms.Position = 0
                        LoadingPicture = CType(Bitmap.FromStream(ms), Bitmap)
                        FFoto = PrtCfg.ResizePicture(LoadingPicture, FotoModelloSize, True, False)
                        LoadingPicture.Dispose()
                        ms.Close()
                    End If
                End If


            Catch ex As Exception
                ' An error is shown to the user and treated as no picture, so the fallback pass
                ' still runs.
                MsgBox(ex.Message)
            Finally
                ' The connection is closed after each pass, because the next pass opens it again.
                SqlConn.Close()
            End Try
            ' Only the first pass can switch to the Modelli query. After the second pass, or after
            ' any success, the loop exits. The @ColID parameter stays attached but the Modelli
            ' query does not use it.
            If FullPage AndAlso (FFoto Is Nothing) Then
                FullPage = False
                SqlComm.CommandText = "SELECT FotoLow FROM Modelli WHERE (ID=@ModID)"
            Else
                Exit Do
            End If
        Loop

        Return FFoto
    End Function
    ''' <summary>
    ''' Draws the company page image at the page origin, at the image's own pixel size. The
    ''' language-specific file LogoPage&lt;CliForLingua&gt;.jpg is preferred, and plain LogoPage.jpg
    ''' is the fallback. If the file is missing or cannot be read, a message naming the path is
    ''' shown and nothing is drawn.
    ''' </summary>
    Private Sub PrtLogoDittaFullPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim StrPicture As String = PicturePath + "\Logo" + DittaKeyNbr + "\LogoPage" + CliForLingua + ".jpg"

        If Not File.Exists(StrPicture) Then
            StrPicture = PicturePath + "\Logo" + DittaKeyNbr + "\LogoPage.jpg"
        End If

        Try
            Dim LogoPageImage As Image
            LogoPageImage = Image.FromFile(StrPicture)
            e.Graphics.DrawImage(LogoPageImage, New Rectangle(0, 0, LogoPageImage.Width, LogoPageImage.Height))
            LogoPageImage.Dispose()
        Catch ex As Exception
            MsgBox("Seitenbild " + StrPicture + " nicht vorhanden!")
        End Try
    End Sub
End Class
