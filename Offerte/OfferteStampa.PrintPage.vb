' Prints the selected offers, one page per PrintPage call, using shared counters so that each call
' continues where the previous one stopped. CurrRowMain indexes DocIdxToPrint to pick the offer,
' and CurrRowDetail indexes the lines in FKOfferteDetailOfferteBindingSource. When CurrRowDetail
' is 0 a new offer begins, so its row, customer, language labels (LoadTerminiStampa) and number
' formats are loaded before anything is laid out. Each page then places the customer box, the
' table frame, as many detail lines as fit, an optional document text and the page number. The
' payment footer is printed, and the counters move to the next offer, only on an offer's last
' page. BeginPrint resets the counters, while the position-changed handler and FilterChanged keep
' the on-screen offer list in step.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Stampa

Partial Public Class OfferteStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the layout and the caption for the offer now current in OfferteBindingSource; with
    ''' an empty source nothing runs, so Current is never read without a row.
    ''' </summary>
    Private Sub TblMain_PositionChanged(sender As Object, e As System.EventArgs)
        If OfferteBindingSource.Count > 0 Then
            Dim dr As DataRow = CType(OfferteBindingSource.Current, DataRowView).Row
            SetCurrInsegnaLayout(dr("LayoutInsegna"))
            SetupControlsAccordingLayout()
            ' With ID 12 and RagioneSoc "X" the caption reads "Angebot Nr. 12 <date> X", the date
            ' in the current culture's short format; the caption stays German whatever the
            ' customer's language.
            LabCaptionOfferteDetail.Text = "Angebot Nr. " & dr("ID").ToString & " " & CDate(dr("data")).ToShortDateString & " " + dr("RagioneSoc")
        End If
    End Sub

    ''' <summary>
    ''' Joins the option and customer filter expressions with AND only when both are nonempty: "A=1"
    ''' and "B=2" give "A=1 AND B=2", an empty OptionFilter gives CliFilter alone, and two empty
    ''' filters clear the filter.
    ''' </summary>
    Private Sub FilterChanged()
        Dim CompleteFilter As String = OptionFilter
        ' Comparing with "" is true for any nonempty string; a Nothing string compares as empty in
        ' a VB string comparison.
        If OptionFilter > "" Then
            If CliFilter > "" Then
                CompleteFilter &= " AND " + CliFilter
            End If
        Else
            CompleteFilter = CliFilter
        End If
        OfferteBindingSource.Filter = CompleteFilter
    End Sub

    ''' <summary>
    ''' Fills the label arrays in the customer's language, with "Ita" and "Deu" handled and any
    ''' other value falling back to English, then picks the column widths and decides whether the
    ''' discount column is shown; it reads CliForLingua and drCli, so it must run after PrintPage
    ''' has set them for the current offer.
    ''' </summary>
    Private Sub LoadTerminiStampa()
        Select Case CliForLingua
            Case "Ita"
                CliBoxDesc(0) = "Destinazione:"
                Pagina = "pagina "
                ProdFieldDesc(0) = "Articolo"
                ProdFieldDesc(1) = "Descrizione"
                ProdFieldDesc(2) = "Misura"
                ProdFieldDesc(3) = "Esecuzione"
                ProdFieldDesc(4) = "Pezzi"
                ProdFieldDesc(5) = "Prezzo"
                ProdFieldDesc(6) = "Sco."
                ProdFieldDesc(7) = "Importo"
                ProdFieldDesc(8) = "Note"
                HeadLine1Desc(0) = ""
                HeadLine1Desc(1) = "Data: "
                HeadLine1Desc(2) = "n.: "
                HeadLine1Desc(3) = "Offerta"
                HeadLine1Desc(4) = "Offerta residua"
                HeadLine2Desc(0) = "Cliente n.: "
                HeadLine2Desc(1) = "data consegna: "
                HeadLine2Desc(2) = ""
                HeadLine3Desc(0) = "trasporto: "
                HeadLine3Desc(1) = "porto: "
                HeadLine3Desc(2) = "agente: "
                HeadLine3Desc(3) = "pagamento: "
                FootDesc(0) = "Totale (senza Iva)"
                FootDesc(1) = "Totale (Iva compresa)"
            Case "Deu"
                CliBoxDesc(0) = "Bestimmungsort:"
                Pagina = "Seite "
                ProdFieldDesc(0) = "Artikel"
                ProdFieldDesc(1) = "Beschreibung"
                ProdFieldDesc(2) = "Mass"
                ProdFieldDesc(3) = "Ausführung"
                ProdFieldDesc(4) = "Stück"
                ProdFieldDesc(5) = "Preis"
                ProdFieldDesc(6) = "Sko."
                ProdFieldDesc(7) = "Betrag"
                ProdFieldDesc(8) = "Noten"
                HeadLine1Desc(0) = ""
                HeadLine1Desc(1) = "Datum: "
                HeadLine1Desc(2) = "Nr.: "
                HeadLine1Desc(3) = "Angebot"
                HeadLine1Desc(4) = "Restangebot"
                HeadLine2Desc(0) = "Kunde Nr.: "
                HeadLine2Desc(1) = "Liefertermin: "
                HeadLine2Desc(2) = ""
                HeadLine3Desc(0) = "Transport: "
                HeadLine3Desc(1) = "Porto: "
                HeadLine3Desc(2) = "Vertreter: "
                HeadLine3Desc(3) = "Zahlung: "
                FootDesc(0) = "Summe (ohne MwSt)"
                FootDesc(1) = "Summe (Mwst inklusiv)"
            Case Else
                CliBoxDesc(0) = "Destination:"
                Pagina = "Page "
                ProdFieldDesc(0) = "Article"
                ProdFieldDesc(1) = "Description"
                ProdFieldDesc(2) = "Size"
                ProdFieldDesc(3) = "Color"
                ProdFieldDesc(4) = "pieces"
                ProdFieldDesc(5) = "Price"
                ProdFieldDesc(6) = "Disc."
                ProdFieldDesc(7) = "Amount"
                ProdFieldDesc(8) = "Notes"
                HeadLine1Desc(0) = ""
                HeadLine1Desc(1) = "Date: "
                HeadLine1Desc(2) = "n.: "
                HeadLine1Desc(3) = "Offer"
                HeadLine1Desc(4) = "Restoffer"
                HeadLine2Desc(0) = "Customer n.: "
                HeadLine2Desc(1) = "delivery date: "
                HeadLine2Desc(2) = ""
                HeadLine3Desc(0) = "carrier: "
                HeadLine3Desc(1) = "Porto: "
                HeadLine3Desc(2) = "agent: "
                HeadLine3Desc(3) = "Payment: "
                FootDesc(0) = "Total (without Vat)"
                FootDesc(1) = "Total (Vat included)"
        End Select
        ' These names share their index with ProdFieldDesc and ProdFieldWidth; index 6 is Sconto,
        ' the column the checks below hide by setting its width to zero.
        ProdFieldName = New String() {"ModID", "DescMod", "DescMis", "DescCol", "Quantita", "Prezzo", "Sconto", "Importo", "Note"}

        If CurrLayout = "universal" Then
            ' ProdFieldWidth is a copy of the layout array, so setting ProdFieldWidth(6) = 0 below
            ' leaves ProdFieldWidthUniv and ProdFieldWidthWood as they are for later documents.
            ' With any other CurrLayout value, ProdFieldWidth keeps whatever it held before.
            ProdFieldWidth = ProdFieldWidthUniv.Clone()
        ElseIf CurrLayout = "woodcarvings" Then
            ProdFieldWidth = ProdFieldWidthWood.Clone()
        End If

        '----------> default terms
        Dim strTabCauParti As String = "OFF"
        ' The TabCauParti row with ID "OFF" supplies the document title from its language column,
        ' such as "CauDeu" for German; without that row HeadLine1Desc(0) keeps the empty value set
        ' above.
        Dim drTmp = DsOfferte1.TabCauParti.FindByID(strTabCauParti)
        If Not drTmp Is Nothing Then HeadLine1Desc(0) = drTmp("Cau" & CliForLingua)
        '---------------> check sconto 
        If ScontoActive = 2 Or ScontoActive = 4 Then    '<----- gestito attivo sempre o solo per clienti con sconto
            ' This is only a warning; printing goes on with the zero-width column.
            If ProdFieldWidth(6) = 0 Then _
                MessageBox.Show("Die Skontospalte wurde aktiviert, doch im Drucklayout ist sie nicht vorhanden!" & vbCrLf & _
                                "Ändere die Einstellungen!", "Drucklayout Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            '------> additional control for active only for sconto customers
            If ScontoActive = 4 Then
                ' A null or zero Sconto hides the column, while a Sconto of 5, for example, leaves
                ' it as the layout set it.
                If drCli("Sconto") Is DBNull.Value OrElse Not drCli("Sconto") <> 0 Then
                    ProdFieldWidth(6) = 0
                    Exit Sub
                End If
            End If
        Else
            ProdFieldWidth(6) = 0
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Resets the counters at the start of every print job, so printing the same PrintDocument
    ''' again starts from the first offer and its first line.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        CurrHeaderPage = 0
        CurrRowMain = 0
        CurrRowDetail = 0
        CurrPage = 0
    End Sub

    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Document units are 1/300 inch while MarginBounds is in 1/100 inch, hence Mult 3: a
        ' one-inch left margin of 100 becomes 300.
        e.Graphics.PageUnit = GraphicsUnit.Document
        Dim Mult As Integer = 3
        Dim MarginX As Integer = e.MarginBounds.Left * Mult
        Dim MarginY As Integer = e.MarginBounds.Top * Mult
        Dim MarginWidth As Integer = e.MarginBounds.Width * Mult
        Dim MarginHeight As Integer = e.MarginBounds.Height * Mult
        ' Fonts and the pen are rebuilt on each page from FontStd and BrushStd, and the previous
        ' instances are disposed first so only one of each stays alive.
        If FontBold IsNot Nothing Then FontBold.Dispose()
        FontBold = New Font(FontStd, FontStyle.Bold)
        If FontIntestaz IsNot Nothing Then FontIntestaz.Dispose()
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)
        ' LineH is two font heights in document units and IntestazH is one: a font height of 50
        ' gives LineH 100 and IntestazH 50.
        LineH = FontStd.GetHeight(e.Graphics) * 2
        IntestazH = LineH / 2
        GrLineWidth = 4
        If PenStd IsNot Nothing Then PenStd.Dispose()
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)
        ' Both flags are set only on the first page of an offer, so continuation pages size and
        ' print the customer box without the destination lines.
        Dim HasManualDest As Boolean = False
        Dim HasAddInfoDest As Boolean = False
        '------------------> print standard terms only at beginning of a document
        If CurrRowDetail = 0 Then
            ' Positioning OfferteBindingSource makes FKOfferteDetailOfferteBindingSource list this
            ' offer's lines, which the measuring and printing loops below walk by CurrRowDetail.
            OfferteBindingSource.Position = DocIdxToPrint(CurrRowMain)
            ' Mono gives the lines of the offer moved to a list unsorted: the order chosen is set on it again.
            FKOfferteDetailOfferteBindingSource.Sort = FKOfferteDetailOfferteBindingSource.Sort
            drM = OfferteBindingSource.Item(DocIdxToPrint(CurrRowMain)).Row

            If drM Is Nothing Then
                MsgBox("Assertion failed: DocIdxToPrint returns an invalid Offerte row!")
                Exit Sub
            End If
            ' The customer is reloaded from the database by CliID before lookup; drCli then feeds
            ' the language, the price list, LoadTerminiStampa and the destination caption.
            ClientiTableAdapter1.FillByID(DsOfferte1.Clienti, drM("CliID"))
            drCli = DsOfferte1.Clienti.FindByID(drM("CliID"))

            '---------------------> set lingua documento
            CliForLingua = drCli("Lingua")
            '---------------------> set lista prezzi da usare per cliente
            Dim CurrListinoID As String = "BASE"    '<----------- default iniziale per prezzi
            Dim strListMsg As String
            ' A missing price list only raises a message; CurrListinoID stays "BASE" and the offer
            ' is still printed.
            If drCli("Listino") IsNot DBNull.Value Then
                CurrListinoID = drCli("Listino")
            Else
                strListMsg = "Keine Preislistendefinition für Kunde " + drCli("RagioneSoc") + vbCrLf + _
                        "fahre fort mit Währung ""Euro"""
                MessageBox.Show(strListMsg, "Check Preisliste", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            '--------------------> set label terminologia documento
            LoadTerminiStampa()
            '----------------------> set campi per verifica scorrimento campi prodotto
            Dim idx() As Integer = {1, 3, 8}
            ' Indices 1, 3 and 8 are the positions of DescMod, DescCol and Note in ProdFieldName;
            ' the matching widths are filled in on every page from the fitted column widths.
            Dim nm() As String = {"DescMod", "DescCol", "Note"}
            Dim wdt(2) As Single
            ChkFitFieldIdx = idx
            ChkFitFieldName = nm
            ChkFitFieldWidth = wdt
            '----------------> set prezzi ivati
            IsPrezziIvati = GetPrezziIvatiInfo(CurrListinoID)

            '-----------------> set formati prezzi e totali
            Dim GetPrz As New GetPrezzi.GetPrezzi
            ' The price helper is pointed at the same connection and price list; only its
            ' FormatPrezzi is read here.
            GetPrz.ConnStr = SqlConn.ConnectionString
            GetPrz.PrezziKeys.TabID = CurrListinoID
            GetPrz.DBType = "Sql"
            FormatTotali = "#,##0.00"      '<---------- impostazione di default!
            FormatPrezzi = "#,##0.00"

            ' A returned format of "0.00 abc" gives FormatTotali "#,##0.00 abc" and FormatPrezzi
            ' "#,##" plus the text before the first space, "#,###,##0.00"; Substring needs a space
            ' in FormatTotali.
            If Not GetPrz.FormatPrezzi Is Nothing Then
                FormatTotali = "#,##" & GetPrz.FormatPrezzi
                FormatPrezzi = "#,##" & FormatTotali.Substring(0, FormatTotali.IndexOf(Chr(32)))
            End If

            '---------------------> imposta dest merce
            If drM("SpedNome") IsNot DBNull.Value AndAlso CStr(drM("SpedNome")).Trim <> "" Then
                ' A nonblank SpedNome makes a manual destination, and a nonblank phone or email
                ' adds one more line; AndAlso binds tighter than Or, so each side is checked as a
                ' pair.
                HasManualDest = True
                If drM("SpedTel") IsNot DBNull.Value AndAlso CStr(drM("SpedTel")).Trim <> "" Or _
                    drM("SpedEmail") IsNot DBNull.Value AndAlso CStr(drM("SpedEmail")).Trim <> "" Then
                    HasAddInfoDest = True
                End If
                ' For the distributor's own offers the box title becomes "final destination" in
                ' the customer's language; this has to come after LoadTerminiStampa, which would
                ' otherwise overwrite it.
                If IsDistributor And CInt(drM("CliID")) = CfgDistributorID Then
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
        End If


        '------------> rettangolo box indirizzo anagrafica incluso titolo
        Dim posX_CliRect As Single   '<-------------- for customer info box
        Dim CliRect As Rectangle
        Dim CliBox As RectangleF
        Dim RectDitta As Rectangle
        Dim LinesHbox As Single = LineH * 0.625     '<--------- spaziatura considerata "normale"
        Dim HRectTmp As Single
        ' posX_CliRect is added to MarginY as a vertical offset; with envelope placement the box
        ' top lands 550 document units from the page top, raised by one LineH when phone or email
        ' is printed, and otherwise it stays 0 at the top margin.
        If CheckCliPosBusta.Checked Then
            posX_CliRect = 550 - MarginY        '<----- indirizzo da mettere in centro su busta di dimensione A4 diviso 3
            If IsTelefonoCliente Or IsEmailCliente Then posX_CliRect -= LineH
        End If

        ' NRighe counts the box's text lines: name and surname, full address, phone, a destination
        ' and its extra line give 1 + 5 + 1 + 6 + 1 = 14.
        Dim NRighe As Short = 0
        If IsDocsNomeCognome Then NRighe = 1  '<------ nome e cognome
        If CheckCliOnlyName.Checked Then
            NRighe += 2
        Else
            NRighe += 5
            If IsTelefonoCliente Or IsEmailCliente Then NRighe += 1
            If HasManualDest Then
                NRighe += 6
                If HasAddInfoDest Then NRighe += 1
                ' The destination adds seven lines, so the box top moves up by five box lines but
                ' never above the top margin.
                posX_CliRect = Math.Max(0, posX_CliRect - LinesHbox * 5)    '---------> avevo aggiunto righe --> sposto a sinistra
            End If
        End If

        ' With a font height of 50, LinesHbox is 62.5, and 14 lines give 875 + 50 = 925.
        HRectTmp = LinesHbox * NRighe + FontStd.GetHeight(e.Graphics)     '<---------- linee lunghezza "normale"

        Dim recCliW As Single = 20
        Dim RecCli_TitleW As Single = 40
        Dim CliIdxW As Single
        ' For "IT" the customer box is 1150 wide against the right margin with the company area to
        ' its left; otherwise the box sits in the left half from x 120 or more and the company
        ' area in the right half, and in both cases the company area's height is set later.
        If PkgCountry = "IT" Then
            CliIdxW = 1150
            CliRect = New Rectangle(MarginX + MarginWidth - CliIdxW, MarginY + posX_CliRect, CliIdxW, HRectTmp)

            ''---------------------------> dati cliente
            CliBox = New RectangleF(CliRect.X + 12, CliRect.Y + FontStd.GetHeight(e.Graphics) / 2, CliRect.Width, LinesHbox)

            ''------------> rettangolo ditta
            RectDitta = New Rectangle(0, 0, MarginWidth - CliRect.Width - recCliW + MarginX, 0)     '<---- by default non stampo rettangolo, ma dimensione 1

        Else
            CliIdxW = MarginWidth / 2
            CliRect = New Rectangle(Math.Max(MarginX, 120), MarginY + posX_CliRect, CliIdxW - RecCli_TitleW - 20, HRectTmp)

            ''---------------------------> dati cliente
            CliBox = New RectangleF(CliRect.X + 12, CliRect.Y + FontStd.GetHeight(e.Graphics) / 2, CliRect.Width - 12, LinesHbox)

            ''------------> rettangolo ditta
            RectDitta = New Rectangle(MarginX + MarginWidth / 2, MarginY, MarginWidth / 2, 0)     '<---- by default non stampo rettangolo, ma dimensione 1
        End If


        '-----------------> y header main table
        Dim yHeaderMainTbl As Single = 40

        '-----------------> y detail main table
        Dim yDetailMainTbl As Single = posX_CliRect + HRectTmp + 70

        '------------> main table row and col default
        Dim DefMainRow As Short = 3  '<--- number of fixed rows used for total and bill conditions
        ' DefMainRow lines form the table header and DefMainCol lines form the footer row under
        ' the detail area.
        Dim DefMainCol As Short = 1  '<---- number of columns in footer row
        Dim TotaleH As Single = LineH
        Dim CalcOnly As Boolean = True
        ' For the "IT" placement, where RectDitta starts at y 0, this height ends 20 units above
        ' the table top, which lies yDetailMainTbl (the customer box bottom plus 70) below the top
        ' margin.
        RectDitta.Height = MarginY + yDetailMainTbl - recCliW
        Dim DetailLineH As Single = FontStd.GetHeight(e.Graphics) * DefDetailLineH  '<---- altezza di default del dettaglio

        ' Called with CalcOnly and no rectangle, PrtFooter only returns the footer height to
        ' reserve.
        Dim DefPageFooter As Single = PrtFooter(e, Nothing, CalcOnly)

        Dim FontFooter As Font = CType(FontStd.Clone, Font)  '<----------- to check testo lenght and eventually reduce font size
        Dim TestoDoc As String = ""
        Dim TestoDocH As Single = 16               '<--------- altezza spazio libero dopo testo doc
        Dim stringSize As SizeF
        If drM("TestoDoc") IsNot DBNull.Value AndAlso CStr(drM("TestoDoc")).Trim > "" Then     '<------- riduci in seguito se troppo lungo
            ' The font is shrunk for this text alone, through FontFooter, and FontStd stays
            ' unchanged for the rest of the page.
            TestoDoc = CStr(drM("TestoDoc")).Trim
            stringSize = e.Graphics.MeasureString(TestoDoc, FontFooter)
            Dim FontSzLimit As Single = 0
            ' The font shrinks in steps of 0.25 points until the text fits the table width, but
            ' not to zero, where the Font constructor throws.
            While stringSize.Width > MarginWidth - yHeaderMainTbl AndAlso FontStd.Size - FontSzLimit > 0.25
                FontSzLimit += 0.25
                FontFooter = New Font(FontStd.FontFamily, FontStd.Size - FontSzLimit)
                stringSize = e.Graphics.MeasureString(TestoDoc, FontFooter)
            End While
            Dim maxHtestoDoc As Single = MarginHeight - yDetailMainTbl - TotaleH - DefMainRow * LineH - DefPageFooter - IntestazH - TestoDocH * 2 - 1
            ' The height is capped so the boxed text plus its padding of 16 above and below can
            ' still fit in the detail box of one page.
            If stringSize.Height > maxHtestoDoc Then stringSize.Height = maxHtestoDoc
        End If
        Dim CurrFooterH As Single = MarginHeight - yDetailMainTbl - TotaleH - DefMainRow * LineH - DefPageFooter - IntestazH - GrLineWidth

        '-----------------------> verifica spazio elementi del dettaglio
        Dim HdrFields() As Single = FitToWidth(ProdFieldWidth, MarginWidth - yHeaderMainTbl)

        '----------------------> set indexes to check field fit
        For i As Integer = 0 To ChkFitFieldName.Length - 1
            ' Each page copies the fitted widths of the three text columns into ChkFitFieldWidth.
            ChkFitFieldWidth(i) = HdrFields(ChkFitFieldIdx(i))
        Next

        '-----------------------> check iniziale spazio dettaglio
        Dim RowIdxMainTbl As Integer = 0   '<--------- indicare indice riga della tabella main da stampare
        ' To save paper, the remaining lines and the text are measured without printing, and when
        ' they need less than CurrFooterH the page is shortened: content of 900 against 1346 cuts
        ' MarginHeight by 446, so totals and footer follow right under the content.
        If CheckSavePaper.Checked Then
            Dim DetailRectTmp = New RectangleF(0, 0, MarginWidth - yHeaderMainTbl, DetailLineH)
            Dim AvailDetailH As Single = 0
            ' Measuring advances CurrRowDetail, so it is restored and the printing loop starts
            ' from the same line.
            Dim currRowBak As Integer = CurrRowDetail
            While CurrRowDetail < Me.FKOfferteDetailOfferteBindingSource.Count
                AvailDetailH += PrtDetail(e, DetailRectTmp, RowIdxMainTbl, CalcOnly)
                CurrRowDetail += 1
            End While
            CurrRowDetail = currRowBak
            If TestoDoc <> "" Then AvailDetailH += stringSize.Height + TestoDocH * 2
            If AvailDetailH < CurrFooterH Then
                MarginHeight -= CInt(CurrFooterH - AvailDetailH)
                CurrFooterH = AvailDetailH
            End If
        End If
        ' The table is indented 40 units from the left margin and narrowed by the same amount; the
        ' totals line sits at the bottom of the possibly shortened margin area, and the header,
        ' detail and footer rectangles are stacked top to bottom from the table top.
        Dim RectTotale = New RectangleF(MarginX + yHeaderMainTbl, MarginY + MarginHeight - TotaleH, MarginWidth - yHeaderMainTbl, TotaleH)
        Dim RectMainTbl = New Rectangle(MarginX + yHeaderMainTbl, MarginY + yDetailMainTbl, MarginWidth - yHeaderMainTbl, MarginHeight - yDetailMainTbl - TotaleH)
        Dim RectMainTblHeader = New Rectangle(RectMainTbl.X, RectMainTbl.Y, RectMainTbl.Width, DefMainRow * LineH)
        Dim RectMainTblHeaderRow = New RectangleF(RectMainTblHeader.X, RectMainTblHeader.Y, RectMainTblHeader.Width, LineH)
        Dim RectMainTblDetail = New Rectangle(RectMainTbl.X, RectMainTbl.Y + RectMainTblHeader.Height, RectMainTbl.Width, CurrFooterH + IntestazH + GrLineWidth)
        Dim RectMainTblFooter = New RectangleF(RectMainTbl.X, RectMainTblDetail.Y + RectMainTblDetail.Height, RectMainTbl.Width, DefMainCol * LineH)

        '--------------------> check dest for minimum size
        If RectMainTblDetail.Width < 1910 Then
            ' 1910 document units is about 6.4 inches of usable table width; below that the print
            ' job is cancelled.
            MsgBox("Die eingestellte Druckfläche ist zu klein!")
            e.Cancel = True
            Exit Sub
        End If

        '----------------> print graphics objects (logo, cornici ...)
        If SalesPrintGraphics Then

            '-------------> prova per sflondo
            If CheckLogoDitta.Checked Then
                ' OfferteLogoPage chooses between a logo covering the whole page and one fitted
                ' inside the company area.
                If OfferteLogoPage Then
                    PrtLogoDittaFullPage(e)
                Else
                    PrtLogoDitta(e, RectDitta)
                End If
            End If

            '-----------------> settaggio pen
            Dim PenRect As New Pen(BrushStd.Color, GrLineWidth)
            ' The frames are drawn only when SalesPrintGraphics is set, but the customer text, the
            ' header and the lines below are printed either way.
            e.Graphics.DrawRectangle(PenRect, CliRect)
            '-----------------> disegna rettangolo Header Tabella Principale
            e.Graphics.DrawRectangle(PenRect, RectMainTblHeader)
            '-----------------> disegna rettangolo Detail Principale 
            e.Graphics.DrawRectangle(PenRect, RectMainTblDetail)
            ' The background is inset by half the pen width so the fills do not cover the detail
            ' frame.
            PrtSfondo(e, New Rectangle(RectMainTblDetail.X + GrLineWidth / 2, RectMainTblDetail.Y + GrLineWidth / 2, RectMainTblDetail.Width - GrLineWidth, RectMainTblDetail.Height - GrLineWidth))
            e.Graphics.DrawRectangle(PenRect, New Rectangle(RectMainTblFooter.X, RectMainTblFooter.Y, RectMainTblFooter.Width, RectMainTblFooter.Height))
            PenRect.Dispose()
        End If

        ' The customer box and the header are printed on every page, continuation pages included.
        PrtCliente(e, CliBox, HasManualDest, HasAddInfoDest)
        PrtHeader(e, RectMainTblHeaderRow)

        ' DetailRect is inset by 2 units on each side and moves down as lines are printed,
        ' starting at the default line height DetailLineH.
        Dim DetailRect = New RectangleF(RectMainTblDetail.X + GrLineWidth - 2, RectMainTblDetail.Y, RectMainTblDetail.Width - ((GrLineWidth - 2) * 2), DetailLineH)
        RowIdxMainTbl = 0
        e.HasMorePages = False
        ' Each line is measured first and printed only if it fits with IntestazH to spare; one
        ' that does not fit leaves CurrRowDetail unchanged, so the next page starts with it.
        While CurrRowDetail < Me.FKOfferteDetailOfferteBindingSource.Count
            Dim ArtRow = CType(FKOfferteDetailOfferteBindingSource(CurrRowDetail), DataRowView)
            Dim NewH As Single = PrtDetail(e, DetailRect, RowIdxMainTbl, True)
            If DetailRect.Y + NewH + IntestazH > RectMainTblDetail.Y + RectMainTblDetail.Height Then
                e.HasMorePages = True
                Exit While
            End If
            NewH = PrtDetail(e, DetailRect, RowIdxMainTbl, False)
            DetailRect.Y += NewH
            RowIdxMainTbl += 1
            CurrRowDetail += 1
        End While

        ' Once all lines are out, the document text goes in a centred box; if it does not fit,
        ' another page is requested, and that page has no lines left and prints only the text.
        If CurrRowDetail = Me.FKOfferteDetailOfferteBindingSource.Count Then
            '-------> print testo doc
            If TestoDoc <> "" Then
                Dim strWidth As Single = stringSize.Width + TestoDocH * 2
                Dim strHeight As Single = stringSize.Height + TestoDocH * 2
                If DetailRect.Y + strHeight + IntestazH > RectMainTblDetail.Y + RectMainTblDetail.Height Then
                    e.HasMorePages = True
                Else
                    ' A detail width of 2000 and a text width of 1200 give a box 1232 wide and an
                    ' indent of 384.
                    Dim extraX As Single = (RectMainTblDetail.Width - strWidth) / 2
                    Dim RectstrInfo = New Rectangle(RectMainTblDetail.X + extraX, DetailRect.Y + IntestazH, strWidth, strHeight)
                    Dim RectStr = New Rectangle(RectstrInfo.X + TestoDocH, RectstrInfo.Y + TestoDocH, stringSize.Width + TestoDocH, stringSize.Height + TestoDocH)
                    e.Graphics.FillRectangle(Brushes.WhiteSmoke, RectstrInfo)
                    Using PenStr As New Pen(Color.Gray, GrLineWidth)
                        e.Graphics.DrawRectangle(PenStr, RectstrInfo)
                    End Using
                    e.Graphics.DrawString(TestoDoc, FontFooter, FontBrush, RectStr)
                End If
            End If

        End If

        '--------------> print page footer
        CalcOnly = False
        ' The page number is printed on every page, inside the totals line.
        PrtPageNumber(e, RectTotale, CalcOnly)

        ' Only on an offer's last page are the payment terms printed and the counters advanced;
        ' with three offers, printing stops once CurrRowMain reaches 3.
        If e.HasMorePages = False Then
            '-------------> print condizioni di pagamento
            PrtFooter(e, RectMainTblFooter, False)
            '----> next page state
            CurrRowMain += 1
            CurrRowDetail = 0
            CurrPage = 0
            If CurrRowMain >= DocIdxToPrint.Count Then e.HasMorePages = False Else e.HasMorePages = True
        End If
    End Sub

    ''' <summary>
    ''' Draws the column background of the detail box from the same fitted widths as the rows,
    ''' skipping zero-width columns, with optional separators, alternating fills and a faint
    ''' watermark.
    ''' </summary>
    Private Sub PrtSfondo(ByVal e As PrintPageEventArgs, ByVal DetailRect As Rectangle)
        Dim Fields() As Single = FitToWidth(ProdFieldWidth, DetailRect.Width)
        Dim posX As Integer = 0
        Dim FieldIdx As Short = 0
        For i As Short = 0 To Fields.Length - 1
            If Fields(i) > 0 Then
                ' The separator goes at the left edge of each visible column except the first,
                ' since the frame already marks the outer edges.
                If isSfondoRighe Then
                    '---------------> stampo la chiusura del quadrato rettangolo pagina
                    If FieldIdx > 0 Then e.Graphics.DrawLine(PenStd, DetailRect.X + posX, DetailRect.Y, DetailRect.X + posX, DetailRect.Y + DetailRect.Height)
                End If

                '--------------> riempimento
                If isSfondoRetino Then
                    Dim RectSfondo As Rectangle = DetailRect
                    RectSfondo.Width = Fields(i)
                    RectSfondo.X += posX
                    ' The fill alternates by FieldIdx, which counts only visible columns, so a
                    ' hidden discount column does not break the gray and yellow pattern.
                    If FieldIdx Mod 2 = 0 Then _
                        e.Graphics.FillRectangle(Brushes.LightGray, RectSfondo) _
                    Else _
                        e.Graphics.FillRectangle(Brushes.LightYellow, RectSfondo)
                End If

                '----------------> riposizionamento
                posX += CInt(Fields(i))
                FieldIdx += 1
            End If
        Next

        '----------------> stampa watermark
        If isSfondoWaterSign Then
            Dim DimsLogo(1) As Single
            ' The watermark file is looked up per company under PicturePath, in the Logo folder
            ' carrying DittaKeyNbr.
            Dim FileLogo As String = PicturePath & "\Logo" & DittaKeyNbr & "\LogoWatersign.jpg"
            Dim logoWsgn As Image = Nothing
            Dim imageAtt As System.Drawing.Imaging.ImageAttributes = Nothing
            Dim RectLogo As Rectangle
            Try
                logoWsgn = Image.FromFile(FileLogo)
                DimsLogo(0) = logoWsgn.Width
                DimsLogo(1) = logoWsgn.Height
                ' ResizeLogo gets the image's pixel size and the detail box and returns the
                ' rectangle to draw into.
                RectLogo = ResizeLogo(DimsLogo, DetailRect, True)

                '----------------> set new alpha
                Dim alphaPerc As Single = 0.25
                ' An identity matrix except for the alpha row, scaled by 0.25, draws the image at
                ' a quarter of its opacity, so an opaque pixel's alpha of 255 becomes about 64.
                Dim matrixItems As Single()() = {New Single() {1, 0, 0, 0, 0}, _
                                                New Single() {0, 1, 0, 0, 0}, _
                                                New Single() {0, 0, 1, 0, 0}, _
                                                New Single() {0, 0, 0, alphaPerc, 0}, _
                                                New Single() {0, 0, 0, 0, 1}}
                Dim colorMatrix As New System.Drawing.Imaging.ColorMatrix(matrixItems)
                imageAtt = New System.Drawing.Imaging.ImageAttributes()
                imageAtt.SetColorMatrix(colorMatrix, Imaging.ColorMatrixFlag.[Default], Imaging.ColorAdjustType.Bitmap)

                '-----------------> draw image
                e.Graphics.DrawImage(logoWsgn, RectLogo, 0, 0, logoWsgn.Width, logoWsgn.Height, GraphicsUnit.Pixel, imageAtt)

            Catch ex As Exception
                ' Any failure, while loading or while drawing, shows this message and the page
                ' goes on without the watermark.
                MsgBox("Bilddatei " & FileLogo & " nicht mehr vorhanden!")
            Finally
                '----------------> dispose image
                If imageAtt IsNot Nothing Then imageAtt.Dispose()
                ' Image.FromFile keeps the file locked until the image is disposed, which happens
                ' here on both paths.
                If logoWsgn IsNot Nothing Then logoWsgn.Dispose()
            End Try

        End If
    End Sub


End Class
