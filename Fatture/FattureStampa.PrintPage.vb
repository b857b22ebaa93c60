' Renders each printed page of one or more invoices from the PrintDocument's PrintPage event. It
' keeps the document index (CurrRowMain) and the detail row index (CurrRowDetail) in form-level
' fields, so that each event resumes where the previous page stopped. When a document starts, it
' loads the invoice row, customer, terms, price formats and VAT flags. On every page it then lays
' out the address, header, detail, footer and optional shipping rectangles, draws the background
' through PrtSfondo, and prints detail rows until one no longer fits. The footer, split-payment
' total and shipping block appear only on a document's last page, after which the counters move on
' to the next document.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Called once per page by the print framework; whether another call follows depends only on
    ''' e.HasMorePages as set at the end.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Document units are 1/300 inch, while MarginBounds are in hundredths of an inch, so every
        ' margin is multiplied by Mult = 3; a 100 margin becomes 300 units.
        e.Graphics.PageUnit = GraphicsUnit.Document

        Dim Mult As Integer = 3

        Dim PrintX As Integer = e.MarginBounds.Left * Mult                   ' non posso leggere printer.hardmargin o altro... uso margini diseg. (25)
        Dim PrintY As Integer = e.MarginBounds.Top * Mult                    ' non posso leggere printer.hardmargin o altro... uso margini diseg. (25)
        Dim PrintXsize As Integer = e.MarginBounds.Width * Mult              ' non posso leggere printer.hardmargin o altro... uso margini diseg. (25)
        Dim PrintYsize As Integer = e.MarginBounds.Height * Mult             ' non posso leggere printer.hardmargin o altro... uso margini diseg. (25)

        ' Fonts and pen are rebuilt from FontStd and BrushStd on every page, and the previous
        ' instances are disposed first so repeated pages do not pile up GDI objects.
        If FontBold IsNot Nothing Then FontBold.Dispose()
        FontBold = New Font(FontStd, FontStyle.Bold)
        If FontIntestaz IsNot Nothing Then FontIntestaz.Dispose()
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)
        ' LineH is two font heights in document units; IntestazH is half of that, one font height,
        ' and PenStd is 2 units thinner than the border width.
        LineH = FontStd.GetHeight(e.Graphics) * 2
        IntestazH = LineH / 2
        GrLineWidth = 4
        If PenStd IsNot Nothing Then PenStd.Dispose()
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)

        ' Recomputed on every page, not only at document start, because the address box with the
        ' ship-to block is drawn on every page.
        Dim IsSpedDiversa As Boolean = False
        Dim IsSpedTelEmail As Boolean = False

        ' Document-level setup runs only on the first page of each document; CurrRowDetail returns
        ' to 0 only when a document's last page has been printed.
        If CurrRowDetail = 0 Then

            ' DocPosition maps the document sequence number to a binding position; drM then serves
            ' all later pages of the same document.
            bmTblMain.Position = DocPosition(CurrRowMain)
            drM = CType(bmTblMain.Current, DataRowView).Row
            ' In direct-invoice mode the error is queued in both message lists instead of shown;
            ' either way the page returns before anything is drawn.
            If drM Is Nothing Then
                Dim msgBase As String = "Assertion failed: DocPosition returns an invalid Fatture row!"
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("! " & msgBase)
                    msgBloccoFattDiretta.Add("! " & msgBase)
                    Return
                Else
                    MessageBox.Show(msgBase, "PrintDoc_PrintPage", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
            End If

            ' Intrastat applies only when an IntraStat row exists for this invoice with a VAT
            ' number and a non-zero taxable amount.
            IsIntraStat = False
            drIntra = DsFatture1.IntraStat.FindByFatturaID(drM("ID"))
            If drIntra IsNot Nothing Then
                If Not drIntra("Piva") Is DBNull.Value AndAlso CDec(drIntra("Imponibile")) <> 0 Then
                    IsIntraStat = True
                End If
            End If

            ' Runs before the VAT loop below, which reads drCli for the declaration-of-intent
            ' check.
            RetriveCliente(drM)

            Termini()

            ' Reset per document so flags from the previous invoice do not carry over.
            IsDichIntento = False
            IsSplitPayment = False

            Dim Prz As New GetPrezzi.GetPrezzi
            Prz.ConnStr = SqlConn.ConnectionString
            Prz.PrezziKeys.TabID = CliForListino
            Prz.DBType = "Sql"
            ' Both formats default to "0.00"; when GetPrezzi supplies a format, FormatTotali keeps
            ' it whole and FormatPrezzi keeps only the text before its first space.
            FormatTotali = "0.00"
            FormatPrezzi = "0.00"
            IsPrezziIvati = False
            IsPrezziIvatiNoIva = False
            If Prz.FormatPrezzi() IsNot Nothing Then
                FormatTotali = Prz.FormatPrezzi()
                FormatPrezzi = FormatTotali.Substring(0, FormatTotali.IndexOf(" "c))
                IsPrezziIvati = Prz.IsPrezziIvati
            End If

            ' Checks the three VAT codes IvaID1 to IvaID3. "N82" marks a declaration of intent and
            ' codes starting with "IS" mark split payment. With VAT-inclusive prices, any code
            ' starting with "N", N82 included, also sets IsPrezziIvatiNoIva.
            For i As Int16 = 0 To 2
                If Not drM("IvaID" & i + 1) Is DBNull.Value Then
                    If CType(drM("IvaID" & i + 1), String) = "N82" Then
                        IsDichIntento = True

                        Dim msg As String = Nothing
                        If Not drCli("DichIntento") Is DBNull.Value Then
                            ' The invoice year is searched as a substring anywhere in the
                            ' declaration text; a miss only produces a warning, and printing goes
                            ' on.
                            If CType(drCli("DichIntento"), String).IndexOf(CStr(CType(drM("Data"), Date).Year)) = -1 Then
                                msg = "Konnte in der Absichtserklährung das Jahr '" & CType(drM("Data"), Date).Year & "' nicht finden."
                            End If
                        Else
                            msg = "Absichtserklährungsangaben wurden nach der Fakturierung gelöscht!"
                        End If

                        If msg IsNot Nothing Then
                            If isFattDiretta Then
                                msgAvvisoFattDiretta.Add("-> " & msg)
                            Else
                                MessageBox.Show(msg, "Drucke Rechnung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If

                    ElseIf CType(drM("IvaID" & i + 1), String).StartsWith("IS") Then
                        IsSplitPayment = True
                    End If

                    If IsPrezziIvati And CType(drM("IvaID" & i + 1), String).StartsWith("N") Then
                        IsPrezziIvatiNoIva = True
                    End If
                End If
            Next

            ' Per layout, ChkFitFieldIdx lists which ProdFieldWidth columns are copied after
            ' fitting, and ChkFitFieldWidth is sized to match: 2 entries for sportswear, 1 for
            ' universal, 4 otherwise.
            If CurrLayout = "sportswear" Then
                ChkFitFieldIdx = New Integer() {1, 2}
                ChkFitFieldName = New String() {DescFldName, "DescMis"}
                ReDim ChkFitFieldWidth(1)

            ElseIf CurrLayout = "universal" Then
                ChkFitFieldIdx = New Integer() {1}
                ChkFitFieldName = New String() {DescFldName}
                ReDim ChkFitFieldWidth(0)

            Else
                ChkFitFieldIdx = New Integer() {0, 1, 2, 3}
                ChkFitFieldName = New String() {"ModID", DescFldName, "DescMis", "DescCol"}
                ReDim ChkFitFieldWidth(3)

            End If

        End If


        ' The ship-to address counts as different only when SpedNome is non-blank; a non-blank
        ' phone or email adds one more row.
        If drM("SpedNome") IsNot DBNull.Value Then
            If CType(drM("SpedNome"), String).Trim() <> "" Then
                IsSpedDiversa = True

                If (drM("SpedTel") IsNot DBNull.Value AndAlso CType(drM("SpedTel"), String).Trim() <> "") _
                        Or (drM("SpedEmail") IsNot DBNull.Value AndAlso CType(drM("SpedEmail"), String).Trim() <> "") Then
                    IsSpedTelEmail = True
                End If

                ' On distributor invoices addressed to CfgDistributorID, the first customer-box
                ' label is replaced in the customer's language: Italian, German, or English for
                ' any other.
                If (IsDistributor And CType(drM("CliID"), Int32) = CfgDistributorID) Then ' in caso di split rimpiazzo descrizione 'Destinazione diversa'
                    Select Case CliForLingua
                        Case "Ita" : CliBoxDesc(0) = "Destinazione finale:"
                        Case "Deu" : CliBoxDesc(0) = "Endbestimmung:"
                        Case Else : CliBoxDesc(0) = "Final destination:"
                    End Select
                End If
            End If
        End If

        ' setup Rettangoli

        '     Cliente
        Dim CliRectY As Single = 0
        ' One address row is 0.625 LineH, that is 1.25 font heights.
        Dim ClilineHalf As Single = LineH * 0.625
        ' In envelope mode the box top is fixed at 550 document units from the page top, converted
        ' to an offset from PrintY, and raised by one LineH when a phone or email row is added.
        If CheckCliPosBusta.Checked Then
            CliRectY = 550 - PrintY
            If IsTelefonoCliente Or IsEmailCliente Then
                CliRectY = CliRectY - LineH
            End If
        End If

        ' Example: 5 base rows, +1 for phone/email and +6 for ship-to give 12 rows, so the height
        ' is 12 half-lines plus one font height. A ship-to block also raises the box by 5
        ' half-lines, but not above 0.
        Dim CliRowCount As Int16 = 5
        If IsTelefonoCliente Or IsEmailCliente Then CliRowCount += 1
        If IsDocsNomeCognome Then CliRowCount += 1
        If IsSpedDiversa Then
            CliRowCount += 6
            If IsSpedTelEmail Then CliRowCount += 1
            CliRectY = Math.Max(0, CliRectY - (ClilineHalf * 5))
        End If
        Dim CliRectH As Single = (ClilineHalf * CliRowCount) + FontStd.GetHeight(e.Graphics)

        Dim CliWidth As Single = 40
        Dim RightBlkMargin As Integer = 20
        ' The main invoice area starts 70 units below the bottom of the address box.
        Dim RadioMinY As Single = CliRectY + CliRectH + 70

        ' The header takes 3 lines, or 2 for a no-name receipt; the shipping block reserves 3
        ' lines only when CheckFattAcc is checked.
        Dim IpaGroupCount As Int16 = 3
        Dim FattAccGroupCount As Int16
        If CheckFattAcc.Checked Then
            FattAccGroupCount = 3
        Else
            FattAccGroupCount = 0
        End If
        If IsNoNameRicevuta Then IpaGroupCount = 2

        ' Colonne Cliente-Mittente
        Dim MitRectColX As Single
        Dim CliRectAddX As Single = 20
        Dim MitRectAddX As Single = 40
        Dim MitRectTmp As Rectangle
        Dim CliRectTmp As RectangleF
        Dim AddrRectTmp As Rectangle
        ' For "IT" the address box is a 1150-wide column on the right with the logo area to its
        ' left; otherwise the box sits in the left half and the logo area takes the right half.
        If PackageCountry = "IT" Then
            MitRectColX = 1150
            MitRectTmp = New Rectangle(PrintX + PrintXsize - MitRectColX, PrintY + CliRectY, MitRectColX, CliRectH)
            CliRectTmp = New RectangleF(MitRectTmp.X + 12, MitRectTmp.Y + FontStd.GetHeight(e.Graphics) / 2, MitRectTmp.Width, ClilineHalf)
            AddrRectTmp = New Rectangle(0, 0, PrintXsize - MitRectTmp.Width - CliRectAddX + PrintX, PrintY + RadioMinY - CliRectAddX)
        Else
            MitRectColX = PrintXsize / 2
            MitRectTmp = New Rectangle(PrintX + CliWidth, PrintY + CliRectY, MitRectColX - CliWidth - 20, CliRectH)
            CliRectTmp = New RectangleF(MitRectTmp.X + 12, MitRectTmp.Y + FontStd.GetHeight(e.Graphics) / 2, MitRectTmp.Width - 12, ClilineHalf)
            AddrRectTmp = New Rectangle(PrintX + PrintXsize / 2, PrintY, PrintXsize / 2, PrintY + RadioMinY - 50)
        End If

        '     Reparto Descrizione
        Dim DescLineH As Single = FontStd.GetHeight(e.Graphics) * DefDetailLineH
        ' PrtPageNumber is first called in calculation mode with a dummy rectangle only to get its
        ' height, which then pins the real page-number band to the bottom of the printable area.
        Dim drNoNomeDitta As New RectangleF(1, 1, PrintXsize - MitRectAddX, 1)
        Dim IsCalcOnly As Boolean = True
        Dim PageNumberH As Single = PrtPageNumber(e, drNoNomeDitta, IsCalcOnly)
        drNoNomeDitta = New RectangleF(PrintX + MitRectAddX, (PrintY + PrintYsize) - PageNumberH, PrintXsize - MitRectAddX, PageNumberH)

        '     Header Main
        Dim MainRect As New Rectangle(PrintX + MitRectAddX, PrintY + RadioMinY, PrintXsize - MitRectAddX, PrintYsize - RadioMinY - drNoNomeDitta.Height)

        ' The header band sits at the top of MainRect, one LineH per header group.
        Dim MainHeaderRect As New Rectangle(MainRect.X, MainRect.Y, MainRect.Width, IpaGroupCount * LineH)
        Dim MainHeadRowRecDocID As New RectangleF(MainHeaderRect.X, MainHeaderRect.Y, MainHeaderRect.Width, LineH)

        '   Pagamenti - Totali
        Dim PayTotalH As Single = 0
        Dim LineSpace As Single = 10
        ' Room below the footer for the split-payment total: 2.5 lines plus LineSpace.
        If IsSplitPayment Then
            PayTotalH = LineH * 2.5 + LineSpace
        End If

        '     Footer Main
        Dim MainFooterH As Single = PrtFooter(e, Nothing, IsCalcOnly, IsPrezziIvatiNoIva)

        '     Testo
        Dim TestoFont As Font = CType(FontStd.Clone(), Font)
        ' The document text font shrinks in 0.25-point steps until the text fits the main width or
        ' the size would reach 0.25; for example, a 10-point font tries 9.75, then 9.5, and so on.
        Dim TestoStr As String = ""
        Dim TestoOffset As Single = 16
        Dim TestoSize As SizeF
        If Not drM("TestoDoc") Is DBNull.Value AndAlso CType(drM("TestoDoc"), String).Trim() > "" Then
            TestoStr = CType(drM("TestoDoc"), String).Trim()
            TestoSize = e.Graphics.MeasureString(TestoStr, TestoFont)

            Dim XcurrentSize As Single = 0
            While TestoSize.Width > PrintXsize - MitRectAddX AndAlso FontStd.Size - XcurrentSize > 0.25
                XcurrentSize = XcurrentSize + 0.25
                TestoFont = New Font(FontStd.FontFamily, FontStd.Size - XcurrentSize)
                TestoSize = e.Graphics.MeasureString(TestoStr, TestoFont)
            End While

            ' Height is capped to the detail area left on one page. Text beyond it is cut by the
            ' DrawString rectangle.
            Dim MaxTestoH As Single = MainRect.Height - (IpaGroupCount + FattAccGroupCount) * LineH - PayTotalH - MainFooterH - RightBlkMargin - IntestazH - TestoOffset * 2 - 1
            If TestoSize.Height > MaxTestoH Then
                TestoSize.Height = MaxTestoH
            End If

        End If

        ' Vertical stack: header, detail area, footer, then a gap of RightBlkMargin plus
        ' PayTotalH, then the shipping block. The detail area gets whatever height remains;
        ' ReqReadyMainRect adds IntestazH and the line width back.
        Dim MainDetailBackH As Single = MainRect.Height - (IpaGroupCount + FattAccGroupCount) * LineH - PayTotalH - MainFooterH - IntestazH - RightBlkMargin - GrLineWidth

        Dim ReqReadyMainRect As New Rectangle(MainRect.X, MainRect.Y + MainHeaderRect.Height, MainRect.Width, MainDetailBackH + IntestazH + GrLineWidth)
        Dim ReqReadyFootRect As New Rectangle(MainRect.X, ReqReadyMainRect.Y + ReqReadyMainRect.Height, MainRect.Width, MainFooterH)
        Dim ReqReadySpedRect As New Rectangle(MainRect.X, ReqReadyFootRect.Y + ReqReadyFootRect.Height + RightBlkMargin + PayTotalH, MainRect.Width, FattAccGroupCount * LineH)
        Dim ReqReadySpedHeaderRect As New RectangleF(ReqReadySpedRect.X, ReqReadySpedRect.Y, ReqReadySpedRect.Width, LineH)

        ' The layout needs at least 1910 units of width and five lines of detail height; otherwise
        ' the error is reported and the whole print job is cancelled.
        If ReqReadyMainRect.Width < 1910 OrElse ReqReadyMainRect.Height < 5 * LineH Then
            Dim msg As String = "Die eingestellte Druckfläche ist zu klein!"
            If isFattDiretta Then
                msgAvvisoFattDiretta.Add("! " & msg)
                msgBloccoFattDiretta.Add("! " & msg)
            Else
                MessageBox.Show(msg, "PrintDoc_PrintPage", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            e.Cancel = True
            Exit Sub
        End If

        ' preparo le larghezze
        Dim FittedWidth() As Single = FitToWidth(ProdFieldWidth, ReqReadyMainRect.Width)
        ' Copies the fitted widths of the layout's chosen columns, by position, into
        ' ChkFitFieldWidth.
        For PassIndex As Integer = 0 To ChkFitFieldName.Length - 1
            ChkFitFieldWidth(PassIndex) = FittedWidth(ChkFitFieldIdx(PassIndex))
        Next

        '--------------- PrtBackgroundImage
        If PrintGraphics Then

            ' Logo, borders and background are drawn only when PrintGraphics is set; otherwise
            ' only the footer border is drawn.
            If IsLogoDitta Then
                If FattLogoPage Then
                    PrtLogoDittaFullPage(e)
                Else
                    PrtLogoDitta(e, AddrRectTmp)
                End If
            End If

            Dim BorderPen As New Pen(BrushStd.Color, GrLineWidth)

            ' Rounded frame with corner radius rOffset: four quarter arcs clockwise from the
            ' top-left at 180 degrees, joined by straight edges when the figure closes.
            Dim gmpath As New Drawing2D.GraphicsPath
            Dim rOffset As Integer = 40
            If Not IsNoNameRicevuta And FattBordoIndirizzo Then
                gmpath.StartFigure()
                gmpath.AddArc(MitRectTmp.X, MitRectTmp.Y, rOffset * 2, rOffset * 2, 180, 90)
                gmpath.AddArc(MitRectTmp.Width + MitRectTmp.X - (rOffset * 2), MitRectTmp.Y, rOffset * 2, rOffset * 2, 270, 90)
                gmpath.AddArc(MitRectTmp.Width + MitRectTmp.X - (rOffset * 2), MitRectTmp.Height + MitRectTmp.Y - (rOffset * 2), rOffset * 2, rOffset * 2, 0, 90)
                gmpath.AddArc(MitRectTmp.X, MitRectTmp.Height + MitRectTmp.Y - (rOffset * 2), rOffset * 2, rOffset * 2, 90, 90)
                gmpath.CloseFigure()
                e.Graphics.DrawPath(BorderPen, gmpath)
            End If

            If CheckFattAcc.Checked Then
                If IsSpedDiversa Then
                    ' Shades the lower half of the address box, where the ship-to address lies,
                    ' but only on shipping documents with a different destination.
                    e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(MitRectTmp.X + GrLineWidth, MitRectTmp.Y + MitRectTmp.Height / 2 - GrLineWidth, MitRectTmp.Width - GrLineWidth * 2, MitRectTmp.Height / 2))
                End If
            End If
            e.Graphics.DrawRectangle(BorderPen, MainHeaderRect)

            e.Graphics.DrawRectangle(BorderPen, ReqReadyMainRect)

            ' Inset by half the border width so the background fill does not paint over the border
            ' line.
            Dim BackRect As Rectangle = New Rectangle(ReqReadyMainRect.X + GrLineWidth / 2, ReqReadyMainRect.Y + GrLineWidth / 2, ReqReadyMainRect.Width - GrLineWidth, ReqReadyMainRect.Height - GrLineWidth)
            PrtSfondo(e, BackRect)

            e.Graphics.DrawRectangle(BorderPen, ReqReadyFootRect)

            If CheckFattAcc.Checked Then
                gmpath.StartFigure()
                gmpath.AddArc(ReqReadySpedRect.X, ReqReadySpedRect.Y, rOffset * 2, rOffset * 2, 180, 90)
                gmpath.AddArc(ReqReadySpedRect.Width + ReqReadySpedRect.X - (rOffset * 2), ReqReadySpedRect.Y, rOffset * 2, rOffset * 2, 270, 90)
                gmpath.AddArc(ReqReadySpedRect.Width + ReqReadySpedRect.X - (rOffset * 2), ReqReadySpedRect.Height + ReqReadySpedRect.Y - (rOffset * 2), rOffset * 2, rOffset * 2, 0, 90)
                gmpath.AddArc(ReqReadySpedRect.X, ReqReadySpedRect.Height + ReqReadySpedRect.Y - (rOffset * 2), rOffset * 2, rOffset * 2, 90, 90)
                gmpath.CloseFigure()
                e.Graphics.DrawPath(BorderPen, gmpath)
            End If
            gmpath.Dispose()
            BorderPen.Dispose()

        Else
            Dim BorderPen As New Pen(BrushStd.Color, GrLineWidth)
            e.Graphics.DrawRectangle(BorderPen, ReqReadyFootRect)
            BorderPen.Dispose()
        End If

        '---------------------- CliFor Address
        PrtCliente(e, CliRectTmp, IsSpedDiversa, IsSpedTelEmail)

        '---------------------- Intestazione
        PrtHeader(e, MainHeadRowRecDocID, drM)

        ' The first detail row sits just inside the border, GrLineWidth - 2 in from each side, one
        ' DescLineH tall; its Y advances row by row.
        Dim MainDetailRowRec As New RectangleF(ReqReadyMainRect.X + GrLineWidth - 2, ReqReadyMainRect.Y, ReqReadyMainRect.Width - ((GrLineWidth - 2) * 2), DescLineH)

        '---------------------- Righe
        Dim DetailRowNum As Int32 = 0
        Dim PrintHeight As Single

        ' Stays false unless a row or the document text does not fit.
        e.HasMorePages = False

        ' Each row is first measured with PrtDetail in calculation mode. If its bottom plus
        ' IntestazH would pass the detail area, another page is requested and CurrRowDetail stays
        ' on that row, so the next page starts with it. Otherwise the row is printed and Y
        ' advances.
        While CurrRowDetail < TblCompressa.DefaultView.Count

            PrintHeight = PrtDetail(e, MainDetailRowRec, DetailRowNum, True)
            If MainDetailRowRec.Y + PrintHeight + IntestazH > ReqReadyMainRect.Y + ReqReadyMainRect.Height Then
                e.HasMorePages = True
                Exit While
            End If

            PrintHeight = PrtDetail(e, MainDetailRowRec, DetailRowNum, False)
            MainDetailRowRec.Y = MainDetailRowRec.Y + PrintHeight
            DetailRowNum += 1

            CurrRowDetail += 1

        End While ' CurrRowDetail < TblCompressa.DefaultView.Count

        ' Testo documento
        If CurrRowDetail = TblCompressa.DefaultView.Count AndAlso TestoStr <> "" Then
            ' The text box is only tried once all rows are printed. If it does not fit, the next
            ' page skips setup, since CurrRowDetail equals the row count, prints no rows and
            ' places the text at the top.
            Dim RightMarginOffset As Single = TestoSize.Width + TestoOffset * 2
            Dim TestoHeight As Single = TestoSize.Height + TestoOffset * 2
            If MainDetailRowRec.Y + TestoHeight + IntestazH > ReqReadyMainRect.Y + ReqReadyMainRect.Height Then
                e.HasMorePages = True
            Else
                ' Centers the box; for example, a width of 2000 and a text width of 1500 plus 32
                ' of padding give DeltaX 234.
                Dim DeltaX As Single = (ReqReadyMainRect.Width - RightMarginOffset) / 2
                Dim TestoRect As New Rectangle(ReqReadyMainRect.X + DeltaX, MainDetailRowRec.Y + IntestazH, RightMarginOffset, TestoHeight)
                Dim TestoRectF As RectangleF = New Rectangle(TestoRect.X + TestoOffset, TestoRect.Y + TestoOffset, TestoSize.Width + TestoOffset, TestoSize.Height + TestoOffset)
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, TestoRect)
                Using TestoPen As New Pen(Color.Gray, GrLineWidth)
                    e.Graphics.DrawRectangle(TestoPen, TestoRect)
                End Using
                e.Graphics.DrawString(TestoStr, TestoFont, Brushes.Black, TestoRectF)
            End If
        End If

        '---------------------- PageNumber
        IsCalcOnly = False
        ' The page number is printed on every page.
        PrtPageNumber(e, drNoNomeDitta, IsCalcOnly)

        '---------------------- Footer Group
        If Not e.HasMorePages Then

            ' The footer totals are printed only on the document's last page.
            PrtFooter(e, ReqReadyFootRect, False, IsPrezziIvatiNoIva)

            ' ----------------- SplitPay Totale ----------------
            If IsSplitPayment Then
                ' The split-payment total is right-aligned at 60% of the footer width, LineSpace
                ' below the footer.
                Dim SplitPayTotW As Single = ReqReadyFootRect.Width * 0.6
                PrtSplitPayTotale(e, New RectangleF(ReqReadyFootRect.X + (ReqReadyFootRect.Width - SplitPayTotW), ReqReadyFootRect.Y + ReqReadyFootRect.Height + LineSpace, SplitPayTotW, PayTotalH - LineSpace))
            End If

            If CheckFattAcc.Checked Then
                PrtSped(e, ReqReadySpedHeaderRect)
            End If

            ' Moves on to the next document and resets the counters, so the next event runs the
            ' document setup again; printing stops after the last position in DocPosition.
            CurrRowMain += 1
            CurrRowDetail = 0
            CurrPage = 0
            If CurrRowMain < DocPosition.Count Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Paints the detail background using the same FitToWidth column widths as the rows, skipping
    ''' zero-width columns. Row and watermark modes draw a vertical separator at each column's left
    ''' edge except the first; grid mode fills columns alternately light gray and light yellow.
    ''' </summary>
    Private Sub PrtSfondo(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal DetailRect As Rectangle)
        Dim FittedWidth() As Single = FitToWidth(ProdFieldWidth, DetailRect.Width)
        Dim CurrRectX As Int32 = 0
        Dim ColIdx As Int16 = 0

        Dim j As Int16
        For j = 0 To FittedWidth.Length - 1
            If FittedWidth(j) > 0 Then

                If (RadioSfondoRighe.Checked Or RadioSfondoWaterSign.Checked) _
                        AndAlso ColIdx > 0 Then e.Graphics.DrawLine(PenStd, DetailRect.X + CurrRectX, DetailRect.Y, DetailRect.X + CurrRectX, DetailRect.Y + DetailRect.Height)

                If RadioSfondoRetino.Checked Then
                    Dim ColRect As Rectangle = DetailRect
                    ColRect.Width = FittedWidth(j)
                    ColRect.X += CurrRectX
                    If ColIdx Mod 2 = 0 Then
                        e.Graphics.FillRectangle(Brushes.LightGray, ColRect)
                    Else
                        e.Graphics.FillRectangle(Brushes.LightYellow, ColRect)
                    End If
                End If

                ' Each width is rounded to an integer as it is added, so the separators follow the
                ' rounded running sum.
                CurrRectX += CInt(FittedWidth(j))
                ColIdx += 1
            End If
        Next

        If RadioSfondoWaterSign.Checked Then

            Dim ImageSize(1) As Single
            ' The watermark image is read from a per-company folder under PicturePath.
            Dim LogoPath As String = PicturePath & "\Logo" & DittaKeyNbr & "\LogoWatersign.jpg"
            Dim img As Image = Nothing
            Dim ConstColorMatrixImgAttr As ImageAttributes = Nothing
            Try
                img = Image.FromFile(LogoPath)
                ImageSize(0) = img.Width
                ImageSize(1) = img.Height
                Dim ImgDirectRect As Rectangle = ResizeLogo(ImageSize, DetailRect, True)

                ' The matrix is the identity except for alpha, which is scaled by BlendValue, so
                ' the image is drawn at 20% opacity.
                Dim BlendValue As Single = 0.2F

                ' define a ColorMatrix to make the image semi-transparent
                ' by specifying BlendValue as the alpha component
                Dim CurrLineColorMatrixElements As Single()()
                CurrLineColorMatrixElements = New Single()() _
                  {New Single() {1, 0, 0, 0, 0}, _
                   New Single() {0, 1, 0, 0, 0}, _
                   New Single() {0, 0, 1, 0, 0}, _
                   New Single() {0, 0, 0, BlendValue, 0}, _
                   New Single() {0, 0, 0, 0, 1}}
                Dim CurrLineColorMatrixLine As ColorMatrix = New ColorMatrix(CurrLineColorMatrixElements)
                ConstColorMatrixImgAttr = New ImageAttributes

                ConstColorMatrixImgAttr.SetColorMatrix(CurrLineColorMatrixLine, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

                e.Graphics.DrawImage(img, ImgDirectRect, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ConstColorMatrixImgAttr)

            Catch ex As Exception
                ' Any failure while loading or drawing is reported as a missing image file; the
                ' page is still printed without the watermark.
                Dim msg As String = "Bilddatei " & LogoPath & " nicht mehr vorhanden!"
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("->" & msg)
                Else
                    MessageBox.Show(msg, "PrintDoc_PrintPage", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Finally
                ' Both GDI objects are released whether drawing succeeded or not.
                If ConstColorMatrixImgAttr IsNot Nothing Then ConstColorMatrixImgAttr.Dispose()
                If img IsNot Nothing Then img.Dispose()
            End Try

        End If

    End Sub

End Class
